// Stand-in for the CAM host's API (namespace EspritFeatures): the coclass interfaces and
// interfaces that the interop folder 031 and the parts name but no file declares.
using System;
using System.Collections;
using System.Runtime.InteropServices;
using EspritGeometryBase;

namespace EspritFeatures
{
    public interface _IOnModifyEvent_Event
    {
        event _IOnModifyEvent_OnBeforeModifyEventHandler OnBeforeModify;
        event _IOnModifyEvent_OnModifyEventHandler OnModify;
    }

    public delegate void _IOnModifyEvent_OnBeforeModifyEventHandler();
    public delegate void _IOnModifyEvent_OnModifyEventHandler();

    // The persistence interfaces the type library importer places in this namespace.
    [StructLayout(LayoutKind.Sequential, Pack = 8)]
    public struct _ULARGE_INTEGER
    {
        public ulong QuadPart;
    }

    /// <summary>
    /// Declares none of the methods of the COM IStream interface, such as Read, Write, Seek and
    /// Clone, so nothing can read from or write to a stream passed through this stub.
    /// </summary>
    public interface IStream
    {
    }

    /// <summary>
    /// COM's IPersistStream also declares IsDirty and inherits GetClassID from IPersist; this stub
    /// declares only Load, Save and GetSizeMax.
    /// </summary>
    public interface IPersistStream
    {
        void Load([In, MarshalAs(UnmanagedType.Interface)] IStream pstm);
        void Save([In, MarshalAs(UnmanagedType.Interface)] IStream pstm, [In] int fClearDirty);
        void GetSizeMax(out _ULARGE_INTEGER pcbSize);
    }

    public enum geoFeatureCategory { geoUnknownCategory, geoDrillingCategory }

    // A feature as geometry: its elements, in order.
    public interface IComFeature : IEnumerable
    {
        string Name { get; set; }
        int Count { get; }
        IComFeatureElement this[object Index] { get; }
        bool IsClosed { get; }
        ComBridges Bridges { get; }
        IComPoint ExtremityPoint([In] geoExtremityType Extremity);
    }

    public interface IComFeatureElement
    {
        object Object { get; }
        object CustomProperties { get; }
    }

    public interface IComRuledFeature : IComFeature
    {
        IComPoint LowerThreadPoint { get; set; }
        IComPoint UpperThreadPoint { get; set; }
    }

    public interface ComFeature : IComFeature { }
    public interface ComFeatureElement : IComFeatureElement { }
    public interface ComFreeFormFeatureElement : IComFeatureElement
    {
        EspritConstants.espFreeFormElementType Type { get; set; }
        bool IsSurfaceNormalReversed { get; set; }
    }

    public interface IFeatureUtility
    {
    }

    public interface FeatureUtility : IFeatureUtility { }
    public interface ComBridge : IComBridge, _IOnModifyEvent_Event { }
    public interface ComBridges : IComBridges, _IOnModifyEvent_Event { }
}
