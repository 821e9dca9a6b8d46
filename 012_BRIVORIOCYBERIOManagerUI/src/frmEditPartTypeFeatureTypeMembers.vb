' Lets the user pick which feature types belong to one part type by editing the member collection
' the caller passes in. The constructor loads every feature type and keeps the caller's
' collection. Init then binds the grid to the full list, ticks rows whose Id is in that
' collection, sorts by the tick and adds tooltips that list each feature type's part types. When
' the dialog closes with OK, each row's tick is compared with the collection. Only rows that
' differ are added or removed, and the collection is saved after each change, so the caller sees
' the new membership in the same object.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Imports Infragistics.Win.UltraWinGrid

Friend Class frmEditPartTypeFeatureTypeMembers
    Inherits frmEditRelationshipBase

    Private WithEvents eGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Private m_PartType As Collections.PartsFeaturesProcesses.PartType
    Private m_AllFeatureTypes As Collections.PartsFeaturesProcesses.FeatureTypes
    ''' <summary>
    ''' The caller's collection object itself; both the initial ticks and the changes made on close
    ''' go through it.
    ''' </summary>
    Private m_CurrentFeatureTypes As Collections.PartsFeaturesProcesses.FeatureTypes

    ''' <summary>
    ''' Ticks reflect whatever CurrentFeatureTypes holds on entry, because nothing here fills it.
    ''' </summary>
    Friend Sub New(ByRef CurrentFeatureTypes As Collections.PartsFeaturesProcesses.FeatureTypes, ByVal CurrentPartType As Collections.PartsFeaturesProcesses.PartType)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_PartType = CurrentPartType
        m_AllFeatureTypes = New Collections.PartsFeaturesProcesses.FeatureTypes
        m_AllFeatureTypes.Fill()
        ' Assigned before Init because SetSelectedState reads it through the CurrentFeatureTypes
        ' property; if it were Nothing, the For Each there would throw.
        m_CurrentFeatureTypes = CurrentFeatureTypes

        Init()

        ' Titles append the part type name in parentheses after a resource caption.
        Me.Text = My.Resources.String103 & " (" & CurrentPartType.Name & ")"

        GroupBox1.Text = My.Resources.String104 & " (" & CurrentPartType.Name & ")"

        Me.HelpTopicId = "10536"

    End Sub

    Private Sub Init()
        CustomUltraGrid1.AllowColumnChooser = False
        CustomUltraGrid1.AllowGroupBy = False

        ' Binding comes first so that band 0 and its columns exist before the column settings
        ' below.
        Grid.DataSource = m_AllFeatureTypes
        GridUtilities.SetespFeatureTypeValueList(Grid, 0, "espFeatureType")
        GridUtilities.SetUnitValueList(Grid, 0, "Unit")
        Grid.DisplayLayout.GroupByBox.Hidden = True
        Grid.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.Yes
        With Grid.DisplayLayout.Bands(0)
            .Columns("Id").Hidden = True
            .Columns("State").Hidden = True
            .Columns("Tag").Hidden = True
            .Columns("Name").Header.Caption = My.Resources.String80
            .Columns("Description").Header.Caption = My.Resources.String92
            .Columns("Unit").Header.Caption = My.Resources.String22
            .Columns("espFeatureType").Header.Caption = My.Resources.String101
            .Columns("RecognitionRule").Hidden = True
            .Columns("Name").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Columns("Information").Header.VisiblePosition = 0
            .Columns("Member").Header.VisiblePosition = 1
            .Columns("Name").Header.VisiblePosition = 2
            .Columns("espFeatureType").Header.VisiblePosition = 3
            .Columns("Unit").Header.VisiblePosition = 4
            .Columns("Description").Header.VisiblePosition = 5
        End With
        Grid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        SetSelectedState()
        ' Descending order on Member puts ticked rows above the rest; it follows SetSelectedState
        ' so the ticks are already in place.
        Grid.DisplayLayout.Bands(0).SortedColumns.Add(Grid.DisplayLayout.Bands(0).Columns("Member"), True) 'sort by member
        CreateToolTips()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Changing it after construction leaves the titles and grid as they were; the closing handler
    ''' does not read it, since it edits the collection directly.
    ''' </summary>
    Public Property CurrentPartType() As Collections.PartsFeaturesProcesses.PartType
        Get
            Return m_PartType
        End Get
        Set(ByVal Value As Collections.PartsFeaturesProcesses.PartType)
            m_PartType = Value
        End Set
    End Property

    Public ReadOnly Property AllFeatureTypes() As Collections.PartsFeaturesProcesses.FeatureTypes
        Get
            Return m_AllFeatureTypes
        End Get
    End Property

    Public ReadOnly Property CurrentFeatureTypes() As Collections.PartsFeaturesProcesses.FeatureTypes
        Get
            Return m_CurrentFeatureTypes
        End Get
    End Property

#End Region

    ''' <summary>
    ''' True when the member collection already contains a feature type with this Id.
    ''' </summary>
    Private Function FeatureTypeExists(ByVal oFeatureType As Collections.PartsFeaturesProcesses.FeatureType) As Boolean
        Dim oFound As Collections.PartsFeaturesProcesses.FeatureType
        oFound = CurrentFeatureTypes.Find(oFeatureType.Id)
        Return Not oFound Is Nothing
    End Function

    ''' <summary>
    ''' Ticks the Member cell of each row whose Id matches an entry in the caller's collection,
    ''' stopping at the first match; other rows keep their current Member value.
    ''' </summary>
    Private Sub SetSelectedState()
        For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Grid.Rows
            Dim oFeatureTypeID As Guid = CType(oRow.Cells("Id").Value, Guid)
            For Each oFeatureType As Collections.PartsFeaturesProcesses.FeatureType In CurrentFeatureTypes
                If oFeatureType.Id.Equals(oFeatureTypeID) Then
                    oRow.Cells("Member").Value = True
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Only an OK result writes anything. A ticked row missing from the collection gets a new
    ''' FeatureType copied from the row's Id, Unit, espFeatureType, Name, RecognitionRule and
    ''' Description. An unticked row found in it is removed with RemoveFromPartType. E.g. ticking A
    ''' and unticking B adds A, removes B and calls SaveChanges twice.
    ''' </summary>
    Private Sub frmEditPartTypeFeatureTypeMembers_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Grid.Rows.GetAllNonGroupByRows()
                Dim IsMember As Boolean = CBool(oRow.Cells("Member").Value)
                Dim oFeatureType As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType = DirectCast(oRow.ListObject, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType)
                Dim oFoundFeatureType As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType = Nothing
                oFoundFeatureType = CurrentFeatureTypes.Find(oFeatureType.Id)
                If IsMember Then
                    If oFoundFeatureType Is Nothing Then
                        CurrentFeatureTypes.Add(New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType(oFeatureType.Id, oFeatureType.Unit, _
                        oFeatureType.espFeatureType, oFeatureType.Name, oFeatureType.RecognitionRule, oFeatureType.Description))
                        ' Saved after each single change, so a close with three changed rows saves
                        ' three times.
                        CurrentFeatureTypes.SaveChanges()
                    End If
                Else
                    If Not oFoundFeatureType Is Nothing Then
                        CurrentFeatureTypes.RemoveFromPartType(oFoundFeatureType)
                        CurrentFeatureTypes.SaveChanges()
                    End If
                End If
            Next
        End If
    End Sub

#Region "Tooltips"
    ''' <summary>
    ''' Each row loads its own part type list, one FillByFeatureType call per feature type.
    ''' </summary>
    Private Sub CreateToolTips()
        For Each oGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Grid.Rows
            oGridRow.Cells("Information").ToolTipText = GetPartTypeInfoString(oGridRow)
        Next
    End Sub

    ''' <summary>
    ''' Tooltip text: a resource label and the feature type name, a blank line, then the name of
    ''' each part type using this feature type, one per line; empty for a Nothing row.
    ''' </summary>
    Private Function GetPartTypeInfoString(ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow) As String
        If Row Is Nothing Then Return ""

        Dim oFeatureType As Collections.PartsFeaturesProcesses.FeatureType = CType(Row.ListObject, Collections.PartsFeaturesProcesses.FeatureType)
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(My.Resources.String105 & " " & oFeatureType.Name)
        sb.AppendLine()

        Dim oPartTypes As New Collections.PartsFeaturesProcesses.PartTypes
        oPartTypes.FillByFeatureType(oFeatureType.Id)
        For Each oPartType As Collections.PartsFeaturesProcesses.PartType In oPartTypes
            sb.AppendLine(oPartType.Name)
        Next

        Return sb.ToString
    End Function
#End Region

End Class
