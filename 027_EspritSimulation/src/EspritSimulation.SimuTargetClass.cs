/*
 * Wraps a COM object that the runtime creates from the class's GUID. Every member is extern with
 * InternalCall, so no work happens in managed code: each call is marshaled across to the COM
 * server and runs there. The class has no fields, so any geometry the Create calls build, and that
 * later transforms, queries and saves act on, lives inside the COM object. The public virtual
 * members form the class's own callable surface. The ISimuBlock and ISimuSolid members are
 * explicit implementations, reachable only through a reference typed as that interface. Points and
 * vectors travel as IDispatch objects, file names as BSTRs, and diameters come back as doubles
 * through out parameters.
 */
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    /// <summary>
    /// With ComImport and Guid, constructing this class with new asks COM to create the object
    /// registered under that CLSID; if nothing is registered, construction throws a COMException.
    /// ClassInterfaceType.None means no class interface is generated for the type.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("BF7395E8-285A-4824-8597-889FD5533D9D")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class SimuTargetClass : ISimuTarget, SimuTarget, ISimuBlock, ISimuSolid
    {
        /// <summary>
        /// DispId 6 is the number that late-bound IDispatch callers use. It must match the server's
        /// type library, or those calls land on a different method. bBinary has no MarshalAs, so
        /// COM interop's default bool marshaling (VARIANT_BOOL) applies.
        /// </summary>
        [System.Runtime.InteropServices.DispId(6)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
        /// <summary>
        /// FHidden only hides this method from type-library browsers; it stays callable. It takes
        /// just two IDispatch points, while CreateRectangular2 adds Pt, U and V.
        /// </summary>
        [System.Runtime.InteropServices.DispId(21)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateRectangular([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2);
        /// <summary>
        /// Profile is marshaled as a vtable interface pointer, unlike the IDispatch point and
        /// vector arguments. Tolerance is a plain by-value double.
        /// </summary>
        [System.Runtime.InteropServices.DispId(22)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateRevolved([In, MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In, MarshalAs(UnmanagedType.IDispatch)] object AxisPoint, [In, MarshalAs(UnmanagedType.IDispatch)] object AxisVector, [In] double Tolerance);
        /// <summary>
        /// ID is Optional and marshaled as a VARIANT (UnmanagedType.Struct on an object), so
        /// callers may leave it out; OD, Point1, Point2 and Tolerance are required.
        /// </summary>
        [System.Runtime.InteropServices.DispId(23)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateBar([In] double OD, [In, MarshalAs(UnmanagedType.IDispatch)] object Point1, [In, MarshalAs(UnmanagedType.IDispatch)] object Point2, [In] double Tolerance, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ID);
        /// <summary>
        /// A failing HRESULT from the server surfaces in managed code as an exception rather than a
        /// return value, since no PreserveSig is set.
        /// </summary>
        [System.Runtime.InteropServices.DispId(24)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateSTL([In, MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// ZPlus and ZMinus carry no [In], but as by-value doubles they are input-only anyway. Like
        /// CreateRectangular, this method is hidden, and CreateExtruded2 is the form that also
        /// takes Pt, U and V.
        /// </summary>
        [System.Runtime.InteropServices.DispId(25)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateExtruded([In, MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, double ZPlus, double ZMinus, [In] double Tolerance);
        /// <summary>
        /// Takes the same Pt, U, V trio that CreateRectangular2 and CreateExtruded2 accept, all as
        /// IDispatch references.
        /// </summary>
        [System.Runtime.InteropServices.DispId(27)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetInitialOrientation([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// A single IDispatch argument and no result; any change happens inside the COM object.
        /// </summary>
        [System.Runtime.InteropServices.DispId(28)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Translate([In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Both out values are assigned by the COM call and arrive typed as object. Callers must
        /// cast them or use late binding to read coordinates.
        /// </summary>
        [System.Runtime.InteropServices.DispId(29)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetBoundingBox([Out, MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [Out, MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);
        /// <summary>
        /// The result is returned as an IDispatch reference typed object, so it needs the same
        /// casting as the GetBoundingBox outputs.
        /// </summary>
        [System.Runtime.InteropServices.DispId(31)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual extern object Digitize([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Dia is an out double filled by the server; Pt1 and Pt2 go in as IDispatch.
        /// </summary>
        [System.Runtime.InteropServices.DispId(32)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetOuterDiameter([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2, [Out] out double Dia);
        /// <summary>
        /// Same argument shape as GetOuterDiameter, under a different DispId (33), so the two must
        /// not be swapped.
        /// </summary>
        [System.Runtime.InteropServices.DispId(33)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetInnerDiameter([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2, [Out] out double Dia);
        /// <summary>
        /// The file name goes in as a BSTR, as in CreateSTL.
        /// </summary>
        [System.Runtime.InteropServices.DispId(34)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateNative([In, MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// Counterpart by name to CreateNative; the file name is passed as a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispId(35)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SaveAsNative([In, MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// Pt and V are IDispatch references; Angle is a by-value double.
        /// </summary>
        [System.Runtime.InteropServices.DispId(36)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Rotate([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object V, [In] double Angle);
        /// <summary>
        /// Five IDispatch arguments, matched by position. Unlike CreateRectangular, this one is not
        /// hidden.
        /// </summary>
        [System.Runtime.InteropServices.DispId(37)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateRectangular2([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Mixes an interface-pointer Profile, three IDispatch references and three doubles.
        /// Arguments are positional, so the order must match the server's signature.
        /// </summary>
        [System.Runtime.InteropServices.DispId(38)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CreateExtruded2([In, MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V, double ZPlus, double ZMinus, [In] double Tolerance);
        /// <summary>
        /// Returns a SimuProfile interface pointer, the type that CreateRevolved, CreateExtruded
        /// and CreateExtruded2 accept, so the result can be passed straight back to them.
        /// </summary>
        [System.Runtime.InteropServices.DispId(39)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern SimuProfile GenerateRotatedProfile([In, MarshalAs(UnmanagedType.IDispatch)] object AxisPt, [In, MarshalAs(UnmanagedType.IDispatch)] object AxisV, [In] double Tolerance);

        /// <summary>
        /// Reachable only through an ISimuBlock reference. The value is a 32-bit OLE_COLOR in
        /// 0x00BBGGRR layout, so 0x000000FF is pure red and 0x00FF0000 is pure blue.
        /// </summary>
        [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
        extern uint ISimuBlock.Color { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [return: ComAliasName("stdole.OLE_COLOR")] get; [param: In, ComAliasName("stdole.OLE_COLOR")] [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Like the other ISimuBlock properties, it is not on the public surface and needs a cast
        /// to ISimuBlock. No range check exists on the managed side.
        /// </summary>
        extern int ISimuBlock.Transparency { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [param: In] [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The value goes to and from the server as a bool.
        /// </summary>
        extern bool ISimuBlock.Visible { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [param: In] [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// This is a separate declaration from ISimuSolid.Key. Which one a call reaches depends on
        /// the static type of the reference used.
        /// </summary>
        extern string ISimuBlock.Key { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Get and set both go through the COM object; nothing is cached here.
        /// </summary>
        extern bool ISimuBlock.Enabled { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [param: In] [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// This is one of three SaveAsSTL declarations in the class. Calls through ISimuBlock reach
        /// this one, not the public virtual method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
        /// <summary>
        /// Hidden like the public CreateRectangular, and dispatched through the ISimuBlock vtable.
        /// </summary>
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateRectangular([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2);
        /// <summary>
        /// Calls made through ISimuBlock land here with the same argument marshaling as the public
        /// CreateRevolved.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateRevolved([In, MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In, MarshalAs(UnmanagedType.IDispatch)] object AxisPoint, [In, MarshalAs(UnmanagedType.IDispatch)] object AxisVector, [In] double Tolerance);
        /// <summary>
        /// ID stays Optional here too, so calls through ISimuBlock may also leave it out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateBar([In] double OD, [In, MarshalAs(UnmanagedType.IDispatch)] object Point1, [In, MarshalAs(UnmanagedType.IDispatch)] object Point2, [In] double Tolerance, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ID);
        /// <summary>
        /// Same BSTR marshaling as the public CreateSTL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateSTL([In, MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// Hidden, mirroring the public CreateExtruded.
        /// </summary>
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateExtruded([In, MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, double ZPlus, double ZMinus, [In] double Tolerance);
        /// <summary>
        /// Mirrors the public SetInitialOrientation for ISimuBlock callers.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.SetInitialOrientation([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Mirrors the public Translate for ISimuBlock callers.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.Translate([In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Out points come back as object here as well and need casting.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.GetBoundingBox([Out, MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [Out, MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);
        /// <summary>
        /// Volume is get-only and appears only on ISimuBlock, so reading it requires an ISimuBlock
        /// reference.
        /// </summary>
        extern double ISimuBlock.Volume { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// The return value is marshaled as IDispatch and typed as object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        extern object ISimuBlock.Digitize([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Dia is filled by the server through the out parameter.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.GetOuterDiameter([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2, [Out] out double Dia);
        /// <summary>
        /// Same shape as GetOuterDiameter above.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.GetInnerDiameter([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2, [Out] out double Dia);
        /// <summary>
        /// File name passed as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateNative([In, MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// File name passed as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.SaveAsNative([In, MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// Angle is passed by value; Pt and V as IDispatch.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.Rotate([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object V, [In] double Angle);
        /// <summary>
        /// Same five positional IDispatch arguments as the public CreateRectangular2.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateRectangular2([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Argument order must match the public CreateExtruded2 and the server's signature.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateExtruded2([In, MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V, double ZPlus, double ZMinus, [In] double Tolerance);
        /// <summary>
        /// Returns a SimuProfile interface pointer that can be fed back to the Create methods.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern SimuProfile ISimuBlock.GenerateRotatedProfile([In, MarshalAs(UnmanagedType.IDispatch)] object AxisPt, [In, MarshalAs(UnmanagedType.IDispatch)] object AxisV, [In] double Tolerance);

        /// <summary>
        /// Reached only through an ISimuSolid reference, and declared separately from
        /// ISimuBlock.Key.
        /// </summary>
        extern string ISimuSolid.Key { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Calls made through an ISimuSolid reference reach this declaration; bBinary uses default
        /// bool marshaling.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISimuSolid.SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
    }
}
