/*
 * Exposes a COM edge enumerator to managed code. Every member is an InternalCall stub that the
 * runtime dispatches to COM, and all of them act on one cursor held by the COM object.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("83A33D60-27C5-11CE-BFD4-00400513BB57")]
public class EnumEdgesClass : IEnumEdges, EnumEdges
{
  /// <summary>
  /// MarshalAs Interface returns Rgelt as a COM interface reference.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out Edge Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumEdges Ppenum);
}
