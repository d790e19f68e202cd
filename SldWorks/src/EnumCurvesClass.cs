/*
 * Wraps a COM curve enumerator for .NET. No managed logic runs here, because the runtime
 * dispatches each InternalCall member to the matching method of the COM object.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[Guid("5B57E3BD-7139-11D3-AEA2-00C04F683CBA")]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
public class EnumCurvesClass : IEnumCurves, EnumCurves
{
  /// <summary>
  /// Celt is the number of curves requested, and PceltFetched reports how many arrived.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out Curve Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumCurves Ppenum);
}
