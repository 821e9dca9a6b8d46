namespace EspritFeatures {
    /// <summary>Class FeatureUtilityClass</summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("11112084-D70E-4D75-8C70-ECDD380D04E5")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class FeatureUtilityClass : IFeatureUtility, FeatureUtility {
        /// <summary><para>Function Length</para><para>Vitual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <returns>LENGTH: Returns the length of the vector.</returns>
        [System.Runtime.InteropServices.DispId(1)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern double Length([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea);
        
        /// <summary><para>Function PointAlong</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <param name="Distance">[in] DISTANCE: Distance from the start point.</param>
        /// <returns>COMPOINT: Point on the vector at the specified distance.</returns>
        [System.Runtime.InteropServices.DispId(2)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritGeometryBase.IComPoint PointAlong([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] double Distance);
        
        /// <summary><para>Function TangentAlong</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <param name="Distance">[in] DISTANCE: Distance from the start point.</param>
        /// <returns>COMVECTOR: Tangent vector at the specified distance.</returns>
        [System.Runtime.InteropServices.DispId(3)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritGeometryBase.IComVector TangentAlong([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] double Distance);
        
        /// <summary><para>Function ExtremityPoint</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <returns>COMPOINT: Either the start or the end point of the vector</returns>
        [System.Runtime.InteropServices.DispId(4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritGeometryBase.IComPoint ExtremityPoint([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] EspritGeometryBase.geoExtremityType Extremity);
        
        /// <summary><para>Function ExtremityTangent</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <returns>COMVECTOR: Tangent vector at the start or end of the vector.</returns>
        [System.Runtime.InteropServices.DispId(5)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritGeometryBase.IComVector ExtremityTangent([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] EspritGeometryBase.geoExtremityType Extremity);
        
        /// <summary><para>Function Reverse</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <returns>COMFEATURE: Pointer to a new ComFeature object that represents the reversed feature.</returns>
        [System.Runtime.InteropServices.DispId(6)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ComFeature Reverse([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea);
        
        /// <summary><para>Function Offset2D</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <param name="Distance">[in] DISTANCE: Offset distance.</param>
        /// <returns>COMFEATURE: A pointer to the new offset feature</returns>
        [System.Runtime.InteropServices.DispId(7)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ComFeature Offset2D([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] double Distance, [System.Runtime.InteropServices.In] EspritConstants.espOffsetSide Side, [System.Runtime.InteropServices.In] EspritConstants.espSharpCornerMode Corner, [System.Runtime.InteropServices.In] EspritConstants.espLookAheadMode LookAhead);
        
        /// <summary><para>Function Limit</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <param name="Distance">[in] LENGTH: Length of the vector to return (absolute value).</param>
        /// <returns>COMFEATURE: Returns a new ComFeature object representing a subvector of the original.</returns>
        [System.Runtime.InteropServices.DispId(8)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ComFeature Limit([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] double Distance, [System.Runtime.InteropServices.In] EspritGeometryBase.geoExtremityType Extremity);
        
        /// <summary><para>Function Direction</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <returns>ESPCLOCKDIRECTION: The clock direction of the feature.</returns>
        [System.Runtime.InteropServices.DispId(9)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern EspritConstants.espClockDirection Direction([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea);
        
        /// <summary><para>Function Append</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea1">[in] Pointer to ComFeature object 1</param>
        /// <param name="pComFea2">[in] Pointer to ComFeature object 2</param>
        /// <returns>COMFEATURE: Returns a new ComFeature object that appends the ComFeature parameters.</returns>
        [System.Runtime.InteropServices.DispId(10)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ComFeature Append([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea1, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea2);
        
        /// <summary><para>Function CornerBlend</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to ComFeature</param>
        /// <returns>COMFEATURE: Pointer to a new ComFeature object</returns>
        [System.Runtime.InteropServices.DispId(11)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ComFeature CornerBlend([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] double CWRadius, [System.Runtime.InteropServices.In] double CCWRadius);
        
        /// <summary><para>Function Split</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to ComFeature object</param>
        /// <param name="Distance">[in] DISTANCE: Distance along the vector at which the vector is split.</param>
        /// <returns>COMFEATURE: Returns a new ComFeature object.</returns>
        [System.Runtime.InteropServices.DispId(12)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ComFeature Split([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] double Distance);
        
        /// <summary><para>Function LengthAlong</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <param name="pIPoint">[in] Pointer to a IComPoint object</param>
        /// <returns>DOUBLE: Returns the distance along the curve.</returns>
        [System.Runtime.InteropServices.DispId(13)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern double LengthAlong([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] EspritGeometryBase.IComPoint pIPoint);
        
        /// <summary><para>Function ChangeStartPoint</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pFeat">[in] Pointer to a ComFeature object</param>
        /// <param name="pIPoint">[in] Pointer to a new start point</param>
        /// <returns>COMFEATURE: Returns a ComFeature object</returns>
        [System.Runtime.InteropServices.DispId(14)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ComFeature ChangeStartPoint([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pFeat, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] EspritGeometryBase.IComPoint pIPoint);
        
        /// <summary><para>Function ElementAlong</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pFeat">[in] Pointer to a ComFeature object</param>
        /// <param name="Distance">[in] DISTANCE: Distance along the curve.</param>
        /// <param name="pLengthOnElement">[out] LENGTHONELEMENT: Returns the length on the element.</param>
        /// <returns>ELEMENTINDEX: The 0-based index of the element at the specified distance along the path.</returns>
        [System.Runtime.InteropServices.DispId(15)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int ElementAlong([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pFeat, [System.Runtime.InteropServices.In] double Distance, out double pLengthOnElement);
        
        /// <summary><para>Function GetSubFeatureCount</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pFeat">[in] Pointer to a ComFeature object</param>
        /// <returns>INT: Returns the number of subfeatures.</returns>
        [System.Runtime.InteropServices.DispId(16)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int GetSubFeatureCount([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pFeat);
        
        /// <summary><para>Function GetSubFeature</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pFeat">[in] Pointer to a ComFeature object</param>
        /// <param name="Index">[in] INDEX: Subfeature index</param>
        /// <returns>COMFEATURE: Returns a ComFeature object.</returns>
        [System.Runtime.InteropServices.DispId(17)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ComFeature GetSubFeature([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pFeat, [System.Runtime.InteropServices.In] int Index);
        
        /// <summary><para>Function SnapPoint</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <returns>COMPOINT: The snap point on the feature</returns>
        [System.Runtime.InteropServices.DispId(18)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritGeometryBase.IComPoint SnapPoint([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] EspritGeometryBase.geoSnapType Extremity);
        
        /// <summary><para>Function SnapTangent</para><para>Virtual Method of ComFeature</para></summary>
        /// <param name="pComFea">[in] Pointer to a ComFeature object</param>
        /// <returns>COMVECTOR: The tangent vector at the snap point</returns>
        [System.Runtime.InteropServices.DispId(19)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritGeometryBase.IComVector SnapTangent([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComFeature pComFea, [System.Runtime.InteropServices.In] EspritGeometryBase.geoSnapType Extremity);
    }
    
    /// <summary>Interface IComBaseFeature</summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("D33E6505-ABC0-4CFF-8D74-7DE3E8464D03")]
    public interface IComBaseFeature {
        /// <summary><para>Function Clone</para><para>Creates an exact copy of the feature and returns it</para></summary>
        /// <returns>COMFEATURE: Pointer to a new ComFeature object</returns>
        [System.Runtime.InteropServices.DispId(7)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        object Clone();
        
        /// <summary><para>Function SetBeforeModify</para><para>Saves the properties of the entity</para></summary>
        [System.Runtime.InteropServices.DispId(1610743819)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetBeforeModify();
        
        /// <summary><para>Function SetModified</para><para>Saves the properties of the entity, including visual properties such as size and color</para></summary>
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.InteropServices.DispId(1610743820)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetModified();
        
        /// <summary><para>Function PutPropertyValue</para><para>Sets the value of the specified reserved data</para></summary>
        /// <param name="eType">[in] TYPE: The type of reserved data</param>
        /// <param name="v">[in] VALUE: The value to set</param>
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.InteropServices.DispId(1610743821)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PutPropertyValue([System.Runtime.InteropServices.In] EspritProperties.espReservedCustomPropertyType eType, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object v);
        
        /// <summary><para>Function GetPropertyValue</para><para>Gets the value of the specified reserved data</para></summary>
        /// <param name="eType">[in] TYPE: Type of the data</param>
        /// <returns>VARIANT: Current value of type eType</returns>
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.InteropServices.DispId(1610743822)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object GetPropertyValue([System.Runtime.InteropServices.In] EspritProperties.espReservedCustomPropertyType eType);
    }
    
    /// <summary>Interface IComBridge</summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("94F6E34B-DD10-4EA2-8C92-4BE4720AF98B")]
    public interface IComBridge {
        /// <summary><para>Function SetBeforeModify</para><para>Saves the properties of the entity</para></summary>
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.InteropServices.DispId(1610743812)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetBeforeModify();
        
        /// <summary><para>Function SetModified</para><para>Saves the properties of the entity, including visual properties such as size and color</para></summary>
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.InteropServices.DispId(1610743813)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetModified();
    }
    
    /// <summary>Interface IComBridges</summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("B1238699-ED9D-4DE2-987A-247DA735EC7F")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public partial interface IComBridges : System.Collections.IEnumerable {
        /// <summary><para>Function _NewEnum</para><para>Returns an enumerator over the items in the collection</para></summary>
        /// <returns>OBJECT</returns>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
        
        /// <summary><para>Function Add</para><para>Adds an item to the collection</para></summary>
        /// <param name="Item">[in] ITEM: Item to add</param>
        [System.Runtime.InteropServices.DispId(2)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Add([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComBridge Item);
        
        /// <summary><para>Function Remove</para><para>Removes the item at the specified index position from the collection</para></summary>
        /// <param name="Index">[in] INDEX: Item to remove</param>
        [System.Runtime.InteropServices.DispId(3)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Remove([System.Runtime.InteropServices.In] int Index);
        
        /// <summary><para>Function RemoveAll</para><para>Removes all entities in the collection</para></summary>
        [System.Runtime.InteropServices.DispId(4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RemoveAll();
        
        /// <summary><para>Function Insert</para><para>Inserts an item into the collection</para></summary>
        /// <param name="InsertBeforeIndex">[in] INSERTBEFOREINDEX: Index of the item to insert before</param>
        /// <param name="pIBridge">[in] IBRIDGE: Pointer to a ComBridge object</param>
        [System.Runtime.InteropServices.DispId(5)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Insert([System.Runtime.InteropServices.In] int InsertBeforeIndex, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComBridge pIBridge);
    }
}
