/*
 * Declares the COM dual interface through which managed code drives a simulation. It adds solids
 * of a given espSimSolidType, built from a box, cylinder, extrusion, revolution, existing part or
 * STL file, and it steps, plays, pauses and stops playback. It also copies setup, solids and tools
 * into another simulation object, renders images and sections the stock. No member has a managed
 * body: the runtime forwards each call through the runtime-callable wrapper to the COM object, so
 * member order and DispIds must match what that object exposes.
 */
namespace Esprit
{
    using System;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    [ComImport, TypeLibType((TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)), Guid("409FD9E5-9807-4826-934D-8A668A359468")]
    public partial interface ISimulation
    {
        /// <summary>
        /// Point1 and Point2 are marshaled as COM interface pointers. ParentStock travels as a
        /// VARIANT, and when a C# caller omits it the compiler passes Type.Missing, which reaches
        /// COM as a missing optional argument.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x31)]
        SimulationSolid AddBlock([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] EspritConstants.espSimSolidType Type, [In, MarshalAs(UnmanagedType.Interface)] Point Point1, [In, MarshalAs(UnmanagedType.Interface)] Point Point2, [Optional, MarshalAs(UnmanagedType.Struct), In] object ParentStock);
        /// <summary>
        /// Both radii are plain doubles with no managed-side check. Any required relation between
        /// OuterRadius and InnerRadius is left to the COM object.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(50)]
        SimulationSolid AddCylinder([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] EspritConstants.espSimSolidType Type, [In] double OuterRadius, [In] double InnerRadius, [In, MarshalAs(UnmanagedType.Interface)] Point Point1, [In, MarshalAs(UnmanagedType.Interface)] Point Point2, [Optional, MarshalAs(UnmanagedType.Struct), In] object ParentStock);
        /// <summary>
        /// Profile is accepted as any IGraphicObject, and TopZ and BottomZ pass through unchanged.
        /// As with the other Add methods, the new SimulationSolid is the return value.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x33), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        SimulationSolid AddExtrusion([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] EspritConstants.espSimSolidType Type, [In, MarshalAs(UnmanagedType.Interface)] IGraphicObject Profile, [In] double TopZ, [In] double BottomZ, [Optional, MarshalAs(UnmanagedType.Struct), In] object ParentStock);
        /// <summary>
        /// Centerline is written as Esprit.Segment in full, so it binds to the type in the Esprit
        /// namespace.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x34)]
        SimulationSolid AddRevolution([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] EspritConstants.espSimSolidType Type, [In, MarshalAs(UnmanagedType.Interface)] IGraphicObject Profile, [In, MarshalAs(UnmanagedType.Interface)] Esprit.Segment Centerline, [Optional, MarshalAs(UnmanagedType.Struct), In] object ParentStock);
        /// <summary>
        /// Part is marshaled as a bare IDispatch, so the managed signature accepts any object.
        /// Whether the object is usable is settled only by the COM side at call time.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x35)]
        SimulationSolid AddSolidModel([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] EspritConstants.espSimSolidType Type, [In, MarshalAs(UnmanagedType.IDispatch)] object Part, [Optional, MarshalAs(UnmanagedType.Struct), In] object ParentStock);
        /// <summary>
        /// Path is sent as a BSTR. Point1 is the only placement point here, while AddBlock takes
        /// two points.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x36)]
        SimulationSolid AddSTLModel([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] EspritConstants.espSimSolidType Type, [In, MarshalAs(UnmanagedType.BStr)] string Path, [In, MarshalAs(UnmanagedType.Interface)] Point Point1, [Optional, MarshalAs(UnmanagedType.Struct), In] object ParentStock);
        /// <summary>
        /// StepBack carries DispId 110, apart from the neighbouring ids. Late-bound callers must
        /// use that id, while early-bound calls rely on where the method sits in this declaration.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(110)]
        void StepBack([In] int Steps);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x38)]
        void Step([In] int Steps);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x39)]
        void Pause();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x3a)]
        void Play();
        /// <summary>
        /// Index is a VARIANT, so the managed side accepts any value and leaves its meaning to the
        /// COM object.
        /// </summary>
        [DispId(0x3b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove([MarshalAs(UnmanagedType.Struct), In] object Index);
        [DispId(60), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Stop();
        /// <summary>
        /// Ops is also sent as a VARIANT, with no type check on the managed side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x40)]
        void PlayMultiple([MarshalAs(UnmanagedType.Struct), In] object Ops);
        /// <summary>
        /// The four Export methods take the target simulation as an untyped IDispatch object, so
        /// passing the wrong kind of object is not caught at compile time.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x5f)]
        void ExportMachineSetupToSimulation([MarshalAs(UnmanagedType.IDispatch), In] object Simulation);
        [DispId(0x60), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ExportSimulationSolidsToSimulation([MarshalAs(UnmanagedType.IDispatch), In] object Simulation);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x61)]
        void ExportAllToolsToSimulation([MarshalAs(UnmanagedType.IDispatch), In] object Simulation);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x62)]
        void ExportToolToSimulation([MarshalAs(UnmanagedType.IDispatch), In] object Simulation, [MarshalAs(UnmanagedType.IDispatch), In] object Tool);
        [DispId(0x63), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ActivateCustomSimulation([MarshalAs(UnmanagedType.IDispatch), In] object Simulation);
        /// <summary>
        /// Width and Height are plain ints with no managed-side validation, and FileDirectory and
        /// FilePrefix are sent as BSTRs.
        /// </summary>
        [DispId(0x67), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GenerateImages([MarshalAs(UnmanagedType.BStr), In] string FileDirectory, [MarshalAs(UnmanagedType.BStr), In] string FilePrefix, [In] EspritConstants.espImageFormatType Format, [In] int Width, [In] int Height);
        /// <summary>
        /// These void members return nothing. A failing HRESULT from the COM object arrives as a
        /// COMException thrown by the wrapper.
        /// </summary>
        [DispId(0x68), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SectionStock([In] EspritConstants.espSimSectionStockType Type);
        [DispId(0x69), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ShowSlugRemovalDialog();
    }
}
