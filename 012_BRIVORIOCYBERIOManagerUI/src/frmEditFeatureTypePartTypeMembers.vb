' Lets the user choose which part types are linked to one feature type and writes each change to
' the database from the part type's side. The constructor loads all part types and, separately,
' the part types already linked to the feature type. Init binds the grid to the full list, ticks
' the linked rows, sorts the ticked rows first and adds tooltips that list each part type's
' feature types. Unlike the key and process forms, the closing handler does not edit a caller's
' collection. For each changed row it loads that part type's feature types, adds or removes the
' current feature type and saves straight away.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses

Friend Class frmEditFeatureTypePartTypeMembers
    Inherits BRIVORIO.CYBERIOManagerUI.frmEditRelationshipBase

    Private m_FeatureType As PartsFeaturesProcesses.FeatureType
    Private m_AllPartTypes As PartsFeaturesProcesses.PartTypes
    ''' <summary>
    ''' Filled here by FillByFeatureType rather than passed in; it serves only to tick rows and to
    ''' test membership, and the closing handler never updates it.
    ''' </summary>
    Private m_CurrentPartTypes As PartsFeaturesProcesses.PartTypes
    Private m_FeatureTypeRemoved As Boolean = False

#Region " NewMethods "

    Friend Sub New(ByRef CurrentFeatureType As FeatureType)
        MyBase.New()

        'Dieser Aufruf ist erforderlich für den Windows Form-Designer.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        m_FeatureType = CurrentFeatureType
        m_AllPartTypes = New PartsFeaturesProcesses.PartTypes
        m_AllPartTypes.Fill()
        m_CurrentPartTypes = New PartsFeaturesProcesses.PartTypes
        m_CurrentPartTypes.FillByFeatureType(CurrentFeatureType.Id())
        ' Init only needs the collections, so it may run before the titles are set.
        Me.Init()
        Me.Text = My.Resources.String96 & " (" & CurrentFeatureType.Name & ")"
        GroupBox1.Text = My.Resources.String97 & " (" & CurrentFeatureType.Name & ")"
        HelpTopicId = "10535"
    End Sub

    Private Sub Init()
        Me.CustomUltraGrid1.AllowColumnChooser = False
        Me.CustomUltraGrid1.AllowGroupBy = False
        Me.Grid.DataSource = m_AllPartTypes
        Me.Grid.DisplayLayout.GroupByBox.Hidden = True
        Me.Grid.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        With Me.Grid.DisplayLayout.Bands(0)
            .Columns("Id").Hidden = True
            .Columns("State").Hidden = True
            .Columns("Tag").Hidden = True
            .Columns("Name").Header.Caption = My.Resources.String80
            .Columns("Description").Header.Caption = My.Resources.String92

            .Columns("Name").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False

            .Columns("Information").Header.VisiblePosition = 0
            .Columns("Member").Header.VisiblePosition = 1
            .Columns("Name").Header.VisiblePosition = 2
            .Columns("Description").Header.VisiblePosition = 3
        End With
        Me.Grid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        ' Must follow the DataSource binding; the descending Member sort afterwards puts ticked
        ' rows first.
        SetSelectedState()
        Me.Grid.DisplayLayout.Bands(0).SortedColumns.Add(Me.Grid.DisplayLayout.Bands(0).Columns("Member"), True)
        CreateToolTips()
    End Sub

    Private Sub CreateToolTips()
        For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.Grid.Rows
            oRow.Cells("Information").ToolTipText = Me.GetInfoString(oRow)
        Next
    End Sub

    ''' <summary>
    ''' Builds the resource label and the part type's Name, then a blank line, then one line for
    ''' each feature type linked to the part type; a Nothing row gives an empty string.
    ''' </summary>
    Private Function GetInfoString(ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow) As String
        If Row Is Nothing Then Return ""

        Dim k As PartsFeaturesProcesses.PartType = CType(Row.ListObject, PartsFeaturesProcesses.PartType)
        Dim sb As New System.Text.StringBuilder

        sb.AppendLine(My.Resources.String98 & " " & k.Name)
        sb.AppendLine()

        Dim OFts As New FeatureTypes()
        ' One FillByPartType runs for each grid row while the tooltips are built.
        OFts.FillByPartType(k.Id)

        For Each oFt As FeatureType In OFts
            sb.AppendLine(oFt.Name)
        Next
        Return sb.ToString
    End Function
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

    Public ReadOnly Property AllPartTypes() As PartsFeaturesProcesses.PartTypes
        Get
            Return m_AllPartTypes
        End Get
    End Property

    Public ReadOnly Property CurrentPartTypes() As PartsFeaturesProcesses.PartTypes
        Get
            Return m_CurrentPartTypes
        End Get
    End Property

    Public Property FeatureTypeRemoved() As Boolean
        Get
            Return m_FeatureTypeRemoved
        End Get
        Set(ByVal Value As Boolean)
            m_FeatureTypeRemoved = Value
        End Set
    End Property
#End Region

#Region " PrivateMethods "
    ''' <summary>
    ''' Despite its name, checks part-type membership by Id against CurrentPartTypes, whose
    ''' instances differ from the grid's.
    ''' </summary>
    Private Function KeyExists(ByVal oPartType As PartsFeaturesProcesses.PartType) As Boolean
        Return Not Me.CurrentPartTypes.Find(oPartType.Id) Is Nothing
    End Function

    Private Sub SetSelectedState()
        Dim g As Guid
        ' Compares every row with every linked part type; GoTo NextRow leaves the inner loop at
        ' the first match.
        For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.Grid.Rows
            g = CType(oRow.Cells("Id").Value, Guid)
            For Each oPartType As PartsFeaturesProcesses.PartType In Me.CurrentPartTypes
                If oPartType.Id.Equals(g) Then
                    oRow.Cells("Member").Value = True
                    GoTo NextRow
                End If
            Next
NextRow:
        Next
    End Sub

    Private Sub frmEditFeatureTypePartTypeMembers_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only OK writes anything; any other close leaves the database unchanged.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            Dim bMember As Boolean
            Dim oPartType As PartsFeaturesProcesses.PartType
            For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.Grid.Rows.GetAllNonGroupByRows()
                bMember = CBool(oRow.Cells("Member").Value)
                oPartType = CType(oRow.ListObject, PartsFeaturesProcesses.PartType)
                If bMember Then
                    'PartTypes should be a member of this feature type
                    If Not Me.KeyExists(oPartType) Then
                        'add type to gategory
                        Dim fts As New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureTypes()
                        ' Loads the links from the part type's side, so the change is made through
                        ' a FeatureTypes collection owned by this row.
                        fts.FillByPartType(oPartType.Id)
                        Dim ft As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType = fts.Find(CurrentFeatureType.Id)
                        ' A link that already exists in this collection is not added a second
                        ' time, even though CurrentPartTypes did not list it.
                        If ft Is Nothing Then
                            fts.Add(CurrentFeatureType)
                            ' The same FeatureType instance is marked Added again for each part
                            ' type newly linked to it, because every row uses its own fts
                            ' collection.
                            CurrentFeatureType.BeginEdit()
                            CurrentFeatureType.State = DataObjectBase.ObjectState.Added
                            CurrentFeatureType.EndEdit()
                            ' Saves per row, so a failure on a later row leaves the earlier rows'
                            ' links already written.
                            fts.SaveChanges()
                        End If
                    End If
                Else
                    ' type should not be a member of this feature type
                    If Me.KeyExists(oPartType) Then
                        ' As on the add path, the link is looked up from the part type's side so
                        ' that the removal goes through that part type's collection.
                        Dim fts As New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureTypes()
                        fts.FillByPartType(oPartType.Id)
                        Dim ft As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType = fts.Find(CurrentFeatureType.Id)
                        If Not ft Is Nothing Then
                            ' Removes the instance found in fts by Id, not the form's
                            ' CurrentFeatureType object, then saves this row at once.
                            fts.RemoveFromPartType(ft)
                            fts.SaveChanges()
                        End If
                    End If
                End If
            Next

        End If
    End Sub
#End Region

End Class
