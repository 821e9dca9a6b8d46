/*
 * A dispatch-only COM interface that StringLocalization implements, so COM clients call
 * DefaultLanguage, GetStrings, Initialize and LocalizeAllVBControls by name at run time.
 */
namespace GroupManagerRes
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("DAA6FBB7-B3AB-4a98-AD8A-0E0094FA9D80"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _StringLocalization
    {
        [DispId(1)]
        int DefaultLanguage { get; set; }

        string GetStrings(string LookUpString);
        void Initialize();
        void LocalizeAllVBControls(ref object VBForm);
    }
}
