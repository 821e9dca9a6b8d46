#pragma warning disable CS1591

namespace ValvaFen
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The GUID is the interface ID requested when an object is cast to this type; the cast throws
    /// InvalidCastException if the object does not answer QueryInterface for it, so the value has
    /// to match the server's definition exactly. The flags record that the interface is dual,
    /// meaning it is callable through its vtable and through IDispatch, and non-extensible.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("05ACE146-B951-4684-9AB5-27BDBA497E6F")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITechLatheMill5xBlade
    {
        
        /// <summary>
        /// Elements come back as runtime callable wrappers around the native objects. Because the
        /// managed type is System.Array rather than object[], the array keeps the rank and lower
        /// bounds of the native SAFEARRAY, so loops should run from GetLowerBound(0) to
        /// GetUpperBound(0) instead of assuming zero.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_ApproachStrategies();
        
        /// <summary>
        /// Shares DISPID 29 with the getter because COM treats both as one property;
        /// IDispatch::Invoke tells them apart by the property-get or property-put flag. The array
        /// is passed by reference to match a SAFEARRAY pointer-to-pointer parameter, and the In
        /// attribute stops anything the callee writes from being copied back into the caller's
        /// variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        void set_ApproachStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Late-bound callers must use the DISPID of the specific interface. Feed links are 32
        /// here, but 16 on the composite interface and 56 on the contour-milling one.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_FeedLinks();
        
        /// <summary>
        /// The SAFEARRAY is typed VT_DISPATCH, so every element must be able to supply an IDispatch
        /// pointer. Elements read through a getter already wrap native objects and pass straight
        /// back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        void set_FeedLinks([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// DISPIDs on this interface step by three (29, 32, 35), while the same three properties on
        /// other interfaces use different numbers. Each interface's values stand on their own and
        /// are not offsets of one another.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_RapidLinksStrategies();
        
        /// <summary>
        /// Marshaling a SAFEARRAY into a System.Array produces a new managed array. Editing the
        /// array a getter returned therefore changes nothing on the native object until that array
        /// is passed back through this setter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        void set_RapidLinksStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
    }
    
    /// <summary>
    /// With no InterfaceType attribute, an imported interface is treated as dual and early-bound
    /// calls go through vtable slots in declaration order. Inserting, removing or reordering these
    /// methods changes which native function each call reaches; the DISPIDs matter only for calls
    /// made through IDispatch.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("C597FA13-134D-4647-B226-CC6AF2744F5D")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITechLatheMill5xComposite
    {
        
        /// <summary>
        /// Approach strategies use DISPID 5 on this interface, compared with 29 on the blade
        /// interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_ApproachStrategies();
        
        /// <summary>
        /// Uses the same DISPID as the getter above, so both refer to one property. An empty
        /// managed array is sent as an empty SAFEARRAY of dispatch pointers.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void set_ApproachStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Feed links use DISPID 16 here. Each wrapper in the returned array holds a reference on
        /// its native object until the wrapper is collected or released through
        /// Marshal.ReleaseComObject.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_FeedLinks();
        
        /// <summary>
        /// Only the reference to the array variable is passed inward. After the call, the caller
        /// still holds the same array it supplied.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        void set_FeedLinks([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Rapid-link strategies sit at DISPID 38, well apart from 5 and 16, so the IDs are not
        /// consecutive within an interface either.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(38)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_RapidLinksStrategies();
        
        /// <summary>
        /// Follows the same read, modify, write-back pattern as the other setters. Changes to
        /// elements of a previously returned array are only sent when that array is passed here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(38)]
        void set_RapidLinksStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
    }
    
    /// <summary>
    /// On this interface rapid links are declared before feed links, unlike on the blade and
    /// composite interfaces. The order is part of each interface's vtable layout, so it must not be
    /// aligned with the others for consistency.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("C07C4338-1199-4359-B5ED-B2217A2875EB")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITechLatheMill5xContourMilling
    {
        
        /// <summary>
        /// Approach strategies use DISPID 8, immediately followed by rapid links at 9.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_ApproachStrategies();
        
        /// <summary>
        /// Passing the array by reference with In semantics means the callee cannot swap the
        /// caller's array for a different one.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void set_ApproachStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Second in vtable order on this interface; on the blade interface the rapid-link getter
        /// comes fifth.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_RapidLinksStrategies();
        
        /// <summary>
        /// Shares DISPID 9 with its getter. Code that walks all nine interfaces generically by
        /// method position would reach different properties here than on the blade or composite
        /// interfaces.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        void set_RapidLinksStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Feed links use DISPID 56, the highest ID on this interface, and their getter and setter
        /// are declared last.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(56)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_FeedLinks();
        
        /// <summary>
        /// The elements must be dispatch-capable objects, the same requirement as every other
        /// setter in this namespace.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(56)]
        void set_FeedLinks([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
    }
    
    /// <summary>
    /// Uses consecutive DISPIDs 14, 15 and 16, with approach strategies, rapid links and feed links
    /// in that order. It shares the method order of the contour-milling interface but not its IDs.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("27636B7A-D2E8-4C7E-8522-0F3B504208A3")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITechLatheMill5xImpeller
    {
        
        /// <summary>
        /// Approach strategies at DISPID 14. The returned array's bounds come from the native
        /// object, so an empty collection yields a zero-length array.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_ApproachStrategies();
        
        /// <summary>
        /// Shares DISPID 14 with the getter. Whatever the callee does to the array it receives is
        /// not copied back to the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        void set_ApproachStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Rapid links at DISPID 15. This value collides with the feed-links ID on the swarf
        /// interface, which is harmless only because each interface has its own ID space.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_RapidLinksStrategies();
        
        /// <summary>
        /// Writes back the whole rapid-link collection at once; there is no member here for adding
        /// or removing a single entry.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        void set_RapidLinksStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Feed links at DISPID 16, the same number the composite interface uses for its feed
        /// links.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_FeedLinks();
        
        /// <summary>
        /// Replaces the feed-link collection as a whole. To keep existing entries, read them first
        /// and include them in the array passed in.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        void set_FeedLinks([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
    }
    
    /// <summary>
    /// This interface has only two properties, with feed links declared before approach strategies.
    /// It has no rapid-link members, so code that treats all nine interfaces alike has to skip
    /// rapid links here.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("969A54D2-1E1D-4006-BD38-F372F8D379D9")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITechLatheMill5xPortMilling
    {
        
        /// <summary>
        /// Feed links at DISPID 30. Because they come first here, the getter occupies the first
        /// vtable slot after the IDispatch methods.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_FeedLinks();
        
        /// <summary>
        /// Same DISPID 30 as the getter. The array is marshaled inward only.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        void set_FeedLinks([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Approach strategies at DISPID 58, declared after feed links, the reverse of the order on
        /// the roughing interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(58)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_ApproachStrategies();
        
        /// <summary>
        /// Last of the four members. Adding a rapid-link pair would have to match the server's real
        /// slot order, not simply be appended here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(58)]
        void set_ApproachStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
    }
    
    /// <summary>
    /// Declares approach strategies, feed links and rapid links at DISPIDs 19, 20 and 61. This is
    /// the same order as the blade and composite interfaces, but each uses its own IDs.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("18BA8E09-7963-45ED-A172-63B1C8B64EA9")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITechLatheMill5xRoughing
    {
        
        /// <summary>
        /// Approach strategies at DISPID 19. Index from the array's lower bound, as with every
        /// getter here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_ApproachStrategies();
        
        /// <summary>
        /// Shares DISPID 19 with the getter. The In attribute keeps the passed array unchanged in
        /// the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        void set_ApproachStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Feed links at DISPID 20.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_FeedLinks();
        
        /// <summary>
        /// The whole feed-link array is replaced on each call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        void set_FeedLinks([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Rapid links at DISPID 61, the highest DISPID on this interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(61)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_RapidLinksStrategies();
        
        /// <summary>
        /// Shares DISPID 61 with the getter; the elements must be able to supply an IDispatch
        /// pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(61)]
        void set_RapidLinksStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
    }
    
    /// <summary>
    /// Has its own GUID, separate from the swarf interface below. Casting an object to this type
    /// succeeds only if the object answers QueryInterface for this exact ID, whatever the names
    /// suggest. DISPIDs are 7, 8 and 48.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("0B30BAE9-98B2-49B6-AECB-B29471500AFF")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITechLatheMill5xSurfaceSwarf
    {
        
        /// <summary>
        /// Approach strategies at DISPID 7.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_ApproachStrategies();
        
        /// <summary>
        /// Shares DISPID 7 with the getter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        void set_ApproachStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Rapid links at DISPID 8, declared second, as on the contour-milling and impeller
        /// interfaces.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_RapidLinksStrategies();
        
        /// <summary>
        /// Replaces the rapid-link collection by passing the array by reference with In semantics.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void set_RapidLinksStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Feed links at DISPID 48.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(48)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_FeedLinks();
        
        /// <summary>
        /// Shares DISPID 48 with the getter. It is the final vtable slot on this interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(48)]
        void set_FeedLinks([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
    }
    
    /// <summary>
    /// Same member order as the surface-swarf interface but with DISPIDs 13, 14 and 15 and a
    /// different GUID, so one interface cannot stand in for the other.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("B7858DE3-BA36-40D5-8B92-37FDA3EB3ACE")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITechLatheMill5xSwarf
    {
        
        /// <summary>
        /// Approach strategies at DISPID 13.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_ApproachStrategies();
        
        /// <summary>
        /// Shares DISPID 13 with the getter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        void set_ApproachStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Rapid links at DISPID 14.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_RapidLinksStrategies();
        
        /// <summary>
        /// Shares DISPID 14 with the getter; the caller's array is not replaced.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        void set_RapidLinksStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Feed links at DISPID 15.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_FeedLinks();
        
        /// <summary>
        /// Shares DISPID 15 with the getter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        void set_FeedLinks([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
    }
    
    /// <summary>
    /// Declares rapid links, feed links and approach strategies in that order, at DISPIDs 32, 34
    /// and 37. No other interface in this namespace puts rapid links first.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("9CE1F42E-7557-49A2-A2A6-59473ABA9FB7")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITechLatheMill5xTrochoidalChannelRoughing
    {
        
        /// <summary>
        /// Rapid links at DISPID 32. Their getter comes first in vtable order here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_RapidLinksStrategies();
        
        /// <summary>
        /// Shares DISPID 32 with the getter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        void set_RapidLinksStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Feed links at DISPID 34. The blade interface also uses 32 and 35, but for other
        /// properties, so numbers must not be reused across interfaces.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(34)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_FeedLinks();
        
        /// <summary>
        /// Shares DISPID 34 with the getter and replaces the feed-link collection as a whole.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(34)]
        void set_FeedLinks([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
        
        /// <summary>
        /// Approach strategies at DISPID 37, declared last on this interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(37)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        System.Array get_ApproachStrategies();
        
        /// <summary>
        /// Shares DISPID 37 with the getter. The array must hold dispatch-capable objects, as with
        /// every setter in the namespace.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(37)]
        void set_ApproachStrategies([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array pVal);
    }
}
