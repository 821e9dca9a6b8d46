''' <summary>
''' Window that edits the group display settings of the host's active document: zebra stripe colors,
''' resolution and width, normal arrow color and height, and a curvature color map shown in a grid.
''' When shown, it clamps the document's values into the track bars' ranges, snapshots them into the
''' m_ fields and fills the grid's list from the document's map. Track bar and color edits go to the
''' document as they are made, while the map is written only on OK. Cancel, Escape and the
''' document's BeforeDocumentClose write the snapshot back, and Reset replaces the snapshot with the
''' host's reset values. On closing, the window's screen and position are saved, and the constructor
''' restores that position only when a screen with the same device name and size still exists.
''' </summary>
Public Class FrmSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' The window edits the display settings of the host's active document.
        m_Doc = Commands.AddInApp.espApplication.Document
        ' The handler stays hooked until RemoveDocHandler runs, either from the close event itself
        ' or from FormClosing, so a closing document first gets the snapshot written back and then
        ' closes this window.
        AddHandler m_Doc.BeforeDocumentClose, AddressOf m_Doc_BeforeDocumentClose

        Dim RestoreSettings As Boolean = False

        ' The add-in's settings object, so the place saved here is the one the add-in saves on exit.
        m_Settings = Commands.AddInApp.Settings

        ' The saved position is used only if some attached screen has the saved device name
        ' (compared case-sensitively) and the same width and height; otherwise the window is
        ' centred, since the saved coordinates belonged to a different screen setup.
        For Each sc As Screen In Screen.AllScreens
            If String.Compare(m_Settings.ScreenDeviceName, sc.DeviceName, False) = 0 Then
                If sc.Bounds.Height.Equals(m_Settings.ScreenDeviceHeight) Then
                    If sc.Bounds.Width.Equals(m_Settings.ScreenDeviceWidth) Then
                        RestoreSettings = True
                    End If
                End If
            End If
        Next
        If RestoreSettings = True Then
            ' Reads through the Settings property, which is the same object as m_Settings here
            ' unless the add-in's settings were Nothing.
            Me.Top = Me.Settings.Top
            Me.Left = Me.Settings.Left
        Else
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        End If

    End Sub

    ''' <summary>
    ''' Returns the settings object, creating a fresh Settings only when none was assigned, so
    ''' SaveSettings has an object to write to.
    ''' </summary>
    Public ReadOnly Property Settings() As Settings
        Get
            If m_Settings Is Nothing Then
                m_Settings = New Settings
            End If
            Return m_Settings
        End Get
    End Property

    ''' <summary>
    ''' Builds one curvature-to-color entry in the host's map format. ToWin32 packs red into the low
    ''' byte, then green, then blue, so Red 255, Green 128, Blue 0 gives 255 + 128*256 = 33023; the
    ''' alpha of 0 plays no part in that packing.
    ''' </summary>
    Private Function GetEspColorValuePair(ByVal Curvature As Double, ByVal Red As Integer, ByVal Blue As Integer, _
                                            ByVal Green As Integer) As Esprit.COLORVALUEPAIR
        Dim cv As New Esprit.COLORVALUEPAIR
        Dim Col As System.Drawing.Color

        Col = Color.FromArgb(0, Red, Green, Blue)
        cv.Color = CUInt(System.Drawing.ColorTranslator.ToWin32(Col))

        cv.Curvature = Curvature
        Return cv

    End Function

    ''' <summary>
    ''' Snapshots the document's current zebra, normals, plotting method and curvature map into the
    ''' m_ fields. InitializeData calls it after clamping, so the snapshot holds the clamped values,
    ''' and it is what Cancel, Escape and a closing document write back.
    ''' </summary>
    Private Sub SetBackupParameters()

        m_ZebraColor1 = CUInt(m_Doc.GroupDisplay.ZebraParameters.Color1)
        m_ZebraColor2 = CUInt(m_Doc.GroupDisplay.ZebraParameters.Color2)
        m_ZebraStripResolution = m_Doc.GroupDisplay.ZebraParameters.Resolution
        m_ZebraStripWidth = m_Doc.GroupDisplay.ZebraParameters.StripWidth
        m_NormalArrowColor = m_Doc.GroupDisplay.NormalsParameters.Color
        m_NormalArrowHeight = m_Doc.GroupDisplay.NormalsParameters.Height
        m_PlottingMethod = m_Doc.GroupDisplay.PlottingMethod
        m_Map = m_Doc.GroupDisplay.CurvatureParameters.Map
    End Sub

    ''' <summary>
    ''' Writes the values that SetBackupParameters kept back to the document and shows them in the
    ''' window. OriginalMap takes the curvature map the window opened with instead of the kept one.
    ''' </summary>
    Private Sub RestoreDefaults(ByVal OriginalMap As Boolean)
        ' False restores the map taken by the latest SetBackupParameters, which after a Reset is
        ' the host's reset map; True returns to the map captured on the first initialisation.
        Dim Map As Esprit.COLORVALUEPAIR() = If(OriginalMap, m_OriginalMap, m_Map)

        With m_Doc.GroupDisplay
            .ZebraParameters.Color1 = m_ZebraColor1
            .ZebraParameters.Color2 = m_ZebraColor2
            .ZebraParameters.Resolution = m_ZebraStripResolution
            .ZebraParameters.StripWidth = m_ZebraStripWidth
            .NormalsParameters.Color = m_NormalArrowColor
            .NormalsParameters.Height = m_NormalArrowHeight
            .PlottingMethod = m_PlottingMethod
            .CurvatureParameters.Map = Map
        End With

        ' The colors are kept as OLE color values, so FromOle turns them back into Color for the
        ' buttons. Setting TrackBar.Value in code does not raise Scroll, so these lines do not
        ' write to the document again. They rely on the clamping in InitializeData, since a Value
        ' outside Minimum..Maximum throws.
        Zebra_ButtonColor1.BackColor = ColorTranslator.FromOle(CInt(m_ZebraColor1))
        Zebra_ButtonColor2.BackColor = ColorTranslator.FromOle(CInt(m_ZebraColor2))
        Normal_ButtonArrowColor.BackColor = ColorTranslator.FromOle(CInt(m_NormalArrowColor))
        Zebra_TrackBarResolution.Value = m_ZebraStripResolution
        Zebra_TrackBarWidth.Value = m_ZebraStripWidth
        Normal_TrackBarArrowHeight.Value = m_NormalArrowHeight
        InitializeMap(Map)
    End Sub

    ''' <summary>
    ''' Called from both the document's close event and FormClosing; the check covers a form whose
    ''' document reference has already been cleared.
    ''' </summary>
    Private Sub RemoveDocHandler()
        If m_Doc IsNot Nothing Then
            RemoveHandler m_Doc.BeforeDocumentClose, AddressOf m_Doc_BeforeDocumentClose
        End If
    End Sub

    ''' <summary>
    ''' The zebra and normals values reach the document as they change; the edited curvature map is
    ''' written on OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' GetColorMap turns the grid's list back into the host's map array; this is the only place
        ' grid edits reach the document. Close then raises FormClosing, which saves the window
        ' position.
        m_Doc.GroupDisplay.CurvatureParameters.Map = m_CMdata.GetColorMap
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Undoes the edits, as Escape does.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' False writes back the snapshot from the last InitializeData, which is the state on
        ' opening or, after Reset, the reset state.
        RestoreDefaults(False)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refills the grid's bound list from a host map, converting each color with FromWin32 to match
    ''' the packing GetEspColorValuePair uses. The list is created on first use and then reused, so
    ''' the grid stays bound to the same object across a Reset. Map must not be Nothing, because For
    ''' Each over Nothing throws.
    ''' </summary>
    Private Sub InitializeMap(ByVal Map As Esprit.COLORVALUEPAIR())

        If m_CMdata Is Nothing Then
            m_CMdata = New ColorMapDatas
        End If

        m_CMdata.Clear()
        Dim CMData As ColorMapData

        For Each V As Esprit.COLORVALUEPAIR In Map
            Dim Radius As Double = 0
            CMData = New ColorMapData(V.Curvature, ColorTranslator.FromWin32(CInt(V.Color)))
            m_CMdata.Add(CMData)
        Next
    End Sub

    Private m_Doc As Esprit.Document
    Private m_ZebraColor1 As UInteger
    Private m_ZebraColor2 As UInteger
    Private m_ZebraStripWidth As Integer
    Private m_ZebraStripResolution As Integer
    Private m_NormalArrowColor As UInteger
    Private m_NormalArrowHeight As Integer
    Private m_PlottingMethod As EspritConstants.espGroupPlottingMethod
    Private m_Map As Esprit.COLORVALUEPAIR()
    ''' <summary>
    ''' Captured once in InitializeData and never replaced, so RestoreDefaults(True) returns to the
    ''' map the window opened with, even after Reset.
    ''' </summary>
    Private m_OriginalMap As Esprit.COLORVALUEPAIR()

    ''' <summary>
    ''' The list bound to DataGridView1; it holds the edited map until OK writes it, and FormClosing
    ''' disposes it.
    ''' </summary>
    Private WithEvents m_CMdata As ColorMapDatas

    ''' <summary>
    ''' Starts True so that SortGrid does nothing while the grid is being filled and bound;
    ''' InitializeData clears it at its end, and SortGrid sets it while sorting.
    ''' </summary>
    Private m_LockSort As Boolean = True
    Private m_Settings As Settings

    ''' <summary>
    ''' Stores the screen the window is on, that screen's size and the window's position, which the
    ''' constructor compares against on the next opening.
    ''' </summary>
    Private Sub SaveSettings()

        Settings.ScreenDeviceName = Screen.FromControl(Me).DeviceName
        Settings.ScreenDeviceWidth = Screen.FromControl(Me).Bounds.Width
        Settings.ScreenDeviceHeight = Screen.FromControl(Me).Bounds.Height
        Settings.Left = Me.Left
        Settings.Top = Me.Top
        Settings.Save()
    End Sub

#Region "GDP - Form control actions"

    ''' <summary>
    ''' One flag shared by all three track bars. Scroll sets it, and KeyUp or MouseUp writes the
    ''' value to the document once, so a drag updates the display on release rather than on every
    ''' tick. A scroll with no mouse button down (the wheel, the keys) has no release to wait for,
    ''' so its Scroll handler runs the MouseUp handler at once.
    ''' </summary>
    Private m_InScroll As Boolean
    ''' <summary>
    ''' Keyboard scrolls are normally written by the Scroll handler already, because no mouse button
    ''' is down then, so this writes only when a Scroll happened while a mouse button was held.
    ''' </summary>
    Private Sub Zebra_TrackBarResolution_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Zebra_TrackBarResolution.KeyUp

        If m_InScroll Then
            m_Doc.GroupDisplay.ZebraParameters.Resolution = Zebra_TrackBarResolution.Value
            m_InScroll = False
        End If

    End Sub

    Private Sub Zebra_TrackBarResolution_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Zebra_TrackBarResolution.MouseUp

        If m_InScroll Then
            m_Doc.GroupDisplay.ZebraParameters.Resolution = Zebra_TrackBarResolution.Value
            m_InScroll = False
        End If
    End Sub

    Private Sub Zebra_TrackBarResolution_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Zebra_TrackBarResolution.Scroll
        m_InScroll = True
        If System.Windows.Forms.Control.MouseButtons = System.Windows.Forms.MouseButtons.None Then Zebra_TrackBarResolution_MouseUp(sender, Nothing)
    End Sub

    Private Sub Zebra_TrackBarWidth_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Zebra_TrackBarWidth.KeyUp
        If m_InScroll Then
            m_Doc.GroupDisplay.ZebraParameters.StripWidth = Zebra_TrackBarWidth.Value
            m_InScroll = False
        End If
    End Sub

    Private Sub Zebra_TrackBarWidth_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Zebra_TrackBarWidth.MouseUp
        If m_InScroll Then
            m_Doc.GroupDisplay.ZebraParameters.StripWidth = Zebra_TrackBarWidth.Value
            m_InScroll = False
        End If
    End Sub

    Private Sub Normal_TrackBarArrowHeight_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Normal_TrackBarArrowHeight.KeyUp
        If m_InScroll Then
            m_Doc.GroupDisplay.NormalsParameters.Height = Normal_TrackBarArrowHeight.Value
            m_InScroll = False
        End If
    End Sub

    Private Sub Normal_TrackBarArrowHeight_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Normal_TrackBarArrowHeight.MouseUp
        If m_InScroll Then
            m_Doc.GroupDisplay.NormalsParameters.Height = Normal_TrackBarArrowHeight.Value
            m_InScroll = False
        End If
    End Sub

    Private Sub Normal_TrackBarArrowHeight_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Normal_TrackBarArrowHeight.Scroll
        m_InScroll = True
        If System.Windows.Forms.Control.MouseButtons = System.Windows.Forms.MouseButtons.None Then Normal_TrackBarArrowHeight_MouseUp(sender, Nothing)
    End Sub

    Private Sub Zebra_TrackBarWidth_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zebra_TrackBarWidth.Scroll
        m_InScroll = True
        If System.Windows.Forms.Control.MouseButtons = System.Windows.Forms.MouseButtons.None Then Zebra_TrackBarWidth_MouseUp(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the color dialog on the document's current arrow color and writes the result back as
    ''' an OLE color; on Cancel, GetColor returns that same color, so the document gets its own
    ''' value again.
    ''' </summary>
    Private Sub Normal_ButtonArrowColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Normal_ButtonArrowColor.Click

        Dim Col As Color

        Col = GetColor(ColorTranslator.FromOle(CInt(m_Doc.GroupDisplay.NormalsParameters.Color)))
        m_Doc.GroupDisplay.NormalsParameters.Color = CUInt(ColorTranslator.ToOle(Col))
        Normal_ButtonArrowColor.BackColor = Col
    End Sub

    ''' <summary>
    ''' Same flow as the arrow color button, for the second zebra color.
    ''' </summary>
    Private Sub Zebra_ButtonColor2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Zebra_ButtonColor2.Click

        Dim Col As Color

        Col = GetColor(ColorTranslator.FromOle(CInt(m_Doc.GroupDisplay.ZebraParameters.Color2)))
        m_Doc.GroupDisplay.ZebraParameters.Color2 = CUInt(ColorTranslator.ToOle(Col))
        Zebra_ButtonColor2.BackColor = Col
    End Sub

    ''' <summary>
    ''' Same flow as the arrow color button, for the first zebra color.
    ''' </summary>
    Private Sub Zebra_ButtonColor1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Zebra_ButtonColor1.Click

        Dim Col As Color

        Col = GetColor(ColorTranslator.FromOle(CInt(m_Doc.GroupDisplay.ZebraParameters.Color1)))
        m_Doc.GroupDisplay.ZebraParameters.Color1 = CUInt(ColorTranslator.ToOle(Col))
        Zebra_ButtonColor1.BackColor = Col
    End Sub

    ''' <summary>
    ''' Returns DefaultColor unless the dialog ends with OK, so callers can write the result back
    ''' without checking.
    ''' </summary>
    Private Function GetColor(ByVal DefaultColor As Color) As Color

        Dim Res As Color = DefaultColor
        Dim Rslt As New Windows.Forms.DialogResult
        Rslt = Windows.Forms.DialogResult.Cancel
        ColorDialog1.Color = DefaultColor
        Rslt = ColorDialog1.ShowDialog()
        If Rslt = Windows.Forms.DialogResult.OK Then
            Res = ColorDialog1.Color
        End If
        Return Res
    End Function

    ''' <summary>
    ''' Saves the window position first, then releases the grid list and unhooks the document. These
    ''' fields are Nothing afterwards, so no code in the window may use them once closing has run.
    ''' </summary>
    Private Sub FrmSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSettings()
        m_CMdata.Dispose()
        m_CMdata = Nothing
        RemoveDocHandler()
        m_Doc = Nothing
        m_Map = Nothing
    End Sub

    Private Sub FrmSettings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub FrmSettings_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Select Case e.KeyChar
            Case "."c
                e.KeyChar = Chr(46)
        End Select

    End Sub

    ''' <summary>
    ''' Escape does what the Cancel button does; Insert, Delete and Ctrl+A act on the grid the same
    ''' way as the buttons and menu items.
    ''' </summary>
    Private Sub FrmSettings_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Select Case e.KeyCode
            Case Keys.Escape
                RestoreDefaults(False)
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case Keys.Insert
                InsertNewRow()
            Case Keys.Delete
                DeleteSelectedRows()
            Case Keys.A
                If e.Control Then
                    SelectAllGridRows()
                End If
        End Select

    End Sub

    Private Sub AddRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem.Click
        InsertNewRow()
    End Sub

    Private Sub DeleteRowsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowsToolStripMenuItem.Click
        DeleteSelectedRows()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        ' Delete is offered in the menu only when a row is selected, although DeleteSelectedRows
        ' itself falls back to the current row.
        DeleteRowsToolStripMenuItem.Enabled = Me.DataGridView1.SelectedRows.Count > 0

    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        InsertNewRow()
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        DeleteSelectedRows()
    End Sub

    ''' <summary>
    ''' Adds a row that copies the current row's curvature and color, then sorts so the copy sits
    ''' next to its source. On an empty grid with no current row, it seeds a first entry of
    ''' curvature 1 in red; a single row needs no sort.
    ''' </summary>
    Private Sub InsertNewRow()
        Dim M As ColorMapData
        Dim cv As Double
        Dim Col As Color
        Dim Row As DataGridViewRow
        Row = Me.DataGridView1.CurrentRow
        If Row Is Nothing AndAlso Me.DataGridView1.Rows.Count = 0 Then
            m_CMdata.Add(New ColorMapData(1, Color.Red))
            Exit Sub
        End If

        Dim theObject As ColorMapData = Nothing
        cv = 0
        Col = Color.Black
        theObject = CType(Row.DataBoundItem, ColorMapData)
        Col = theObject.GetColor
        cv = theObject.Curvature

        M = New ColorMapData(cv, Col)
        m_CMdata.Add(M)
        SortGrid()

    End Sub

    Private Sub DeleteSelectedRows()

        ' With nothing selected, the current row is selected so that the key and the button still
        ' act on it; the confirmation question follows, and No leaves the list unchanged.
        If Me.DataGridView1.SelectedRows.Count = 0 AndAlso Not Me.DataGridView1.CurrentRow Is Nothing Then
            Me.DataGridView1.CurrentRow.Selected = True
        End If

        Dim Rslt As New Windows.Forms.DialogResult
        Rslt = Windows.Forms.DialogResult.No
        Rslt = Utilities.ShowYesNoQuestion(My.Resources.DeleteSelectedRows & vbCrLf & vbCrLf & My.Resources.AreYouSure)
        If Rslt = Windows.Forms.DialogResult.No Then Exit Sub

        Me.DataGridView1.SuspendLayout()
        ' The selected rows' entries are taken first and removed from the bound list: under Mono,
        ' removing a grid row leaves its entry in the list and changes the selection.
        For Each Row As DataGridViewRow In Me.DataGridView1.SelectedRows.Cast(Of DataGridViewRow)().ToList()
            m_CMdata.Remove(CType(Row.DataBoundItem, ColorMapData))
        Next
        Me.DataGridView1.ResumeLayout()
    End Sub

    Public Sub SelectAllGridRows()
        Dim row As DataGridViewRow
        For Each row In Me.DataGridView1.Rows
            row.Selected = True
        Next
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        SelectAllGridRows()
    End Sub

    ''' <summary>
    ''' Unhooks first so the event is handled only once, writes the snapshot back to the closing
    ''' document, and closes the window as a cancel; FormClosing then saves the position.
    ''' </summary>
    Private Sub m_Doc_BeforeDocumentClose()
        RemoveDocHandler()
        RestoreDefaults(False)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click

        Dim Rslt As New Windows.Forms.DialogResult
        Rslt = Windows.Forms.DialogResult.OK
        Rslt = Utilities.ShowYesNoQuestion(My.Resources.ResetMsg & vbCrLf & vbCrLf & My.Resources.AreYouSure)
        ' Reset lets the host restore its own display values. InitializeData then re-clamps, takes
        ' a new snapshot and refills the grid, so a later Cancel keeps the reset values rather
        ' than those from opening; m_OriginalMap still holds the opening map.
        If Rslt = Windows.Forms.DialogResult.Yes Then
            m_Doc.GroupDisplay.Reset()
            InitializeData()
        End If

    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ' Each committed cell edit re-sorts the rows, which keeps the list in ascending curvature
        ' order.
        SortGrid()
    End Sub

    Private Sub SortGrid()
        If m_LockSort Then Exit Sub
        ' Sort ends a cell edit first; under Mono that raises CellValueChanged again before the
        ' edit ends, so the sort is locked while it runs.
        m_LockSort = True
        Try
            ' The columns are set to NotSortable in InitializeData, so header clicks never reorder
            ' rows and the order comes only from this call.
            DataGridView1.Sort(DataGridView1.Columns("Curvature"), System.ComponentModel.ListSortDirection.Ascending)
        Finally
            m_LockSort = False
        End Try
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Raised when a typed cell value cannot be converted, such as letters in a number column;
        ' the message names the column by its header text.
        Utilities.ShowError(My.Resources.Invalidformatfor & " " & DataGridView1.Columns(e.ColumnIndex).HeaderText)
    End Sub

    Private Sub FrmSettings_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The data is loaded once the window is shown rather than in the constructor, and the grid
        ' is bound there.
        InitializeData()
    End Sub
    Private Sub InitializeData()

        ' Taken only on the first call, so a later Reset does not overwrite it.
        If m_OriginalMap Is Nothing Then
            m_OriginalMap = m_Doc.GroupDisplay.CurvatureParameters.Map
        End If


        ' Zebra resolution
        If m_Doc.GroupDisplay.ZebraParameters.Resolution > Me.Zebra_TrackBarResolution.Maximum Then
            ' Out-of-range values are written back clamped, so the document and the track bar
            ' agree and RestoreDefaults can set Value without error. For example, if Maximum were
            ' 10, a resolution of 25 would become 10.
            m_Doc.GroupDisplay.ZebraParameters.Resolution = Me.Zebra_TrackBarResolution.Maximum
        End If

        If m_Doc.GroupDisplay.ZebraParameters.Resolution < Me.Zebra_TrackBarResolution.Minimum Then
            m_Doc.GroupDisplay.ZebraParameters.Resolution = Me.Zebra_TrackBarResolution.Minimum
        End If


        ' Zebra width
        If m_Doc.GroupDisplay.ZebraParameters.StripWidth > Me.Zebra_TrackBarWidth.Maximum Then
            m_Doc.GroupDisplay.ZebraParameters.StripWidth = Me.Zebra_TrackBarWidth.Maximum
        End If

        If m_Doc.GroupDisplay.ZebraParameters.StripWidth < Me.Zebra_TrackBarWidth.Minimum Then
            m_Doc.GroupDisplay.ZebraParameters.StripWidth = Me.Zebra_TrackBarWidth.Minimum
        End If


        ' Normal height
        If m_Doc.GroupDisplay.NormalsParameters.Height > Me.Normal_TrackBarArrowHeight.Maximum Then
            m_Doc.GroupDisplay.NormalsParameters.Height = Me.Normal_TrackBarArrowHeight.Maximum
        End If

        If m_Doc.GroupDisplay.NormalsParameters.Height < Me.Normal_TrackBarArrowHeight.Minimum Then
            m_Doc.GroupDisplay.NormalsParameters.Height = Me.Normal_TrackBarArrowHeight.Minimum
        End If


        ' Order matters: the snapshot is taken after clamping, and RestoreDefaults then fills the
        ' controls and, through InitializeMap, creates m_CMdata, which must exist before it is
        ' bound below.
        SetBackupParameters()
        RestoreDefaults(False)

        Try
            ' After a Reset this binds the same reused list again; a binding error is shown in a
            ' message box and initialisation carries on.
            Me.DataGridView1.DataSource = m_CMdata
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Columns are looked up by the names Curvature, Radius and ViewColor; NotSortable stops
        ' header clicks from reordering the rows.
        Me.DataGridView1.Columns("Curvature").SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DataGridView1.Columns("Radius").SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DataGridView1.Columns("ViewColor").SortMode = DataGridViewColumnSortMode.NotSortable

        Me.DataGridView1.Columns("Curvature").DisplayIndex = 0
        Me.DataGridView1.Columns("Radius").DisplayIndex = 1
        Me.DataGridView1.Columns("ViewColor").DisplayIndex = 2

        Me.DataGridView1.Columns("Curvature").HeaderText = My.Resources.Curvature
        Me.DataGridView1.Columns("Radius").HeaderText = My.Resources.Radius
        Me.DataGridView1.Columns("ViewColor").HeaderText = ""

        ' N6 shows six decimals with group separators, so 1234.5 appears as 1,234.500000 in an
        ' English culture.
        Me.DataGridView1.Columns("Curvature").DefaultCellStyle.Format = "N6"
        Me.DataGridView1.Columns("Radius").DefaultCellStyle.Format = "N6"

        ' Unlocking and sorting once puts the freshly loaded map in ascending curvature order.
        m_LockSort = False
        SortGrid()
    End Sub
#End Region
End Class
