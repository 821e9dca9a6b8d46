' Shared helpers for the add-in: one proposes an unused name for a new ruled feature in the active
' document, and the others show message boxes titled with the add-in's application name.
Imports Esprit
Imports BRIVORIO.RuledFeatureEditor.Commands

Public Class Utilities
    Friend Shared Function GetFeatureName() As String
        ' Numbering starts at count + 1; with 3 existing features the first candidate is "4 "
        ' followed by the resource text.
        Dim Index As Integer = CType(CType(AddInApp.espApplication.Document, IDualDocument).RuledFeatures, IRuledFeatures).Count + 1
        Dim ProposedName As String = Index.ToString & " " & My.Resources.NewFeatureName
        Dim htNames As New Hashtable

        For Each ruledFeat As RuledFeature In CType(AddInApp.espApplication.Document, IDualDocument).RuledFeatures
            ' The check stops Add from throwing when two features share a name.
            If Not htNames.ContainsKey(CType(ruledFeat, IRuledFeature).Name) Then
                htNames.Add(CType(ruledFeat, IRuledFeature).Name, CType(ruledFeat, IRuledFeature).Name)
            End If
        Next

        Dim OldFeatNumber As String = ""
        ' The loop stops at the first candidate not already used; if "4 ..." exists, Index moves
        ' on and "5 ..." is tried next.
        While OldFeatNumber = ""
            If Not htNames.ContainsValue(ProposedName) Then
                OldFeatNumber = ProposedName
            End If

            Index += 1
            ProposedName = Index.ToString & " " & My.Resources.NewFeatureName
        End While

        Return OldFeatNumber
    End Function

    Friend Shared Function ShowYesNoQuestion(ByVal Msg As String) As DialogResult
        ' Returns the button the user pressed, either Yes or No.
        Return MessageBox.Show(Msg, AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Friend Shared Sub ShowError(ByVal Msg As String)
        MessageBox.Show(Msg, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Friend Shared Sub ShowInformation(ByVal Msg As String)
        MessageBox.Show(Msg, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
