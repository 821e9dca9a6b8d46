/*
 * Declares a creatable COM class for leader points. Calling new LeaderPointsClass() activates the
 * COM object by the CLSID given in its Guid, and its extern methods forward to that object.
 */
namespace Esprit
{
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;

  [ClassInterface(ClassInterfaceType.None)]
  [Guid("69D98B41-CC83-4F69-8053-2D2F71C012FF")]
  [TypeLibType(TypeLibTypeFlags.FCanCreate)]
  [ComImport]
  public class LeaderPointsClass : ILeaderPoints, LeaderPoints
  {
    /// <summary>
    /// vbIndex is passed as a plain int, not as a VARIANT.
    /// </summary>
    [DispId(3)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void Remove([In] int vbIndex);

    [DispId(4)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void Add([In] [MarshalAs(UnmanagedType.Interface)] Point Pnt);
  }
}
