/*
 * Iterates ModelView objects through a COM enumerator. The Guid names the COM class,
 * ClassInterfaceType.None suppresses a generated class interface, and the runtime dispatches every
 * extern member.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[Guid("83A33DB2-27C5-11CE-BFD4-00400513BB57")]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
public class EnumModelViewsClass : IEnumModelViews, EnumModelViews
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out ModelView Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  /// <summary>
  /// Clone yields an independent enumerator at the same position.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumModelViews Ppenum);
}
