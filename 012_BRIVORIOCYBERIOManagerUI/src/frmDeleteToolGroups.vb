''' <summary>
''' Asks before a tool group is deleted, and whether the tools in the group go with it. The
''' callers read CheckBoxDeleteTools after the dialog closes with OK.
''' </summary>
Friend Class frmDeleteToolGroups

    Public Sub New(ByVal GroupName As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The layout's text holds {0} for the group name.
        LabelMessage.Text = String.Format(LabelMessage.Text, GroupName)
        Me.TopMost = True
    End Sub

End Class
