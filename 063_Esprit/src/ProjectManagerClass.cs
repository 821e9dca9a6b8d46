/*
 * Exposes window placement of a native project manager through COM. Move repositions or resizes
 * it, Dock attaches it at a toolbar position, and Float detaches it at the given top and left.
 */
namespace Esprit {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using EspritConstants;
    
    
    [Guid("305E1F27-742F-4D8D-8232-2A2CBEF3E758")]
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class ProjectManagerClass : IProjectManager, ProjectManager {
        
        /// <summary>
        /// All four arguments are optional VARIANTs, so a C# caller can omit any of them and
        /// Type.Missing is sent in their place. What the native side does with an omitted value is
        /// decided there.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Move([In, Optional, MarshalAs(UnmanagedType.Struct)] object Left, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Top, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Width, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Height);
        
        [DispId(8)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Dock([In] espToolBarPosition DockLocation);
        
        /// <summary>
        /// The argument order here is Top then Left, the reverse of the order in Move.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Float([In] int Top, [In] int Left);
    }
}
