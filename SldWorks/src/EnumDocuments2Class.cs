/*
 * Walks ModelDoc2 documents through a COM enumerator, with the runtime bridging every extern
 * member. Next, Skip and Reset share one position, so callers that interleave should each use
 * their own Clone.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#nullable disable
namespace SldWorks;

[ComImport]
[Guid("FCE9FE1B-A6B2-4AB9-817D-D49F14E7F783")]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
public class EnumDocuments2Class : IEnumDocuments2, EnumDocuments2
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Next([In] int Celt, [MarshalAs(UnmanagedType.Interface)] out ModelDoc2 Rgelt, [In] [Out] ref int PceltFetched);

  /// <summary>
  /// Skip moves past Celt documents without fetching them.
  /// </summary>
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Skip([In] int Celt);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Reset();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Clone([MarshalAs(UnmanagedType.Interface)] out EnumDocuments2 Ppenum);
}
