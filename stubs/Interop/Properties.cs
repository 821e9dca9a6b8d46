// Stand-in for the CAM host's API (namespace EspritProperties): the coclass interfaces and enums
// that the interop folder 032 and the parts name but no file declares.
using System;
using System.Runtime.InteropServices;

namespace EspritProperties
{
    public enum espReservedCustomPropertyType
    {
        espRCPTPartName,
        espRCPTPartNumber,
        espRCPTOriginName,
        espRCPTOriginNumber,
        espRCPTComments,
        espRCPTAdditional,
        espRCPTAdditional1,
        espRCPTAdditional2,
        espRCPTAdditional3,
        espRCPTAdditional4,
        espCPFreeForm1,
        espCPFreeForm2,
        espListHiddenTechnology,
    }

    public interface CustomProperty : ICustomProperty { }
    public interface CustomProperties : ICustomProperties { }
    [ComImport, Guid("2B0E8C71-4D3A-4A5F-9E1B-7C6D5A4B3F02"), CoClass(typeof(CustomPropertyListClass))]
    public interface CustomPropertyList : ICustomPropertyList { }

    // One choice of a list property: its value, caption and colours.
    public interface ICustomPropertyListItem
    {
        object Value { get; set; }
        string Caption { get; set; }
        int ForeColor { get; set; }
        int BackColor { get; set; }
    }

    [ComImport, Guid("6E3A2B14-5C21-4F0D-8E71-4B2A9C3D1E05"), CoClass(typeof(CustomPropertyListItemClass))]
    public interface CustomPropertyListItem : ICustomPropertyListItem { }
}
