Imports EspritProperties
Imports EspritConstants

''' <summary>
''' The key properties of a feature type, added from the knowledge base.
''' </summary>
Partial Public Class KeyManager

    ''' <summary>
    ''' Adds, next to the feature-type property, one CYBERIO_Key{id} property for each key of the
    ''' feature type it holds, with the key's values whose rules the feature meets. A value that is
    ''' no feature-type id adds none.
    ''' </summary>
    Friend Sub AddKeyProperties(ByRef FeaTypeProp As CustomProperty)
        Dim FeatureTypeId As Guid
        Try
            FeatureTypeId = New Guid(CStr(FeaTypeProp.Value))
        Catch ex As Exception
            Exit Sub
        End Try
        Dim oProperties As CustomProperties = FeaTypeProp.Parent
        Dim oKeys As New KBMDAL.Collections.PartsFeaturesProcesses.Keys
        oKeys.FillByFeatureType(FeatureTypeId)
        For Each oKey As KBMDAL.Collections.PartsFeaturesProcesses.Key In oKeys
            Dim KeyProp As CustomProperty = oProperties.Add(CYBERIO_Key & "{" & oKey.Id.ToString & "}", oKey.Name, espPropertyType.espPropertyTypeString, "")
            AddKeyValues(KeyProp)
            If Not KeyHandlerExists(KeyProp) Then m_FTEventSink.Add(KeyProp)
        Next
    End Sub

    ''' <summary>
    ''' Stops following the key properties of the document.
    ''' </summary>
    Private Sub DisposeDocuementEventSinks()
        m_FTEventSink.Clear()
    End Sub

End Class
