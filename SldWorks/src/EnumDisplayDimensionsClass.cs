/*
 * Gives .NET callers a COM enumerator of display dimensions. The Guid identifies the COM class the
 * runtime binds to, and the extern members pass Next, Skip, Reset and Clone calls on unchanged.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("83A33DAC-27C5-11CE-BFD4-00400513BB57")]
public class EnumDisplayDimensionsClass : IEnumDisplayDimensions, EnumDisplayDimensions
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out DisplayDimension Rgelt, [In] [Out] ref int PceltFetched);

  /// <summary>
  /// Skip advances the shared cursor by Celt items without returning any of them.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumDisplayDimensions Ppenum);
}
