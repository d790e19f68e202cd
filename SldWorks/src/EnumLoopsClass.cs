/*
 * Enumerates Loop objects over COM. The runtime turns each extern member into a call on the COM
 * object, which alone tracks the position that Next, Skip and Reset change.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
[Guid("83A33D5E-27C5-11CE-BFD4-00400513BB57")]
[ClassInterface(ClassInterfaceType.None)]
public class EnumLoopsClass : IEnumLoops, EnumLoops
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out Loop Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumLoops Ppenum);
}
