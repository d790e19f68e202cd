/*
 * Enumerates ModelDoc objects through COM. The runtime hands each extern call to the COM object,
 * which owns the cursor that Next, Skip and Reset move.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("83A33DB4-27C5-11CE-BFD4-00400513BB57")]
public class EnumDocumentsClass : IEnumDocuments, EnumDocuments
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out ModelDoc Rgelt, [In] [Out] ref int PceltFetched);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumDocuments Ppenum);
}
