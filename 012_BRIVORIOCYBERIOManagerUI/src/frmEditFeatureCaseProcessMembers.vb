' Lets the user choose which of a unit's processes belong to a feature case and writes that choice
' into the caller's process collection. The constructor keeps the caller's collection and loads
' every process for the unit. Init binds the grid to that full list, ticks the Member cell of rows
' already in the caller's collection, and sorts the ticked rows to the top. The closing handler
' runs only when the form closes with OK. It compares each row's Member cell with the caller's
' collection, adds or removes processes, and saves the collection once.
Imports Infragistics.Win.UltraWinGrid
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports BRIVORIO.KBMDAL.Database.DataBaseConstants

Friend Class frmEditFeatureCaseProcessMembers
    Inherits BRIVORIO.CYBERIOManagerUI.frmEditRelationshipBase

    ''' <summary>
    ''' Every process loaded for the unit; the grid is bound to this list, so each row's ListObject
    ''' is one of these instances.
    ''' </summary>
    Private m_AllProcesses As PartsFeaturesProcesses.Processes
    ''' <summary>
    ''' The caller's collection, held by reference; the closing handler edits and saves it, so the
    ''' caller sees the new membership directly.
    ''' </summary>
    Private m_Processes As PartsFeaturesProcesses.Processes

#Region " NewMethods "

    Friend Sub New(ByRef CurrentProcesses As Processes, ByVal Unit As espUnit)
        MyBase.New()

        'Dieser Aufruf ist erforderlich für den Windows Form-Designer.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        m_Processes = CurrentProcesses
        m_AllProcesses = New Processes
        m_AllProcesses.FillByUnit(Unit)
        HelpTopicId = "10539"

        ' Init reads both collections, so it must run after they are set and filled.
        Me.Init()
    End Sub

    Private Sub Init()
        GroupBox1.Text = My.Resources.String493
        Me.Text = My.Resources.String493
        Me.CustomUltraGrid1.AllowColumnChooser = False
        Me.CustomUltraGrid1.AllowGroupBy = False
        Me.Grid.DataSource = m_AllProcesses
        Me.Grid.DisplayLayout.GroupByBox.Hidden = True
        Me.Grid.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        GridUtilities.SetUnitValueList(Me.Grid, 0, "Unit")
        With Me.Grid.DisplayLayout.Bands(0)
            .Columns("Id").Hidden = True
            .Columns("State").Hidden = True
            .Columns("Tag").Hidden = True
            .Columns("RecognitionRule").Hidden = True
            .Columns("Name").Header.Caption = My.Resources.String80
            .Columns("Description").Header.Caption = My.Resources.String92
            .Columns("Unit").Header.Caption = My.Resources.String22

            .Columns("Name").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False

            .Columns("Information").Header.VisiblePosition = 0
            .Columns("Member").Header.VisiblePosition = 1
            .Columns("Name").Header.VisiblePosition = 2
            .Columns("Unit").Header.VisiblePosition = 3
            .Columns("Description").Header.VisiblePosition = 4

            .Columns("Information").Hidden = True
        End With
        Me.Grid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        ' Runs after DataSource is set so that Grid.Rows exists; the descending sort on Member
        ' that follows then puts ticked rows first.
        SetSelectedState()
        Me.Grid.DisplayLayout.Bands(0).SortedColumns.Add(Me.Grid.DisplayLayout.Bands(0).Columns("Member"), True)
    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property AllProcesses() As PartsFeaturesProcesses.Processes
        Get
            Return m_AllProcesses
        End Get
    End Property

    Public ReadOnly Property Processes() As PartsFeaturesProcesses.Processes
        Get
            Return Me.m_Processes
        End Get
    End Property

#End Region

#Region " PrivateMethods "

    Private Function ProcExists(ByVal oProcess As PartsFeaturesProcesses.Process) As Boolean
        ' Matches by Id rather than by reference, because the grid's objects come from
        ' m_AllProcesses, which is filled separately from the caller's collection.
        Return Not Me.Processes.Find(oProcess.Id) Is Nothing
    End Function

    Private Sub SetSelectedState()
        Dim g As Guid
        ' Compares every row with every current member; GoTo NextRow leaves the inner loop at the
        ' first match.
        For Each oRow As UltraGridRow In Me.Grid.Rows
            g = CType(oRow.Cells("Id").Value, Guid)
            For Each oProc As PartsFeaturesProcesses.Process In Me.Processes
                If oProc.Id.Equals(g) Then
                    oRow.Cells("Member").Value = True
                    GoTo NextRow
                End If
            Next
NextRow:
        Next
    End Sub

#End Region

    Private Sub frmEditFeatureCaseProcessMembers_FormClosing1(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any other close, such as Cancel, leaves the caller's collection and the database
        ' unchanged.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            Dim bMember As Boolean
            Dim oProc As PartsFeaturesProcesses.Process
            For Each oRow As UltraGridRow In Me.Grid.Rows.GetAllNonGroupByRows()
                bMember = CBool(oRow.Cells("Member").Value)
                oProc = CType(oRow.ListObject, PartsFeaturesProcesses.Process)
                If bMember Then
                    'Process should be a member of this feature type
                    If Not Me.ProcExists(oProc) Then
                        ' The object added here is the grid's instance; marking it Added lets
                        ' SaveChanges insert the link, and each new member gets
                        ' FeatureCaseExactMatch set True.
                        Me.Processes.Add(oProc)
                        oProc.BeginEdit()
                        oProc.State = DataObjectBase.ObjectState.Added
                        oProc.FeatureCaseExactMatch = True
                        oProc.EndEdit()
                    End If
                Else
                    ' Process should not be a member of this feature type
                    If Me.ProcExists(oProc) Then
                        ' Removes the instance found in the caller's collection, not the grid's
                        ' object, which may be a separate instance with the same Id.
                        Me.Processes.RemoveFromFeatureCase(Me.Processes.Find(oProc.Id))
                    End If
                End If
            Next
            ' One save persists every add and remove made in the loop.
            Me.Processes.SaveChanges()
        End If
    End Sub
End Class
