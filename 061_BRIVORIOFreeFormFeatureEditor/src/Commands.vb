' Entry points the host calls to create or edit a free-form feature, each opening at most one
' editing tab and reporting the outcome through OnPageExit. Every entry point first rejects a
' Nothing application and then calls InAddEdit, which returns True when a project manager tab with
' the add-in's caption is already open, so a second request does nothing. Otherwise a new
' AddInApplication goes into the shared AddInApp field with a RestorePreviousTab value, and a
' frmEditTab is created, with a feature for editing or empty for creation. The After methods wrap
' the result in a PageExitEventArgs and raise OnPageExit.
Option Strict Off
Option Explicit On
Public Class Commands
    Implements iCommands
    Public Event OnPageExit As iCommands.OnPageExitEventHandler Implements iCommands.OnPageExit
    ''' <summary>
    ''' Shared, so it holds only the most recent session across all Commands instances; each entry
    ''' point replaces it with a new AddInApplication.
    ''' </summary>
    Friend Shared AddInApp As AddInApplication

    Public Sub New()

    End Sub

    Public Sub EditFeature(ByRef App As Object) Implements iCommands.EditFeature
        If App Is Nothing Then Exit Sub
        If InAddEdit(App) = True Then Exit Sub
        Dim espApp As Esprit.Application = CType(App, Esprit.Application)
        AddInApp = New AddInApplication(espApp)
        AddInApp.RestorePreviousTab = True
        Dim fea As Esprit.FreeFormFeature = GetGroupedFeature(App)

        ' When the document has no grouped free-form feature, AddInApp is still replaced but no
        ' tab is opened and its CurrentCommands stays Nothing.
        If fea IsNot Nothing Then
            AddInApp.CurrentCommands = Me
            AddInApp.EditTab = New frmEditTab(fea)
        End If
    End Sub
    Private Function GetGroupedFeature(ByRef App As Object) As Esprit.FreeFormFeature
        Dim espApp As Esprit.Application = CType(App, Esprit.Application)
        Dim fea As Esprit.FreeFormFeature
        ' The host collection is indexed from 1 to Count; the first feature whose Grouped flag is
        ' True is returned, and an empty collection gives Nothing.
        For i As Integer = 1 To espApp.Document.FreeFormFeatures.Count
            fea = espApp.Document.FreeFormFeatures.Item(i)
            If fea.Grouped = True Then
                Return fea
            End If
        Next
        Return Nothing
    End Function

    Public Sub CreateFeature(ByRef App As Object) Implements iCommands.CreateFeature
        If App Is Nothing Then Exit Sub
        If InAddEdit(App) = True Then Exit Sub
        Dim espApp As Esprit.Application = CType(App, Esprit.Application)
        AddInApp = New AddInApplication(espApp)
        AddInApp.CurrentCommands = Me
        AddInApp.RestorePreviousTab = True
        AddInApp.EditTab = New frmEditTab()
    End Sub

    Public Sub CreateFeatureBeforeTech(ByRef App As Object) Implements iCommands.CreateFeatureBeforeTech
        If App Is Nothing Then Exit Sub
        If InAddEdit(App) = True Then Exit Sub
        Dim espApp As Esprit.Application = CType(App, Esprit.Application)
        AddInApp = New AddInApplication(espApp)
        AddInApp.CurrentCommands = Me
        ' This False value is the only difference from CreateFeature.
        AddInApp.RestorePreviousTab = False
        AddInApp.EditTab = New frmEditTab()
    End Sub

    ''' <summary>
    ''' we want to make sure that not for one feature to create or edit several tabs at the same time
    ''' </summary>
    ''' <param name="App">Esprit Application</param>
    ''' <returns>true if already a feature is edited</returns>
    Public Function InAddEdit(ByRef App As Object) As Boolean Implements iCommands.InAddEdit
        If App Is Nothing Then Return False
        Dim espApp As Esprit.Application = CType(App, Esprit.Application)
        Dim pm As Esprit.ProjectManager = espApp.ProjectManager

        For i As Integer = 1 To pm.PMTabs.Count
            Dim tab As Esprit.PMTab = pm.PMTabs(i)
            ' Both captions are lower-cased, so a tab captioned in any letter case counts as
            ' already open.
            If LCase(tab.Caption).Equals(LCase(My.Resources.Resources.Tab_Caption)) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' this is the Dispose sub, this method will be called when the addin is unloaded, we can use this method to free resources
    ''' </summary>
    Public Sub Dispose() Implements iCommands.Dispose
        If AddInApp IsNot Nothing Then
            AddInApp.Dispose()
        End If

    End Sub

    Public Sub AfterFeatureCreationCancelled() Implements iCommands.AfterFeatureCreationCancelled
        ' Cancel carries no feature and IsNewObject False; the two success methods below differ
        ' only in IsNewObject, True after creation and False after an edit.
        Dim e As PageExitEventArgs = New PageExitEventArgs(Nothing, False, PageExitEventArgs.DlgExitCode.Cancel)
        RaiseEvent OnPageExit(Me, e)
    End Sub

    Public Sub AfterNewFeatureCreated(ByVal fea As Esprit.FreeFormFeature) Implements iCommands.AfterNewFeatureCreated
        Dim e As PageExitEventArgs = New PageExitEventArgs(fea, True, PageExitEventArgs.DlgExitCode.OK)
        RaiseEvent OnPageExit(Me, e)
    End Sub

    Public Sub AfterFeatureEdited(ByVal fea As Esprit.FreeFormFeature) Implements iCommands.AfterFeatureEdited
        Dim e As PageExitEventArgs = New PageExitEventArgs(fea, False, PageExitEventArgs.DlgExitCode.OK)
        RaiseEvent OnPageExit(Me, e)
    End Sub
End Class
