' Lets the user choose which keys belong to one feature type and writes that choice into the
' caller's key collection. The constructor keeps the caller's collection, loads all keys and puts
' the feature type's name into the titles. Init binds the grid to the full key list, ticks rows
' already in the caller's collection, sorts the ticked rows first and builds a tooltip for each
' row. The tooltip lists every feature type that uses that key. When the form closes with OK, the
' handler adds keys that were ticked but absent, removes keys that were unticked but present, and
' saves the caller's collection once.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses

Friend Class frmEditFeatureTypeKeyMembers
    Inherits BRIVORIO.CYBERIOManagerUI.frmEditRelationshipBase

    Private m_FeatureType As PartsFeaturesProcesses.FeatureType
    ''' <summary>
    ''' Every key from Fill; this is the grid's data source, so each row's ListObject is one of
    ''' these instances.
    ''' </summary>
    Private m_AllKeys As PartsFeaturesProcesses.Keys
    ''' <summary>
    ''' The caller's collection, held by reference, so the edits made on close are visible to the
    ''' caller.
    ''' </summary>
    Private m_Keys As PartsFeaturesProcesses.Keys

#Region " NewMethods "

    Friend Sub New(ByRef CurrentKeys As PartsFeaturesProcesses.Keys, ByRef CurrentFeatureType As FeatureType)
        MyBase.New()

        'Dieser Aufruf ist erforderlich für den Windows Form-Designer.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        m_Keys = CurrentKeys
        m_AllKeys = New PartsFeaturesProcesses.Keys
        m_AllKeys.Fill()
        m_FeatureType = CurrentFeatureType
        ' The feature type's name is shown in both the window title and the group box caption.
        Me.Text = My.Resources.String93 & " (" & CurrentFeatureType.Name & ")"
        GroupBox1.Text = My.Resources.String94 & " (" & CurrentFeatureType.Name & ")"
        HelpTopicId = "10538"

        Me.Init()
    End Sub

    Private Sub Init()
        Me.CustomUltraGrid1.AllowColumnChooser = False
        Me.CustomUltraGrid1.AllowGroupBy = False
        Me.Grid.DataSource = m_AllKeys
        Me.Grid.DisplayLayout.GroupByBox.Hidden = True
        Me.Grid.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        With Me.Grid.DisplayLayout.Bands(0)
            .Columns("Id").Hidden = True
            .Columns("State").Hidden = True
            .Columns("Tag").Hidden = True
            .Columns("Name").Hidden = True
            .Columns("Caption").Header.Caption = My.Resources.String80
            .Columns("Description").Header.Caption = My.Resources.String92

            .Columns("Caption").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False

            .Columns("Information").Header.VisiblePosition = 0
            .Columns("Member").Header.VisiblePosition = 1
            .Columns("Caption").Header.VisiblePosition = 2
            .Columns("Description").Header.VisiblePosition = 3
        End With
        Me.Grid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        ' Must run after DataSource is set; the descending Member sort that follows moves ticked
        ' rows to the top.
        SetSelectedState()
        Me.Grid.DisplayLayout.Bands(0).SortedColumns.Add(Me.Grid.DisplayLayout.Bands(0).Columns("Member"), True)
        ' Runs last so that every bound row gets a tooltip on its Information cell.
        CreateToolTips()
    End Sub

    Private Sub CreateToolTips()
        For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.Grid.Rows
            oRow.Cells("Information").ToolTipText = Me.GetInfoString(oRow)
        Next
    End Sub

    ''' <summary>
    ''' Builds the resource label and the key's Name, then a blank line, then one line for each
    ''' feature type linked to the key. For example, a key used by two feature types yields four
    ''' lines. A Nothing row gives an empty string.
    ''' </summary>
    Private Function GetInfoString(ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow) As String
        If Row Is Nothing Then Return ""

        Dim k As PartsFeaturesProcesses.Key = CType(Row.ListObject, PartsFeaturesProcesses.Key)
        Dim sb As New System.Text.StringBuilder

        sb.AppendLine(My.Resources.String95 & " " & k.Name)
        sb.AppendLine()

        Dim OFts As New FeatureTypes()
        ' Each call loads that key's feature types separately, so building the tooltips issues one
        ' FillByKey per grid row.
        OFts.FillByKey(k.Id)

        For Each oFt As FeatureType In OFts
            sb.AppendLine(oFt.Name)
        Next
        Return sb.ToString
    End Function

    Private Sub SetSelectedState()
        Dim g As Guid
        For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.Grid.Rows
            g = CType(oRow.Cells("Id").Value, Guid)
            ' Compares every row with every current key; GoTo NextRow leaves the inner loop at the
            ' first match.
            For Each oKey As PartsFeaturesProcesses.Key In Me.CurrentKeys
                If oKey.Id.Equals(g) Then
                    oRow.Cells("Member").Value = True
                    GoTo NextRow
                End If
            Next
NextRow:
        Next
    End Sub
#End Region

#Region " Properties "
    Public Property CurrentFeatureType() As PartsFeaturesProcesses.FeatureType
        Get
            Return m_FeatureType
        End Get
        Set(ByVal Value As PartsFeaturesProcesses.FeatureType)
            m_FeatureType = Value
        End Set
    End Property

    Public ReadOnly Property AllKeys() As PartsFeaturesProcesses.Keys
        Get
            Return m_AllKeys
        End Get
    End Property

    Public ReadOnly Property CurrentKeys() As PartsFeaturesProcesses.Keys
        Get
            Return m_Keys
        End Get
    End Property
#End Region

#Region " PrivateMethods "
    Private Function KeyExists(ByVal oKey As PartsFeaturesProcesses.Key) As Boolean
        ' Matches by Id because the grid's keys and the caller's keys are filled independently and
        ' may be different instances.
        Return Not Me.CurrentKeys.Find(oKey.Id) Is Nothing
    End Function
#End Region

    Private Sub frmEditFT_Keys_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only OK writes anything; any other close leaves the caller's collection and the database
        ' unchanged.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            Dim bMember As Boolean
            Dim oKey As PartsFeaturesProcesses.Key
            For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.Grid.Rows.GetAllNonGroupByRows()
                bMember = CBool(oRow.Cells("Member").Value)
                oKey = CType(oRow.ListObject, PartsFeaturesProcesses.Key)
                If bMember Then
                    'Keys should be a member of this feature type
                    If Not Me.KeyExists(oKey) Then
                        ' The grid's instance is added and marked Added so that SaveChanges
                        ' inserts the link; unlike processes, no extra flag is set.
                        Me.CurrentKeys.Add(oKey)
                        oKey.BeginEdit()
                        oKey.State = DataObjectBase.ObjectState.Added
                        oKey.EndEdit()
                    End If
                Else
                    ' Key should not be a member of this feature type
                    If Me.KeyExists(oKey) Then
                        ' Removes the instance held in the caller's collection, found by Id,
                        ' rather than the grid's object.
                        Me.CurrentKeys.RemoveFromFeatureType(Me.CurrentKeys.Find(oKey.Id))
                    End If
                End If
            Next
            ' One save persists every add and remove from the loop.
            Me.CurrentKeys.SaveChanges()
        End If
    End Sub
End Class
