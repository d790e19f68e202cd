/*
 * Wraps a COM enumerator of DrSection objects, with the runtime doing the marshaling. Next hands
 * back an item through Rgelt together with a fetched count, Reset restarts the walk, and Clone
 * duplicates it.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[Guid("585A6A16-E95B-11D3-AEBC-00C04F603FAF")]
[ClassInterface(ClassInterfaceType.None)]
public class EnumDrSectionsClass : IEnumDrSections, EnumDrSections
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out DrSection Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  /// <summary>
  /// Reset returns the cursor to the first section.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumDrSections Ppenum);
}
