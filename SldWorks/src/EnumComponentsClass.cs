/*
 * Wraps a COM enumerator of components so .NET code can walk it. The runtime routes each extern
 * member to the COM object, which keeps the one position that Next, Skip and Reset all move.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[Guid("51EFB945-D449-11D3-AEBE-00C04F683CBA")]
[ClassInterface(ClassInterfaceType.None)]
[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
public class EnumComponentsClass : IEnumComponents, EnumComponents
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out Component Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumComponents Ppenum);
}
