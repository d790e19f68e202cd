/*
 * The enumerator interfaces that the Enum*Class files implement, and the element types that they
 * hand out. Each IEnumX takes Next, Skip, Reset and Clone from IEnum, in the form that the classes
 * write them. Element types that nothing here calls are left empty.
 */

#nullable disable
namespace SldWorks;

/// <summary>
/// TElement is what Next hands out and TEnum is what Clone returns, so each pair below ties an
/// enumerator to its element type and to its EnumX partner.
/// </summary>
public interface IEnum<TElement, TEnum>
{
  /// <summary>
  /// Rgelt holds one element, not an array, so each call returns at most one element through it,
  /// whatever Celt asks for.
  /// </summary>
  void Next(int Celt, out TElement Rgelt, ref int PceltFetched);

  void Skip(int Celt);

  void Reset();

  /// <summary>
  /// The copy comes back typed as the EnumX partner, for example an EnumFaces from
  /// IEnumFaces.Clone.
  /// </summary>
  void Clone(out TEnum Ppenum);
}

public interface IEnumCoEdges : IEnum<CoEdge, EnumCoEdges> { }
/// <summary>
/// EnumCoEdges adds nothing to IEnumCoEdges, so either can be passed where IEnumCoEdges is
/// expected; every pair below works the same way.
/// </summary>
public interface EnumCoEdges : IEnumCoEdges { }

public interface IEnumComponents2 : IEnum<Component2, EnumComponents2> { }
public interface EnumComponents2 : IEnumComponents2 { }

public interface IEnumComponents : IEnum<Component, EnumComponents> { }
public interface EnumComponents : IEnumComponents { }

public interface IEnumCurves : IEnum<Curve, EnumCurves> { }
public interface EnumCurves : IEnumCurves { }

public interface IEnumDisplayDimensions : IEnum<DisplayDimension, EnumDisplayDimensions> { }
public interface EnumDisplayDimensions : IEnumDisplayDimensions { }

/// <summary>
/// Only this enumerator and IEnumModelViews hand out types with members, ModelDoc2 and ModelView
/// from SldWorks.cs; the rest hand out the empty types at the end.
/// </summary>
public interface IEnumDocuments2 : IEnum<ModelDoc2, EnumDocuments2> { }
public interface EnumDocuments2 : IEnumDocuments2 { }

public interface IEnumDocuments : IEnum<ModelDoc, EnumDocuments> { }
public interface EnumDocuments : IEnumDocuments { }

public interface IEnumDrSections : IEnum<DrSection, EnumDrSections> { }
public interface EnumDrSections : IEnumDrSections { }

public interface IEnumEdges : IEnum<Edge, EnumEdges> { }
public interface EnumEdges : IEnumEdges { }

/// <summary>
/// IEnumFaces2 and IEnumFaces are unrelated, as are Face2 and Face, so neither enumerator can stand
/// in for the other; the Components, Documents and Loops pairs are split the same way.
/// </summary>
public interface IEnumFaces2 : IEnum<Face2, EnumFaces2> { }
public interface EnumFaces2 : IEnumFaces2 { }

public interface IEnumFaces : IEnum<Face, EnumFaces> { }
public interface EnumFaces : IEnumFaces { }

public interface IEnumLoops2 : IEnum<Loop2, EnumLoops2> { }
public interface EnumLoops2 : IEnumLoops2 { }

public interface IEnumLoops : IEnum<Loop, EnumLoops> { }
public interface EnumLoops : IEnumLoops { }

public interface IEnumModelViews : IEnum<ModelView, EnumModelViews> { }
public interface EnumModelViews : IEnumModelViews { }

public interface IEnumSketchHatches : IEnum<SketchHatch, EnumSketchHatches> { }
public interface EnumSketchHatches : IEnumSketchHatches { }

public interface IEnumSketchPoints : IEnum<SketchPoint, EnumSketchPoints> { }
public interface EnumSketchPoints : IEnumSketchPoints { }

public interface IEnumSketchSegments : IEnum<SketchSegment, EnumSketchSegments> { }
public interface EnumSketchSegments : IEnumSketchSegments { }

public interface CoEdge { }
public interface Component { }
public interface Component2 { }
public interface Curve { }
public interface DisplayDimension { }
public interface DrSection { }
public interface Edge { }
public interface Face { }
public interface Face2 { }
public interface Loop { }
public interface Loop2 { }
public interface ModelDoc { }
public interface SketchHatch { }
public interface SketchPoint { }
public interface SketchSegment { }
