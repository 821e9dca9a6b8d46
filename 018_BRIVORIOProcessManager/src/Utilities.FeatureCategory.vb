Partial Friend Class Utilities

    ''' <summary>
    ''' The machining category of a feature. The host's ruled features carry no category the
    ''' add-in can read, so they are of unknown category (and show the milling icon).
    ''' </summary>
    Public Shared Function GetFeatureCategory(ByVal GO As Esprit.GraphicObject) As EspritFeatures.geoFeatureCategory
        Return EspritFeatures.geoFeatureCategory.geoUnknownCategory
    End Function

End Class
