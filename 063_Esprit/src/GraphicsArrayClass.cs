/*
 * Wraps a COM graphics array that managed code walks with foreach through GetEnumerator.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComImport, Guid("C1CEADA4-41F3-41F1-8110-83F8A431A569"), TypeLibType(2), ClassInterface((short)0)]
    public partial class GraphicsArrayClass : IGraphicsArray, GraphicsArray, IEnumerable
    {
        /// <summary>
        /// Dispatch id -4 marks the standard enumerator, and the custom marshaler wraps the COM
        /// IEnumVARIANT as an IEnumerator. Unlike the other collections, this enumerator lacks the
        /// restricted flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
