/*
 * Lets .NET iterate Face2 objects from a COM enumerator: Next fetches, Skip advances, Reset
 * rewinds and Clone copies. The runtime forwards each call to the COM class named by the Guid.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[ClassInterface(ClassInterfaceType.None)]
[Guid("5F269D24-E7A6-45B4-8850-15983215B0FE")]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
public class EnumFaces2Class : IEnumFaces2, EnumFaces2
{
  /// <summary>
  /// A fetched count below Celt signals that the end was reached.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out Face2 Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumFaces2 Ppenum);
}
