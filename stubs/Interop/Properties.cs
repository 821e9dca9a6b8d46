// Stand-in for the CAM host's API (namespace EspritProperties): the coclass interfaces and enums
// that the interop folder 032 and the parts name but no file declares.
using System;
using System.Runtime.InteropServices;

namespace EspritProperties
{
    public enum espReservedCustomPropertyType { espReservedCustomPropertyNone }

    public interface CustomProperty : ICustomProperty { }
    public interface CustomProperties : ICustomProperties { }
    public interface CustomPropertyList : ICustomPropertyList { }
    public interface CustomPropertyListItem { }
}
