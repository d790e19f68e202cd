/*
 * Lets .NET code iterate Component2 objects through a COM enumerator. Calls pass straight to the
 * runtime's COM bridge, and Next, Skip and Reset all move one shared cursor.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[Guid("FD27DA22-03E0-4DB9-82DA-FCF94B11A2FE")]
[ClassInterface(ClassInterfaceType.None)]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
public class EnumComponents2Class : IEnumComponents2, EnumComponents2
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out Component2 Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  /// <summary>
  /// Clone hands back a second enumerator that starts at this one's current position.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumComponents2 Ppenum);
}
