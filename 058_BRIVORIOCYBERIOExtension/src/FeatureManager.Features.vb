''' <summary>
''' The typing of one feature, and the feature-type properties followed for their changes.
''' </summary>
Partial Class FeatureManager

    ''' <summary>
    ''' Gives the feature its knowledge-base feature-type list (the first type whose recognition
    ''' rule is true is the default) and its key properties: a new or rebuilt feature gets its keys
    ''' afresh, an existing one has its keys checked against the knowledge base. Another feature type
    ''' chosen later gets its keys when it is chosen.
    ''' </summary>
    Friend Sub ProcessFeature(ByRef Feature As Esprit.GraphicObject, ByVal Rebuild As Boolean, ByVal NewFeature As Boolean)
        Dim FeaTypeProp As EspritProperties.CustomProperty = GetFeatureTypeProperty(Feature)
        SetFeatureTypeList(Feature, FeaTypeProp, Rebuild)
        If NewFeature OrElse Rebuild Then
            KeyManager.InitializeFeatureType(FeaTypeProp)
        Else
            KeyManager.ValidateKeys(FeaTypeProp)
        End If
        If Not m_FTEventSink.Contains(FeaTypeProp) Then
            m_FTEventSink.Add(FeaTypeProp)
            AddHandler FeaTypeProp.OnValueChanged, AddressOf FeatureType_OnValueChanged
        End If
    End Sub

    ''' <summary>
    ''' Stops following the feature-type properties of the document.
    ''' </summary>
    Friend Sub DisposeDocumentEventSinks()
        For Each FeaTypeProp As EspritProperties.CustomProperty In m_FTEventSink
            RemoveHandler FeaTypeProp.OnValueChanged, AddressOf FeatureType_OnValueChanged
        Next
        m_FTEventSink.Clear()
    End Sub

End Class
