' Shows every feature type in a grid and lets the user tick which ones belong to one key, then
' writes the changed links back when the dialog closes with OK. The constructor loads the full
' feature type list and the feature types already linked to the key. Init binds the grid to the
' full list, ticks the Member cell of each row found among the linked ones, sorts by that tick and
' adds a tooltip to each row. On closing, each row's tick is compared with the key list stored for
' that feature type, and only rows that differ are linked or unlinked and saved.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Friend Class frmEditKeyFeatureTypeMembers
    Inherits frmEditRelationshipBase

    ''' <summary>
    ''' Key whose feature type links are edited; the closing handler links or unlinks rows against
    ''' its Id.
    ''' </summary>
    Private m_Key As Collections.PartsFeaturesProcesses.Key
    ''' <summary>
    ''' Every feature type; as the grid's data source it gives the grid one row per feature type.
    ''' </summary>
    Private m_AllFeatureTypes As Collections.PartsFeaturesProcesses.FeatureTypes
    ''' <summary>
    ''' Feature types already linked to the key; read when the initial ticks are set.
    ''' </summary>
    Private m_FeatureTypes As Collections.PartsFeaturesProcesses.FeatureTypes

    Friend Sub New(ByVal CurrentKey As Collections.PartsFeaturesProcesses.Key)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        m_FeatureTypes = Me.CurrentFeatureTypes
        m_FeatureTypes = New Collections.PartsFeaturesProcesses.FeatureTypes
        ' Loads the feature types currently linked to the key's Id; this must happen before Init,
        ' whose SetSelectedState reads this list.
        Me.CurrentFeatureTypes.FillByKey(CurrentKey.Id)

        m_AllFeatureTypes = New Collections.PartsFeaturesProcesses.FeatureTypes
        m_AllFeatureTypes.Fill()

        m_Key = CurrentKey

        ' Window and group box titles append the key name in parentheses after a resource caption,
        ' e.g. a key named Bore gives "<caption> (Bore)".
        Me.Text = My.Resources.String99 & " (" & CurrentKey.Name & ")"

        GroupBox1.Text = My.Resources.String100 & " (" & CurrentKey.Name & ")"

        Me.HelpTopicId = "10537"

        ' Add any initialization after the InitializeComponent() call.
        Init()

    End Sub

    Private Sub Init()
        CustomUltraGrid1.AllowColumnChooser = False
        CustomUltraGrid1.AllowGroupBy = False

        ' Binding comes first so that band 0 and its columns exist before the value lists and
        ' column settings below use them.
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
        ' Ticks are set before sorting so the Member sort sees the final values.
        SetSelectedState()
        ' The True argument requests descending order, so ticked rows are listed above unticked
        ' ones.
        Grid.DisplayLayout.Bands(0).SortedColumns.Add(Grid.DisplayLayout.Bands(0).Columns("Member"), True) 'sort by member
        ' Each row's tooltip triggers its own Keys.FillByFeatureType load, so the cost grows with
        ' the number of feature types.
        CreateToolTips()
    End Sub

    Private Sub CreateToolTips()
        For Each oGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Grid.Rows
            oGridRow.Cells("Information").ToolTipText = GetInfoString(oGridRow)
        Next
    End Sub

    ''' <summary>
    ''' Builds the Information tooltip: a resource label with the feature type name, a blank line,
    ''' then the name of each key linked to that feature type, one per line; a Nothing row gives an
    ''' empty string.
    ''' </summary>
    Private Function GetInfoString(ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow) As String
        If Row Is Nothing Then Return ""

        Dim oFeatureType As Collections.PartsFeaturesProcesses.FeatureType = CType(Row.ListObject, Collections.PartsFeaturesProcesses.FeatureType)
        Dim sb As New System.Text.StringBuilder

        sb.AppendLine(My.Resources.String102 & " " & oFeatureType.Name)
        sb.AppendLine()

        Dim oKeys As New Collections.PartsFeaturesProcesses.Keys
        oKeys.FillByFeatureType(oFeatureType.Id)
        For Each oKey As Collections.PartsFeaturesProcesses.Key In oKeys
            sb.AppendLine(oKey.Name)
        Next

        Return sb.ToString
    End Function


    ''' <summary>
    ''' For each row, scans the linked list for a matching Id and sets Member to True on the first
    ''' match; rows without a match keep their current Member value, so with linked {A} and rows A
    ''' and B only A gets ticked.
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

#Region "Properties"
    ''' <summary>
    ''' Changing this after construction does not refresh the grid or titles, but the closing
    ''' handler reads it, so links would be saved against the new key.
    ''' </summary>
    Public Property CurrentKey() As Collections.PartsFeaturesProcesses.Key
        Get
            Return m_Key
        End Get
        Set(ByVal Value As Collections.PartsFeaturesProcesses.Key)
            m_Key = Value
        End Set
    End Property
    Public ReadOnly Property AllFeatureTypes() As Collections.PartsFeaturesProcesses.FeatureTypes
        Get
            Return m_AllFeatureTypes
        End Get
    End Property

    Public ReadOnly Property CurrentFeatureTypes() As Collections.PartsFeaturesProcesses.FeatureTypes
        Get
            Return m_FeatureTypes
        End Get
    End Property
#End Region

    ''' <summary>
    ''' True when the linked list already holds a feature type with the same Id.
    ''' </summary>
    Private Function FeatureTypeExists(ByVal oFeatureType As Collections.PartsFeaturesProcesses.FeatureType) As Boolean
        Dim oFound As Collections.PartsFeaturesProcesses.FeatureType
        oFound = CurrentFeatureTypes.Find(oFeatureType.Id)
        Return Not oFound Is Nothing
    End Function

    ''' <summary>
    ''' Runs on every close but writes only for an OK result; any other result drops the ticks. For
    ''' each row it reloads the keys linked to that feature type and looks up the current key by Id.
    ''' Ticked but unlinked adds a new Key copied from the current key's Id, Name, Caption and
    ''' Description; unticked but linked removes it; matching states save nothing. E.g. A ticked and
    ''' unlinked gets linked, B unticked and linked gets unlinked, and C ticked and linked is left
    ''' alone.
    ''' </summary>
    Private Sub frmEditFT_FeatureTypes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'no DataOjbects to save here. Only relationshop between feature type and key

        If Me.DialogResult = Windows.Forms.DialogResult.OK Then

            For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Grid.Rows.GetAllNonGroupByRows()
                Dim IsMember As Boolean = CBool(oRow.Cells("Member").Value)
                Dim oFeatureType As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType = DirectCast(oRow.ListObject, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType)
                Dim oKeys As New Collections.PartsFeaturesProcesses.Keys
                oKeys.FillByFeatureType(oFeatureType.Id)
                Dim oFoundKey As Collections.PartsFeaturesProcesses.Key = Nothing
                oFoundKey = oKeys.Find(CurrentKey.Id)
                If IsMember Then
                    If oFoundKey Is Nothing Then
                        oKeys.Add(New Collections.PartsFeaturesProcesses.Key(CurrentKey.Id, CurrentKey.Name, CurrentKey.Caption, CurrentKey.Description))
                        ' Each change is saved at once for its feature type, not in one batch at
                        ' the end.
                        oKeys.SaveChanges()
                    End If
                Else
                    If Not oFoundKey Is Nothing Then
                        oKeys.RemoveFromFeatureType(oFoundKey)
                        oKeys.SaveChanges()
                    End If
                End If
            Next
        End If
    End Sub
End Class
