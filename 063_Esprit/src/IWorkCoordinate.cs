/*
 * Declares the COM contract for a work coordinate graphic object. It extends IGraphicObject with
 * raw element access, activation, saving to a file, and a WorkPlane property.
 */
namespace Esprit
{
  using EspritConstants;
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;

  [Guid("83D594E5-4DC1-4E82-8B9E-4395D8D69CA5")]
  [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
  [ComImport]
  public partial interface IWorkCoordinate : IGraphicObject
  {
    /// <summary>
    /// Ele is marshaled as a fixed C array of 15 doubles that the COM side fills, so pass a
    /// double[] of length 15.
    /// </summary>
    [DispId(1610743820)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void GetElement([MarshalAs(UnmanagedType.LPArray, SizeConst = 15), Out] double[] Ele);

    [DispId(1610743821)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void SetElement([MarshalAs(UnmanagedType.LPArray, SizeConst = 15), In] double[] Ele);

    [DispId(25)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void FireProgrammableEvent();

    [DispId(113)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void Activate();

    [DispId(115)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void Save([In] [MarshalAs(UnmanagedType.BStr)] string File);

    /// <summary>
    /// get_WorkPlane and set_WorkPlane share DispId 116 and carry SpecialName, which makes them the
    /// accessor pair of one WorkPlane property. The setter takes the ESPPLANE struct by ref.
    /// </summary>
    [DispId(116)]
    [SpecialName]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    ESPPLANE get_WorkPlane();

    [DispId(116)]
    [SpecialName]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void set_WorkPlane([In] ref ESPPLANE pVal);
  }
}
