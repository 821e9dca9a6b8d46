/*
 * Describes one entry returned by STL_ModelClass.LineIntersect: a point, a normal vector and an
 * integer code. The two interface fields are COM pointers, and the fields are packed on 4-byte
 * boundaries.
 */
namespace Esprit {
    using System;
    using System.Runtime.InteropServices;
    using EspritGeometryBase;
    
    
    [Guid("A673F511-477D-41ED-8051-84B68D5CA115")]
    [StructLayout(LayoutKind.Sequential, Pack=4)]
    public struct SOLID_INTERSECTION_ITEM {
        
        [MarshalAs(UnmanagedType.Interface)]
        public IComPoint Point;
        
        [MarshalAs(UnmanagedType.Interface)]
        public IComVector Normal;
        
        public int AuxCode;
    }
}
