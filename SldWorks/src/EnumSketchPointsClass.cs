/*
 * Gives managed code a COM sketch point enumerator, with calls going through the runtime to the
 * COM object. Next fetches points, Skip passes over them and Reset restarts from the first.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[Guid("83A33DCE-27C5-11CE-BFD4-00400513BB57")]
[ClassInterface(ClassInterfaceType.None)]
public class EnumSketchPointsClass : IEnumSketchPoints, EnumSketchPoints
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out SketchPoint Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  /// <summary>
  /// Clone lets a second walk run independently of this one.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumSketchPoints Ppenum);
}
