''' <summary>
''' Holds the editor's preferences as public fields: panel heights, expanded states, inch and metric
''' tolerances, grid divisions and surface positions. The constructor calls Reset before Reload, so
''' any field the load leaves untouched keeps its default, such as ToleranceInch at 5/1000 = 0.005.
''' Reload and Save hand the whole object to IxriRia.RegistrySettings under the same current-user
''' key path, so both paths must change together.
''' </summary>
Public Class Settings
    Public FacesHeight As Integer
    Public VerticesHeight As Integer
    Public FacesExpanded As Boolean
    Public VerticesExpanded As Boolean
    Public ToleranceInch As Double
    Public ToleranceMetric As Double
    Public GridDivisions As Integer
    Public SurfacePositions As Double

    Public Sub New()
        Reset()
        Reload()
    End Sub

    Public Sub Reset()
        FacesHeight = 150
        VerticesHeight = 150
        FacesExpanded = True
        VerticesExpanded = True
        ToleranceInch = 5 / 1000
        ToleranceMetric = 0.1
        GridDivisions = 16
        SurfacePositions = 50.0
    End Sub

    Public Sub Reload()
        Dim registrySetting = New IxriRia.RegistrySettings()

        registrySetting.Load(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\KnittedSurfaceEditor", Me)
    End Sub

    Public Sub Save()
        Dim registrySetting = New IxriRia.RegistrySettings()

        registrySetting.Save(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\KnittedSurfaceEditor", Me)
    End Sub

End Class
