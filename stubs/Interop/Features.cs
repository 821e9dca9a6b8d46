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

    public interface IStream
    {
    }

    public interface IPersistStream
    {
        void Load([In, MarshalAs(UnmanagedType.Interface)] IStream pstm);
        void Save([In, MarshalAs(UnmanagedType.Interface)] IStream pstm, [In] int fClearDirty);
        void GetSizeMax(out _ULARGE_INTEGER pcbSize);
    }

    public interface ComFeature
    {
    }

    public interface ComFeatureElement
    {
    }

    public interface ComFreeFormFeatureElement
    {
    }

    public interface IFeatureUtility
    {
    }

    public interface FeatureUtility : IFeatureUtility { }
    public interface ComBridge : IComBridge, _IOnModifyEvent_Event { }
    public interface ComBridges : IComBridges, _IOnModifyEvent_Event { }
}
