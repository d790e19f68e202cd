/*
 * Wraps a COM enumerator of sketch hatches for .NET. The attributes bind the class to its COM
 * CLSID, and each InternalCall member forwards to COM, so Next, Skip, Reset and Clone share no
 * managed state.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("54729B8F-4086-11D3-AE9B-00C04F683CBA")]
[ComImport]
public class EnumSketchHatchesClass : IEnumSketchHatches, EnumSketchHatches
{
  /// <summary>
  /// PceltFetched reports how many items were returned.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out SketchHatch Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumSketchHatches Ppenum);
}
