Imports System.Windows.Forms
Imports Esprit
Imports System.Runtime.InteropServices
Imports System.Collections.Generic

Public Class Utilities


    ''' <summary>
    ''' Numbering starts at the feature count plus one and counts up until a name is free. With 3
    ''' features, "4 " plus NewFeatureName is tried first, then "5 ", and so on.
    ''' </summary>
    Friend Shared Function GetFeatureName() As String

        'Create a unique feature name and returns an editable operation name
        Dim i As Integer = Commands.AddInApp.espApplication.Document.FreeFormFeatures.Count + 1
        Dim strDefaultFeaName As String = i.ToString & " " & My.Resources.NewFeatureName

        'Search for feature name starting from
        'current number in the list of interpolation feature
        'and check if it exist, if does not exist break.

        Dim Hash As New Hashtable

        Dim espFea As Esprit.FreeFormFeature
        For Each espFea In Commands.AddInApp.espApplication.Document.FreeFormFeatures
            ' Features may share a name, and Add would throw on a duplicate key.
            If Not Hash.Contains(espFea.Name) Then
                Hash.Add(espFea.Name, espFea.Name)
            End If
        Next

        Dim szUniqueFeaName As String = ""
        ' The loop always ends because only finitely many names exist; comparison is
        ' case-sensitive.
        While szUniqueFeaName = ""
            If Not Hash.ContainsValue(strDefaultFeaName) Then
                szUniqueFeaName = strDefaultFeaName
            End If
            i = i + 1 'Next
            strDefaultFeaName = i.ToString & " " & My.Resources.NewFeatureName
        End While
        Return szUniqueFeaName
    End Function

    Friend Shared Function ShowYesNoQuestion(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, Commands.AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Friend Shared Sub ShowError(ByVal Msg As String)
        MessageBox.Show(Msg, Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Friend Shared Sub ShowInformation(ByVal Msg As String)
        MessageBox.Show(Msg, Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
