' Lets the user pick a delimited text or CSV point file, previews the parsed X, Y, Z rows in a
' grid, and adds them to the open Esprit document as points, optionally grouped into a PTOP
' feature that can be optimized. OpenFile is the single load path: the browse button, each
' delimiter radio button, and validation of the prefix, delimiter and default-Z boxes all call it,
' so changing any parse option reloads the current file into Pts. The Processing property locks
' the form and flags Esprit busy while a load or apply runs, and closing is refused while it is
' set. Settings come from the shared AddInApp on load and are written back on close.
Partial Friend Class FrmImport

    ''' <summary>
    ''' Holds the parsed point table that the preview grid is bound to and that ButtonApply_Click
    ''' reads; it is refilled by each OpenFile call and disposed when the form closes.
    ''' </summary>
    Dim Pts As New Points

    ''' <summary>
    ''' Backing field for Processing; set it only through the property so the cursor, the Esprit
    ''' busy flags and the enabled state of the controls stay in step with it.
    ''' </summary>
    Private mvarProcessing As Boolean

    ''' <summary>
    ''' This is shared across instances. Each constructor replaces it, and FormClosing disposes it
    ''' and sets it to Nothing unless the close was cancelled, so it is only valid while a form is
    ''' open.
    ''' </summary>
    Friend Shared AddInApp As AddInApplication

    Public Sub New(ByRef App As Esprit.Application)
        MyBase.New()

        InitializeComponent()
        AddInApp = New AddInApplication(App)

    End Sub

    Private Sub FrmImport_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

    End Sub
    Private Sub FrmImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If AddInApp IsNot Nothing AndAlso Not e.Cancel Then
            AddInApp.Dispose()
            AddInApp = Nothing

        End If
    End Sub
    ''' <summary>
    ''' The stored options are pushed into the controls before any file is chosen, so the handlers
    ''' that fire here find no file to reload.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' The table style must be in place before the grid is bound, so this runs first.
        FormatGrid()

        CheckBoxOptimizePtop.Checked = AddInApp.Settings.OptimizePtop
        CheckBoxCreatePtop.Checked = AddInApp.Settings.CreatePtop
        TextBoxDelimiter.Text = AddInApp.Settings.Delimiter

        ' Checking a radio button here raises its CheckedChanged handler, which calls
        ' OpenFile(True). TextBoxPointFile is still empty at this point, so building the FileInfo
        ' throws and OpenFile returns without loading.
        RadioButtonComma.Checked = AddInApp.Settings.CommaDelimiter
        RadioButtonOther.Checked = AddInApp.Settings.OtherDelimiter
        RadioButtonSemicolon.Checked = AddInApp.Settings.SemiColonDelimiter
        RadioButtonSpace.Checked = AddInApp.Settings.SpaceDelimiter
        RadioButtonTab.Checked = AddInApp.Settings.TabDelimiter

        Try
            ' Shows the value with four decimals, for example 2.5 becomes "2.5000" and 0 becomes
            ' "0.0000"; a failed format leaves the box as it was.
            TextBoxDefaultZ.Text = Format(AddInApp.Settings.DefaultZ, "###0.0000")
        Catch ex As Exception
        End Try


        TextBoxXPrefix.Text = AddInApp.Settings.XPrefix
        TextBoxYPrefix.Text = AddInApp.Settings.YPrefix
        TextBoxZPrefix.Text = AddInApp.Settings.ZPrefix

        Me.Top = AddInApp.Settings.MainFormTop
        Me.Left = AddInApp.Settings.MainFormLeft

        ' Starts disabled; RadioButtonOther_CheckedChanged enables it only while the Other option
        ' is selected.
        TextBoxDelimiter.Enabled = False

        ComboBoxOptimization.Items.Add(My.Resources.IDS_7)
        ComboBoxOptimization.Items.Add(My.Resources.IDS_8)


        ComboBoxOptimization.SelectedIndex = AddInApp.Settings.OptimizationType
        ' -1 means no selection; it falls back to the first optimization entry.
        If ComboBoxOptimization.SelectedIndex = -1 Then ComboBoxOptimization.SelectedIndex = 0

        CheckBoxOptimizePtop.Enabled = CheckBoxCreatePtop.Checked
        ComboBoxOptimization.Enabled = CheckBoxCreatePtop.Checked
        LabelOptimizationType.Enabled = CheckBoxCreatePtop.Checked

        ' These two lines run after the ones above, so at load the combo box and its label follow
        ' the Optimize checkbox alone.
        ComboBoxOptimization.Enabled = CheckBoxOptimizePtop.Checked
        LabelOptimizationType.Enabled = CheckBoxOptimizePtop.Checked
    End Sub

    ''' <summary>
    ''' Builds a read-only style for the four point columns and binds the grid to the points table.
    ''' The style's MappingName must equal the table name, or the grid ignores the style and shows
    ''' default columns.
    ''' </summary>
    Private Sub FormatGrid()
        Dim TS As New DataGridTableStyle
        Dim TXT As DataGridColumnStyle

        With TS
            .ColumnHeadersVisible = True
            .AllowSorting = True
            .MappingName = Pts.tblPoints.TableName
            .AllowSorting = False
            .ReadOnly = True
        End With

        TXT = New DataGridTextBoxColumn()
        With TXT
            ' The ID column gets a blank header and a narrow width because it only numbers the
            ' rows.
            .MappingName = "ID"
            .HeaderText = ""
            .Width = 30
            .ReadOnly = True
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
        End With
        TS.GridColumnStyles.Add(TXT)

        TXT = New DataGridTextBoxColumn()
        With TXT
            .MappingName = "X"
            .HeaderText = My.Resources.IDS_9
            .Width = 125
            .ReadOnly = True

            .Alignment = HorizontalAlignment.Left
        End With
        TS.GridColumnStyles.Add(TXT)

        TXT = New DataGridTextBoxColumn()
        With TXT
            .MappingName = "Y"
            .HeaderText = My.Resources.IDS_10
            .Width = 125
            .ReadOnly = True
            .NullText = "No Data"
            .Alignment = HorizontalAlignment.Left
        End With
        TS.GridColumnStyles.Add(TXT)

        TXT = New DataGridTextBoxColumn()
        With TXT
            .MappingName = "Z"
            .HeaderText = My.Resources.IDS_11
            .Width = 200
            .ReadOnly = True
            .NullText = "No Data"
            .Alignment = HorizontalAlignment.Left
        End With
        TS.GridColumnStyles.Add(TXT)

        With DataGridPreview
            .TableStyles.Add(TS)
            .Dock = DockStyle.Fill
            .DataSource = Pts.tblPoints
        End With

        TS.Dispose()
        TXT.Dispose()
    End Sub

    Private Sub ButtonGetPointFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGetPointFile.Click
        OpenFile(False)
    End Sub

    ''' <summary>
    ''' Besides reloading, this is the only handler that enables or disables the custom delimiter
    ''' box.
    ''' </summary>
    Private Sub RadioButtonOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOther.CheckedChanged
        TextBoxDelimiter.Enabled = RadioButtonOther.Checked
        ' Unchecking a radio button also raises CheckedChanged, so each handler reloads only for
        ' the button that became checked. This prevents one reload for the old button and another
        ' for the new one.
        If CType(sender, RadioButton).Checked Then OpenFile(True)
    End Sub

    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSpace.CheckedChanged
        If CType(sender, RadioButton).Checked Then OpenFile(True)
    End Sub
    Private Sub RadioButtonTab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTab.CheckedChanged
        If CType(sender, RadioButton).Checked Then OpenFile(True)
    End Sub

    Private Sub RadioButtonSemicolon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSemicolon.CheckedChanged
        If CType(sender, RadioButton).Checked Then OpenFile(True)
    End Sub

    Private Sub RadioButtonComma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonComma.CheckedChanged
        If CType(sender, RadioButton).Checked Then OpenFile(True)
    End Sub

    ''' <summary>
    ''' The setter makes Esprit report busy and disables every group and both buttons, so no other
    ''' reload or apply can start until it is cleared. FrmMain_Closing reads the getter to refuse
    ''' closing mid-operation.
    ''' </summary>
    Private Property Processing() As Boolean
        Get
            Processing = mvarProcessing
        End Get
        Set(ByVal Value As Boolean)
            mvarProcessing = Value
            Select Case mvarProcessing
                Case False
                    Me.Cursor = Cursors.Default
                Case True
                    Me.Cursor = Cursors.WaitCursor
            End Select
            AddInApp.espApplication.Processing = mvarProcessing
            AddInApp.espApplication.CommandProcessingState = mvarProcessing
            GroupBoxDelimiter.Enabled = Not mvarProcessing
            GroupBoxOptions.Enabled = Not mvarProcessing
            GroupBoxPointFile.Enabled = Not mvarProcessing
            GroupBoxPreview.Enabled = Not mvarProcessing
            ButtonApply.Enabled = Not mvarProcessing
            ButtonExit.Enabled = Not mvarProcessing
        End Set
    End Property

    ''' <summary>
    ''' Reads the parse options from the controls and loads the file into Pts, then rebinds the
    ''' grid. With UseCurrent True it reuses the path in TextBoxPointFile; otherwise it asks for a
    ''' file with an open dialog. Painting is suspended on entry, so every exit path below must
    ''' resume it.
    ''' </summary>
    Private Sub OpenFile(ByVal UseCurrent As Boolean)
        WinApi.SuspendPainting(Me, True)
        Dim Delimiter As String
        Dim DefaultZ As Double
        Dim sType As String = String.Empty
        Dim InFile As IO.FileInfo = Nothing

        Delimiter = String.Empty
        sType = String.Empty

        ' sType only picks the dialog's default extension; comma selects csv, every other choice
        ' selects txt.
        If RadioButtonComma.Checked Then
            sType = "csv"
            Delimiter = ","
        Else
            sType = "txt"
        End If
        ' The radio buttons are exclusive, so at most one of these checks replaces the delimiter
        ' chosen above.
        If RadioButtonTab.Checked Then
            Delimiter = Chr(9)
        End If
        If RadioButtonSemicolon.Checked Then
            Delimiter = ";"
        End If
        If RadioButtonSpace.Checked Then
            Delimiter = " "
        End If
        If RadioButtonOther.Checked Then
            Delimiter = TextBoxDelimiter.Text
        End If
        Dim XP, YP, ZP As String

        XP = TextBoxXPrefix.Text
        YP = TextBoxYPrefix.Text
        ZP = TextBoxZPrefix.Text

        Try
            ' The text is converted to Double implicitly; text that cannot be converted falls back
            ' to 0, and the box is reset so it matches the value used.
            DefaultZ = TextBoxDefaultZ.Text
        Catch ex As Exception
            DefaultZ = 0.0#
            TextBoxDefaultZ.Text = "0"
        End Try

        If UseCurrent Then
            Try
                ' An empty or malformed path makes the FileInfo constructor throw. This happens
                ' when an option changes before any file is chosen, and the method then returns
                ' quietly.
                InFile = New IO.FileInfo(TextBoxPointFile.Text)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                WinApi.SuspendPainting(Me, False)
                Exit Sub
            End Try
        Else
            Try
                InFile = New IO.FileInfo(FileIO.GetOpenFileName( _
                                                 Me, My.Resources.IDS_12, My.Resources.IDS_13 & " (*.txt)|*.txt|" & My.Resources.IDS_14 & " (*.csv)|*.csv|All Files (*.*)|*.*", _
                                                  sType, ""))
            Catch ex As Exception
                ' If the dialog call fails before a file is assigned, the method returns without
                ' touching the current preview.
                If InFile Is Nothing Then
                    WinApi.SuspendPainting(Me, False)
                    Exit Sub
                End If
            End Try
        End If


        If InFile Is Nothing Then
            TextBoxPointFile.Text = ""
            WinApi.SuspendPainting(Me, False)
            Exit Sub
        Else
            Processing = True
            ' The grid is detached while Pts refills its table and is rebound below. DoEvents lets
            ' the wait cursor and disabled controls show before the load starts.
            DataGridPreview.DataSource = Nothing
            Application.DoEvents()
            TextBoxPointFile.Text = InFile.FullName
            Try
                Pts.OpenFile(InFile.FullName, Delimiter, XP, YP, ZP, DefaultZ)
            Catch ex As Exception
                ' On a load error the message is shown and execution continues, so the grid is
                ' still rebound to whatever the table holds and Processing is cleared again below.
                Processing = False
                MessageBox.Show("Error loading " & InFile.FullName & Environment.NewLine & Environment.NewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            DataGridPreview.DataSource = Pts.tblPoints
            Processing = False
            WinApi.SuspendPainting(Me, False)
            Application.DoEvents()
            Exit Sub
        End If

    End Sub

    Private Sub TextBoxDelimiter_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxDelimiter.LostFocus
        ' Leaving the delimiter box also raises Validating, which reloads too; both handlers go
        ' through OpenFile.
        OpenFile(True)
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing is raised before FormClosing with the same event arguments. Setting Cancel here
    ''' therefore makes FrmImport_FormClosing keep AddInApp alive while work is running.
    ''' </summary>
    Private Sub FrmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Processing Then
            MessageBox.Show(My.Resources.IDS_15, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If

        AddInApp.Settings.OptimizePtop = CheckBoxOptimizePtop.Checked
        AddInApp.Settings.CreatePtop = CheckBoxCreatePtop.Checked
        AddInApp.Settings.OptimizationType = ComboBoxOptimization.SelectedIndex
        ' The delimiter text is saved whatever radio button is selected, so a custom delimiter is
        ' remembered even when it is not in use.
        AddInApp.Settings.Delimiter = TextBoxDelimiter.Text


        AddInApp.Settings.CommaDelimiter = RadioButtonComma.Checked
        AddInApp.Settings.OtherDelimiter = RadioButtonOther.Checked
        AddInApp.Settings.SemiColonDelimiter = RadioButtonSemicolon.Checked
        AddInApp.Settings.SpaceDelimiter = RadioButtonSpace.Checked
        AddInApp.Settings.TabDelimiter = RadioButtonTab.Checked

        AddInApp.Settings.MainFormTop = Me.Top
        AddInApp.Settings.MainFormLeft = Me.Left


        Try
            ' The text is converted to Double implicitly; if that fails, the previously saved
            ' DefaultZ is kept.
            AddInApp.Settings.DefaultZ = TextBoxDefaultZ.Text
        Catch ex As Exception

        End Try


        AddInApp.Settings.XPrefix = TextBoxXPrefix.Text
        AddInApp.Settings.YPrefix = TextBoxYPrefix.Text
        AddInApp.Settings.ZPrefix = TextBoxZPrefix.Text


        AddInApp.Settings.Save()
        Pts.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the preview rows, starting at the user's start row, into point objects and appends
    ''' them to the document's graphics collection. It then styles the new elements and, if asked,
    ''' builds a PTOP from them.
    ''' </summary>
    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
        Dim iCnt As Integer
        Dim iMax1 As Integer
        Dim iMax2 As Integer

        Dim vPoints() As EspritGeometry.ComPoint
        Dim vWork As Integer

        Dim iMaxReal As Long

        Dim Point As DSPoints.tblPointsRow

        Dim Ptop As Esprit.FeaturePtop

        ' If no points, abort
        If Pts.tblPoints.Rows.Count = 0 Then Exit Sub


        ' Get Max point in file for counter
        iMaxReal = Pts.tblPoints.Rows.Count

        ' Get User start row
        vWork = CInt(NumericUpDownStartRow.Value) - 1   ' *** make zero based
        ' Abort if going to underflow
        If Pts.tblPoints.Rows.Count <= vWork Then
            MessageBox.Show(My.Resources.IDS_5, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Processing = True

        ' ReDim takes an upper bound, so the array has one slot per row plus one. Slots for rows
        ' before the start row are left as Nothing.
        ReDim vPoints(CInt(iMaxReal))
        Try
            For Each Point In Pts.tblPoints.Rows
                If iCnt >= vWork Then   ' Start at user start line
                    vPoints(iCnt) = New EspritGeometry.ComPoint
                    vPoints(iCnt).SetXyz(Point.X, Point.Y, Point.Z)
                End If
                iCnt = iCnt + 1
            Next
        Catch ex As Exception
            ' If reading a row fails, its 1-based position is reported and nothing is added to the
            ' document.
            MessageBox.Show(My.Resources.IDS_6 & " " & CStr(iCnt + 1), My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Processing = False
            Exit Sub
        End Try
        ' Figure out where to put points
        ' 1) Get max number of segments, extract points
        iMax1 = AddInApp.espApplication.Document.GraphicsCollection.Count + 1
        ' 2) Add Points
        AddInApp.espApplication.Document.GraphicsCollection.AddElements(vPoints)
        ' 3) Get up to max new segment
        iMax2 = AddInApp.espApplication.Document.GraphicsCollection.Count

        ' 4) Color new points white
        For iCnt = iMax1 To iMax2
            With AddInApp.espApplication.Configuration.ConfigurationPoints
                ' Each new element takes the color and line weight from Esprit's point
                ' configuration, not a fixed color.
                AddInApp.espApplication.Document.GraphicsCollection(iCnt).Color = .Color
                AddInApp.espApplication.Document.GraphicsCollection(iCnt).LineWeight = .LineWeight
            End With
        Next
        If CheckBoxCreatePtop.Checked Then

            Ptop = Nothing

            For iCnt = iMax1 To iMax2
                ' Combine points into a PTOP
                If iCnt = (iMax1) Then
                    Ptop = AddInApp.espApplication.Document.FeaturePtops.Add(AddInApp.espApplication.Document.GraphicsCollection(iCnt))
                Else
                    Ptop.Add(AddInApp.espApplication.Document.GraphicsCollection(iCnt))
                End If
            Next
            If CheckBoxOptimizePtop.Checked Then
                ' The combo box index is passed directly as the optimization type, so the item
                ' order added in FrmMain_Load must match what Optimize expects.
                Ptop.Optimize(ComboBoxOptimization.SelectedIndex, 1)
            End If
            With AddInApp.espApplication.Configuration.ConfigurationFeaturePtops
                Ptop.Color = .Color
                Ptop.LineWeight = .LineWeight
                Ptop.LineType = .LineType
            End With
            ' Releases the COM reference to the feature once its properties are set; the feature
            ' stays in the document.
            Utilities.KillComObject(Ptop)
        End If
        ' Refresh makes the new points and the PTOP visible before the busy state is cleared.
        AddInApp.espApplication.Document.Refresh()

        Processing = False

    End Sub

    Private Sub CheckBoxCreatePtop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCreatePtop.CheckedChanged
        ' Optimization options only apply to a created PTOP, so they are disabled when creation is
        ' off.
        CheckBoxOptimizePtop.Enabled = CheckBoxCreatePtop.Checked
        ComboBoxOptimization.Enabled = CheckBoxCreatePtop.Checked
        LabelOptimizationType.Enabled = CheckBoxCreatePtop.Checked
    End Sub

    Private Sub CheckBoxOptimizePtop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOptimizePtop.CheckedChanged
        ComboBoxOptimization.Enabled = CheckBoxOptimizePtop.Checked
        LabelOptimizationType.Enabled = CheckBoxOptimizePtop.Checked
    End Sub

    Private Sub TextBoxXPrefix_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxXPrefix.Validating
        OpenFile(True)
    End Sub

    Private Sub TextBoxYPrefix_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxYPrefix.Validating
        OpenFile(True)
    End Sub

    Private Sub TextBoxZPrefix_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxZPrefix.Validating
        OpenFile(True)
    End Sub

    ''' <summary>
    ''' A non-numeric entry keeps focus in the box with the text selected and skips the reload. A
    ''' valid one is reformatted to four decimals, then the file is reloaded with it.
    ''' </summary>
    Private Sub TextBoxDefaultZ_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxDefaultZ.Validating
        Try
            Dim dZ As Double = CDbl(TextBoxDefaultZ.Text)
            TextBoxDefaultZ.Text = Format(dZ, "###0.0000")
        Catch ex As Exception
            MessageBox.Show(My.Resources.IDS_37, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBoxDefaultZ.Focus()
            TextBoxDefaultZ.SelectAll()
            Exit Sub
        End Try

        OpenFile(True)

    End Sub

    Private Sub TextBoxDelimiter_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxDelimiter.Validating
        OpenFile(True)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Seg As Esprit.Segment

        Seg = AddInApp.espApplication.Document.Segments(1)
        ' ToWin32 gives a signed Win32 color value, which is converted to an unsigned integer for
        ' the segment's Color property.
        Seg.Color = System.Convert.ToUInt32(System.Drawing.ColorTranslator.ToWin32(System.Drawing.Color.Goldenrod))
    End Sub
End Class
