/*
 * Forwards GUI requests to the COM object, covering edit calls for tools, technologies, machine
 * setup, work coordinates, turrets and stations, plus the NC code calls and file opening. Most
 * edit calls return an espGuiReturnVal, which callers should inspect for the outcome. EditStation,
 * EditTurret, NCCode, NCCodeAdvanced and NCCodeSettings return nothing. The class also raises
 * events from the _IGUIEvents source interface named in ComSourceInterfaces, whose string is a
 * null-terminated list of interface names.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComImport, ClassInterface((short)0), TypeLibType(2), Guid("F5F46822-4B76-4D09-AC61-342BC66EE734"), ComSourceInterfaces("Esprit._IGUIEvents\0\0")]
    public partial class GUIClass : IGUI, GUI, _IGUIEvents_Event
    {
        /// <summary>
        /// Tool is passed as IDispatch, so any automation object compiles here; the enum result
        /// carries the outcome.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1)]
        public virtual extern EspritConstants.espGuiReturnVal EditTool([MarshalAs(UnmanagedType.IDispatch), In] object Tool);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(2)]
        public virtual extern EspritConstants.espGuiReturnVal EditTechnology([MarshalAs(UnmanagedType.IDispatch), In] object Tech);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern EspritConstants.espGuiReturnVal EditMachineSetup();
        /// <summary>
        /// ResetCL is a plain bool, and NCCodeAdvanced takes the same flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(4)]
        public virtual extern void NCCode([In] bool ResetCL);
        /// <summary>
        /// FileName is an out BSTR that the COM side fills in. MergeOption and FileType are
        /// optional VARIANTs that C# callers may omit, and the enum result reports how the open
        /// ended.
        /// </summary>
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern EspritConstants.espFileOpenRetVal OpenFile([MarshalAs(UnmanagedType.BStr)] out string FileName, [MarshalAs(UnmanagedType.Struct), In, Optional] object MergeOption, [MarshalAs(UnmanagedType.Struct), In, Optional] object FileType);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(6)]
        public virtual extern EspritConstants.espGuiReturnVal EditWorkCoordinate([MarshalAs(UnmanagedType.Interface), In] WorkCoordinate WorkCoordinate);
        /// <summary>
        /// Both indexes are plain ints passed straight through, with nothing returned to report the
        /// outcome.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(7)]
        public virtual extern void EditStation([In] int turretIndex, [In] int stationIndex);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(8)]
        public virtual extern void EditTurret([In] int turretIndex);
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void NCCodeAdvanced([In] bool ResetCL);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(10)]
        public virtual extern void NCCodeSettings();
    }
}
