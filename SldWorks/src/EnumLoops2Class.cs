/*
 * Walks Loop2 objects through a COM enumerator, with the runtime relaying each extern call. Call
 * Reset before a second pass, because Next and Skip leave the cursor where they stopped.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[Guid("BAA5C9A5-CCE2-44D7-979A-88C1720F82AA")]
[ClassInterface(ClassInterfaceType.None)]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
public class EnumLoops2Class : IEnumLoops2, EnumLoops2
{
  /// <summary>
  /// PceltFetched is passed by ref, so C# requires it to be assigned before the call.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out Loop2 Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumLoops2 Ppenum);
}
