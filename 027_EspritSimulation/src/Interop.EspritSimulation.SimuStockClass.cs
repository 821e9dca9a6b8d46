#pragma warning disable 1591

namespace EspritSimulation
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// Class SimuStockClass
    /// </summary>
    [global::System.Runtime.InteropServices.GuidAttribute("C2B33DC2-71F7-4A1E-AC1F-2773A81BF4C8")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public class SimuStockClass : ISimuStock, SimuStock, ISimuBlock, ISimuSolid
    {
        
        /// <summary>
        /// Uses dispatch id 6. The file name is sent as a BSTR, and a null string becomes a null
        /// BSTR. The flag has no MarshalAs, so COM interop sends it as a VARIANT_BOOL, where true
        /// travels as -1. Separate explicit versions with this signature follow for ISimuBlock and
        /// ISimuSolid, so the entry point that runs depends on the static type of the reference the
        /// caller holds.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(6)]
        public virtual extern void SaveAsSTL([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, bool bBinary);
        
        /// <summary>
        /// Marked FHidden, so type-library browsers hide it, but it stays fully callable. Both
        /// corners are object parameters marshaled as IDispatch, so each must be a COM object
        /// exposing IDispatch; a null reference goes across as a null pointer. CreateRectangular2
        /// below takes three more IDispatch arguments and is not hidden.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(global::System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [global::System.Runtime.InteropServices.DispIdAttribute(21)]
        public virtual extern void CreateRectangular([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2);
        
        /// <summary>
        /// The profile is marshaled as its own SimuProfile interface pointer rather than as
        /// IDispatch, so it has to be a COM object that implements that interface. The axis point
        /// and vector go as IDispatch, and the tolerance goes as a plain double. A profile returned
        /// by GenerateRotatedProfile has the matching type and can be passed here directly.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(22)]
        public virtual extern void CreateRevolved([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] SimuProfile Profile, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object AxisPoint, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object AxisVector, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance);
        
        /// <summary>
        /// Four parameters are required. ID is marked Optional and marshaled as a VARIANT. A C#
        /// caller can leave it out, and then the compiler passes Type.Missing, which COM receives
        /// as a VARIANT flagged as a parameter that was not supplied. A value that is given, such
        /// as an int or a string, is wrapped in a VARIANT of the matching type.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(23)]
        public virtual extern void CreateBar([global::System.Runtime.InteropServices.InAttribute()] double OD, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point2, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OptionalAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object ID);
        
        /// <summary>
        /// Takes only a file name, passed as an In BSTR, so nothing returns through it. Any problem
        /// with the named file is reported only as an exception raised from the failing HRESULT.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(24)]
        public virtual extern void CreateSTL([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// Hidden like CreateRectangular. ZPlus and ZMinus carry no InAttribute, but they are
        /// by-value doubles, so they are still passed in only and the omission changes nothing.
        /// CreateExtruded2 below adds a placement point and two direction objects ahead of the same
        /// trailing parameters.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(global::System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [global::System.Runtime.InteropServices.DispIdAttribute(25)]
        public virtual extern void CreateExtruded([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] SimuProfile Profile, double ZPlus, double ZMinus, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance);
        
        /// <summary>
        /// Takes a point and two vector-like objects, all marshaled as IDispatch, and returns
        /// nothing. The values reach the COM object unchanged, because this wrapper does no
        /// checking or normalising of its own.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(27)]
        public virtual extern void SetInitialOrientation([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object U, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V);
        
        /// <summary>
        /// Takes a single IDispatch argument. Like every member here, it changes only state held by
        /// the COM object, so other wrappers that reference the same object see the result.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(28)]
        public virtual extern void Translate([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V);
        
        /// <summary>
        /// Both results come back through out parameters as IDispatch pointers, and the runtime
        /// wraps each one in a runtime callable wrapper typed as object. A null pointer from COM
        /// arrives as null. Callers must cast or late-bind each result to read its coordinates.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(29)]
        public virtual extern void GetBoundingBox([global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MinPt, [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MaxPt);
        
        /// <summary>
        /// Takes two IDispatch inputs and returns an IDispatch pointer, which is wrapped as a plain
        /// object. A null pointer returned by COM becomes null, so callers should test for null
        /// before they cast the result.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(31)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual extern object Digitize([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V);
        
        /// <summary>
        /// The diameter comes back only through the out double, and the method itself returns void.
        /// If the COM call fails, the runtime throws before the caller can read Dia, so the value
        /// is usable only after a normal return.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(32)]
        public virtual extern void GetOuterDiameter([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2, out double Dia);
        
        /// <summary>
        /// Same shape as GetOuterDiameter but bound to dispatch id 33. The two points go in as
        /// IDispatch, and the result arrives only through the out double.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(33)]
        public virtual extern void GetInnerDiameter([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2, out double Dia);
        
        /// <summary>
        /// Passes the file name as an In BSTR and returns nothing. SaveAsNative below takes the
        /// same single string argument.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(34)]
        public virtual extern void CreateNative([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// Sends the file name as a BSTR under dispatch id 35. This wrapper has no return value or
        /// status flag, so the only way it can report failure is through an exception.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(35)]
        public virtual extern void SaveAsNative([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// The point and vector go as IDispatch and the angle as a double. This wrapper does no
        /// unit conversion, so Angle reaches the COM method in whatever unit the caller used.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(36)]
        public virtual extern void Rotate([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V, [global::System.Runtime.InteropServices.InAttribute()] double Angle);
        
        /// <summary>
        /// Takes five IDispatch arguments: two corner objects followed by a point and two direction
        /// objects, in that fixed order. Because every argument is typed only as object, the
        /// compiler cannot catch arguments that are swapped.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(37)]
        public virtual extern void CreateRectangular2([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object U, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V);
        
        /// <summary>
        /// Argument order is the profile interface first, then three IDispatch placement objects,
        /// then ZPlus, ZMinus and Tolerance as doubles. Passing the two Z values the wrong way
        /// round compiles without complaint, because both are doubles.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(38)]
        public virtual extern void CreateExtruded2([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] SimuProfile Profile, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object U, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V, double ZPlus, double ZMinus, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance);
        
        /// <summary>
        /// Returns a SimuProfile interface pointer wrapped for managed use. Its type matches the
        /// Profile parameter of CreateRevolved, CreateExtruded and CreateExtruded2, so the result
        /// can be fed straight back into those calls.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(39)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern SimuProfile GenerateRotatedProfile([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object AxisPt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object AxisV, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance);
        
        /// <summary>
        /// The flag is sent as a VARIANT_BOOL. The result is a new SimuStock interface pointer with
        /// its own runtime callable wrapper, separate from this instance. A null pointer from COM
        /// comes back as null.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(42)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern SimuStock SplitLatheCutoff([global::System.Runtime.InteropServices.InAttribute()] bool bZPlus);
        
        /// <summary>
        /// Has no parameters and no return value, so any effect can only be seen through later
        /// calls on this or other wrappers. A failure is raised as an exception.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(43)]
        public virtual extern void Split();
        
        /// <summary>
        /// Returns an ISimuSavedStock interface pointer. Of the members shown, it is the only one
        /// that yields this type, and CreateFromSavedState is the only one that takes it, so the
        /// two calls form a save-and-restore pair on the COM side.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(44)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ISimuSavedStock SaveCurrentState([global::System.Runtime.InteropServices.InAttribute()] double Tolerance);
        
        /// <summary>
        /// Accepts the ISimuSavedStock value that SaveCurrentState produces, marshaled as an
        /// interface pointer. Passing null sends a null pointer, and what the COM side does with it
        /// is not controlled here.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(45)]
        public virtual extern void CreateFromSavedState([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuSavedStock pVal);
        
        /// <summary>
        /// Takes the same two IDispatch corner arguments as CreateRectangular but has a separate
        /// dispatch id, 46, so COM receives it as a different operation.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(46)]
        public virtual extern void CutRectangular([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2);
        
        /// <summary>
        /// Takes no arguments and returns a fresh SimuStock wrapper around the interface pointer
        /// that COM hands back.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(47)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern SimuStock CreateRestSolid();
        
        /// <summary>
        /// Same shape as CreateRestSolid: no inputs, and a SimuStock interface pointer is returned
        /// as its own wrapper, or null if COM returns a null pointer.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(48)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern SimuStock CreateGougeSolid();
        
        /// <summary>
        /// Hidden from type-library browsing, yet callable. Returns an ISimuProfiles interface
        /// pointer wrapped for managed use.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(global::System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [global::System.Runtime.InteropServices.DispIdAttribute(49)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ISimuProfiles GenerateTurningSlice();
        
        /// <summary>
        /// Reachable only through an ISimuBlock reference, because the class has no public Color
        /// member. The value is a 32-bit unsigned integer that COM treats as an OLE_COLOR, as the
        /// alias shows.
        /// </summary>
        [global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        extern uint ISimuBlock.Color
        {
            // The getter returns the raw OLE_COLOR bits as a uint without converting them to a
            // managed color type.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            get;
            // The setter passes the uint straight through, so callers must build the OLE_COLOR
            // value themselves.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            [param: global::System.Runtime.InteropServices.InAttribute()]
            [param: global::System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
            set;
        }
        
        /// <summary>
        /// Explicit ISimuBlock property, marshaled as a 32-bit signed LONG. The wrapper puts no
        /// range check on it, so any int reaches COM.
        /// </summary>
        extern int ISimuBlock.Transparency
        {
            // Reads the value from the COM object on every access, with nothing cached on the
            // managed side.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            // Sends the int as given, and a value the COM side rejects surfaces as an exception.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            [param: global::System.Runtime.InteropServices.InAttribute()]
            set;
        }
        
        /// <summary>
        /// Explicit ISimuBlock property with no public counterpart. The bool crosses as a
        /// VARIANT_BOOL in both directions.
        /// </summary>
        extern bool ISimuBlock.Visible
        {
            // Each read is a COM call, so a tight loop of reads costs one round trip per access.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            // Writes go through immediately, because this wrapper does no batching or deferral.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            [param: global::System.Runtime.InteropServices.InAttribute()]
            set;
        }
        
        /// <summary>
        /// ISimuBlock's Key, marshaled as a BSTR. ISimuSolid declares its own Key below, and each
        /// interface reaches its own entry point on the COM object.
        /// </summary>
        extern string ISimuBlock.Key
        {
            // The returned BSTR is converted to a managed string, and a null BSTR comes back as
            // null.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            // Sends the string as an In BSTR, so a null value goes across as a null BSTR.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            [param: global::System.Runtime.InteropServices.InAttribute()]
            [param: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// Explicit ISimuBlock flag, exchanged as a VARIANT_BOOL. It is separate from Visible, so
        /// the two properties can be set independently.
        /// </summary>
        extern bool ISimuBlock.Enabled
        {
            // Reads the flag from the COM object on each access.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            // Passes the new flag straight to COM with no local copy.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            [param: global::System.Runtime.InteropServices.InAttribute()]
            set;
        }
        
        /// <summary>
        /// This and the explicit ISimuBlock methods that follow repeat the public signatures but
        /// carry no DispId. A call through an ISimuBlock reference lands here instead of on the
        /// public virtual method, and the ISimuBlock declaration decides how it is invoked.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.SaveAsSTL([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, bool bBinary);
        
        /// <summary>
        /// The ISimuBlock copy of CreateRectangular, and it too is hidden from type-library
        /// browsers.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(global::System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        extern void ISimuBlock.CreateRectangular([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2);
        
        /// <summary>
        /// The interface version of CreateRevolved, with the same marshaling for profile, axis and
        /// tolerance.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateRevolved([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] SimuProfile Profile, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object AxisPoint, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object AxisVector, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance);
        
        /// <summary>
        /// The ISimuBlock copy keeps the Optional VARIANT for ID, so a caller using the interface
        /// can also leave it out and Type.Missing is sent.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateBar([global::System.Runtime.InteropServices.InAttribute()] double OD, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point2, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OptionalAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object ID);
        
        /// <summary>
        /// The ISimuBlock entry point for loading from a file name passed as a BSTR.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateSTL([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// The hidden ISimuBlock version of CreateExtruded, where the Z values again pass by value
        /// as doubles.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(global::System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        extern void ISimuBlock.CreateExtruded([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] SimuProfile Profile, double ZPlus, double ZMinus, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance);
        
        /// <summary>
        /// The interface route for SetInitialOrientation: three IDispatch arguments and no result.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.SetInitialOrientation([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object U, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V);
        
        /// <summary>
        /// Used when Translate is called on an ISimuBlock reference instead of the class.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.Translate([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V);
        
        /// <summary>
        /// The interface variant also returns both corners as out IDispatch wrappers, either of
        /// which can be null.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.GetBoundingBox([global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MinPt, [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MaxPt);
        
        /// <summary>
        /// This get-only property exists only on ISimuBlock, so reading it takes a cast such as
        /// ((ISimuBlock)stock).Volume.
        /// </summary>
        extern double ISimuBlock.Volume
        {
            // Each read fetches the value from COM, and nothing can assign to it through this
            // wrapper.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// The ISimuBlock copy of Digitize returns an IDispatch pointer wrapped as object, which
        /// callers must cast or late-bind.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        extern object ISimuBlock.Digitize([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V);
        
        /// <summary>
        /// The interface form of GetOuterDiameter, where the result again comes only through the
        /// out double.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.GetOuterDiameter([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2, out double Dia);
        
        /// <summary>
        /// The interface form of GetInnerDiameter, with the same two IDispatch inputs and one out
        /// double.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.GetInnerDiameter([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2, out double Dia);
        
        /// <summary>
        /// Reached when CreateNative is called through ISimuBlock, and the file name is sent as a
        /// BSTR.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateNative([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// The ISimuBlock path for SaveAsNative, taking a single In BSTR.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.SaveAsNative([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// The interface version of Rotate, where the angle still passes unconverted.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.Rotate([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V, [global::System.Runtime.InteropServices.InAttribute()] double Angle);
        
        /// <summary>
        /// The ISimuBlock copy of CreateRectangular2 keeps the same order of five IDispatch
        /// arguments.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateRectangular2([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object U, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V);
        
        /// <summary>
        /// The interface form of CreateExtruded2, with the same argument order of profile, three
        /// placement objects, ZPlus, ZMinus and Tolerance.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuBlock.CreateExtruded2([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] SimuProfile Profile, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object U, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V, double ZPlus, double ZMinus, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance);
        
        /// <summary>
        /// Returns a SimuProfile wrapper when it is called through ISimuBlock, usable as input to
        /// the profile-taking methods.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        extern SimuProfile ISimuBlock.GenerateRotatedProfile([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object AxisPt, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object AxisV, [global::System.Runtime.InteropServices.InAttribute()] double Tolerance);
        
        /// <summary>
        /// ISimuSolid's own Key, kept separate from ISimuBlock.Key. Reading or writing through an
        /// ISimuSolid reference uses this member.
        /// </summary>
        extern string ISimuSolid.Key
        {
            // Converts the returned BSTR to a managed string, or to null when COM returns a null
            // BSTR.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            // Sends the new key as an In BSTR through the ISimuSolid interface.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
            [param: global::System.Runtime.InteropServices.InAttribute()]
            [param: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// Runs when SaveAsSTL is called on an ISimuSolid reference. The flag travels as a
        /// VARIANT_BOOL, as in the other two versions.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(MethodImplOptions.InternalCall)]
        extern void ISimuSolid.SaveAsSTL([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, bool bBinary);
    }
}
#pragma warning restore 1591
