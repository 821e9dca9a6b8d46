Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Diagnostics.Debug
Imports System.Runtime

''' <summary> Command Management Class </summary>
Public Class Commands
    Implements iCommands

    '''<summary>
    ''' Stores references to objects shared by all instances
    ''' </summary>
    Friend Shared AddInApp As AddInApplication

#Region "PUBLIC AddIn Command Routines"

    ''' <summary> Command: Create MidSurface </summary>
    ''' <param name="App">The ESPRIT application object</param>
    Public Sub CreateKnittedSurfaceMidSurface(ByRef App As Object) Implements iCommands.CreateKnittedSurfaceMidSurface

        CreateKnittedSurface(App, KnittedSurfaceEditor.CreationType.KS_MidSurface)

    End Sub

    ''' <summary> Command: Create 3 Borders </summary>
    ''' <param name="App">The ESPRIT application object</param>
    Public Sub CreateKnittedSurface3Borders(ByRef App As Object) Implements iCommands.CreateKnittedSurface3Borders

        CreateKnittedSurface(App, KnittedSurfaceEditor.CreationType.KS_3Borders)

    End Sub

    ''' <summary> Command: Create 4 Borders </summary>
    ''' <param name="App">The ESPRIT application object</param>
    Public Sub CreateKnittedSurface4Borders(ByRef App As Object) Implements iCommands.CreateKnittedSurface4Borders

        CreateKnittedSurface(App, KnittedSurfaceEditor.CreationType.KS_4Borders)

    End Sub

    ''' <summary> Command: Create Closed Surface </summary>
    ''' <param name="App">The ESPRIT application object</param>
    Public Sub CreateKnittedSurfaceClosedSurface(ByRef App As Object) Implements iCommands.CreateKnittedSurfaceClosedSurface

        CreateKnittedSurface(App, KnittedSurfaceEditor.CreationType.KS_ClosedSurface)

    End Sub

    ''' <summary> Command: Create Radial Surface </summary>
    ''' <param name="App">The ESPRIT application object</param>
    Public Sub CreateKnittedSurfaceRadialSurface(ByRef App As Object) Implements iCommands.CreateKnittedSurfaceRadialSurface

        CreateKnittedSurface(App, KnittedSurfaceEditor.CreationType.KS_RadialSurface)

    End Sub

#End Region

#Region "PRIVATE AddIn Command Routines"

    ''' <summary> Command: Create a Knitted Surface </summary>
    ''' <param name="App">The ESPRIT application object</param>
    ''' <param name="KSCreationtype">The type for creating the knitted surface</param>
    Private Sub CreateKnittedSurface(ByRef App As Object, ByVal KSCreationtype As KnittedSurfaceEditor.CreationType)

        ' A Nothing application returns silently. The InAddEdit check stops a second edit tab
        ' while one is open. Without it, a new AddInApp would replace the shared one.
        If App Is Nothing Then Exit Sub
        'Don't let user create two instances at once (they don't play well together!)
        If InAddEdit(App) = True Then Exit Sub

        Dim ESPApp As Esprit.Application = Nothing
        ' CType throws InvalidCastException when App is not an Esprit.Application.
        ESPApp = CType(App, Esprit.Application)

        'Our main routine
        AddInApp = New AddInApplication(ESPApp)

        ' AddInApp is shared across all Commands instances, and EspritHelp reaches it through
        ' Commands.AddInApp. Each command therefore replaces it for every caller.
        AddInApp.CurrentCommands = Me
        AddInApp.RestorePreviousTab = True

        ' The tab is built last, so AddInApp, CurrentCommands and RestorePreviousTab are
        ' already set while its constructor runs.
        AddInApp.EditTab = New frmEditTab(KSCreationtype)

    End Sub

    ''' <summary> Command: Determines whether the edit tab of this AddIn is already open </summary>
    ''' <param name="App">The ESPRIT application object</param>
    Public Function InAddEdit(ByRef App As Object) As Boolean Implements iCommands.InAddEdit

        If App Is Nothing Then Return False

        Dim ESPApp As Esprit.Application = Nothing
        ESPApp = CType(App, Esprit.Application)

        Dim ESPProjectManager As Esprit.ProjectManager = Nothing
        Dim ESPTab As Esprit.PMTab = Nothing

        ESPProjectManager = ESPApp.ProjectManager
        ' PMTabs is 1-based. The tab is recognized only by its caption, compared with the
        ' Tab_Caption resource ignoring case. Any other tab with that caption also counts as
        ' open.
        For i = 1 To ESPProjectManager.PMTabs.Count
            ESPTab = ESPProjectManager.PMTabs.Item(i)
            If LCase(ESPTab.Caption).Equals(LCase(My.Resources.Tab_Caption)) = True Then
                Return True
            End If
        Next

        Return False

    End Function

#End Region

    '''<summary>
    ''' Unload local variables
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements iCommands.Dispose
        ' Does nothing until a command has created AddInApp.
        If Not AddInApp Is Nothing Then
            AddInApp.Dispose()
        End If
    End Sub

End Class
