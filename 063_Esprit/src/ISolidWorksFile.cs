/*
 * Declares a COM interface that reads configuration metadata from a file named by path: how many
 * configurations it holds, each one's name and description, and whether its data is available.
 * Every call takes FilePath again, so the signatures carry no per-file state between calls.
 */
namespace Esprit
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    [TypeLibType((TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)), Guid("30B44A66-BFCB-4726-9142-175655B7AC5A"), ComImport]
    public interface ISolidWorksFile
    {
        /// <summary>
        /// ConfigurationCount gives the bound for the ConfigNb passed to the other three methods.
        /// The base of that index is not fixed by these signatures.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int ConfigurationCount([In, MarshalAs(UnmanagedType.BStr)] string FilePath);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string ConfigurationName([In, MarshalAs(UnmanagedType.BStr)] string FilePath, [In] int ConfigNb);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string ConfigurationDescription([In, MarshalAs(UnmanagedType.BStr)] string FilePath, [In] int ConfigNb);
        [DispId(12), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool IsConfigurationDataAvailable([In, MarshalAs(UnmanagedType.BStr)] string FilePath, [In] int ConfigNb);
    }
}
