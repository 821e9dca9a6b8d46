Imports BRIVORIO.KBMDAL
''' <summary>
''' Lets the user check the tool groups that the selected tools are added to. The group being
''' shown is left out of the list, since its tools already belong to it. The caller reads
''' SelectedGroups after the dialog closes with OK.
''' </summary>
Friend Class frmCuttingToolsGroupMembership

    Dim m_ToolGroups As Collections.CuttingTools.CuttingToolGroups

    Public Sub New(ByVal CurrentGroupId As Guid)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_ToolGroups = New Collections.CuttingTools.CuttingToolGroups
        m_ToolGroups.Fill()
        For Each Group As Collections.CuttingTools.CuttingToolGroup In m_ToolGroups
            If Not Group.Id.Equals(CurrentGroupId) Then CheckedListBoxGroups.Items.Add(Group)
        Next
        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' The ids of the checked groups, in list order.
    ''' </summary>
    Public ReadOnly Property SelectedGroups() As List(Of Guid)
        Get
            Dim Ids As New List(Of Guid)
            For Each Group As Collections.CuttingTools.CuttingToolGroup In CheckedListBoxGroups.CheckedItems
                Ids.Add(Group.Id)
            Next
            Return Ids
        End Get
    End Property

End Class
