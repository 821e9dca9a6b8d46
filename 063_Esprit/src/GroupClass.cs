/*
 * Wraps a COM group of items and raises _IGroupEvents events. Items can be added with optional
 * digitize data, removed by VARIANT index, or dropped with Clear or DeleteAll. Callers can also
 * ask for an item's position or whether the group holds it.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComSourceInterfaces("Esprit._IGroupEvents\0\0"), TypeLibType(2), ClassInterface((short)0), Guid("8F085CF6-16F1-4E76-BB9D-F832EAF57055"), ComImport]
    public partial class GroupClass : IGroup, Group, _IGroupEvents_Event
    {
        /// <summary>
        /// Item and DigitizeInformation both travel as VARIANTs, and C# callers may omit
        /// DigitizeInformation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1)]
        public virtual extern void Add([MarshalAs(UnmanagedType.Struct), In] object Item, [MarshalAs(UnmanagedType.Struct), In, Optional] object DigitizeInformation);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(2)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object vIndex);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(3)]
        public virtual extern void Clear();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(5)]
        public virtual extern void DeleteAll();
        /// <summary>
        /// IndexOf and Contains take the item as IDispatch, whereas Add and Remove take VARIANTs.
        /// </summary>
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int IndexOf([MarshalAs(UnmanagedType.IDispatch), In] object Item);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool Contains([MarshalAs(UnmanagedType.IDispatch), In] object Item);
    }
}
