/*
 * Exposes a COM co-edge enumerator to .NET. The runtime forwards every extern call to the
 * underlying COM object, so callers step with Next, jump with Skip, rewind with Reset and fork
 * with Clone.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[Guid("83A33D62-27C5-11CE-BFD4-00400513BB57")]
[ClassInterface(ClassInterfaceType.None)]
public class EnumCoEdgesClass : IEnumCoEdges, EnumCoEdges
{
  /// <summary>
  /// PceltFetched comes back holding the number of co-edges actually returned.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out CoEdge Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumCoEdges Ppenum);
}
