/*
 * Wraps a COM group display object whose Reset call the runtime forwards with no arguments and no
 * result.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [Guid("289AC8A9-A02F-48A4-8287-06A5AFD9FCF5"), ClassInterface((short)0), TypeLibType(2), ComImport]
    public partial class GroupDisplayClass : IGroupDisplay, GroupDisplay
    {
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Reset();
    }
}
