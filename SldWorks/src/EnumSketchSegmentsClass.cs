/*
 * Exposes a COM sketch segment enumerator to .NET. None of the members has a managed body, so the
 * runtime routes each one to the COM object, whose cursor Next and Skip advance and Reset rewinds.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ClassInterface(ClassInterfaceType.None)]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ComImport]
[Guid("83A33DF0-27C5-11CE-BFD4-00400513BB57")]
public class EnumSketchSegmentsClass : IEnumSketchSegments, EnumSketchSegments
{
  /// <summary>
  /// PceltFetched receives the number of segments actually returned.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out SketchSegment Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumSketchSegments Ppenum);
}
