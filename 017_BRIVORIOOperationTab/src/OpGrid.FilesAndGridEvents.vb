' Writes the grid's selected rows out to files and handles the grid's mouse, selection and
' drag-drop events. Operation rows are saved as a process file and tool rows as a tool file, each
' through a save dialog unless a path is passed in. The clipboard copy sends both through a temp
' file named by GetUniqueCopyFileName and puts that file on the clipboard as a file drop.
' ExportGrid writes the exportable columns as quoted text. The event handlers share flags such as
' m_IngnoreSelectionChange, m_InGroupChange and m_InSimulation with the rest of the class to stop
' re-entry and to block changes during simulation.
Imports System.Runtime.InteropServices
Imports System.Linq
Imports System.ComponentModel
Imports System.IO

Imports EspritConstants
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Friend Class OpGrid
    Inherits System.Windows.Forms.UserControl

#Region "Implementation"

    ''' <summary>
    ''' Saves the Technology of each selected operation row (tool rows excluded) into one process
    ''' file via TechnologyUtilityClass.SaveProcess. An empty FileName brings up a save dialog;
    ''' cancelling it leaves FileName empty, so nothing is written. Save errors are shown in a
    ''' message box rather than thrown.
    ''' </summary>
    Private Sub SavePRC(ByVal FileName As String)
        Dim Doc As Esprit.Document = AddInApp.espApplication.Document

        If FileName = "" OrElse FileName = String.Empty Then
            ' Static, so the folder last saved to is remembered between calls for the life of the
            ' control. It is seeded from the configured process-file folder only on first use.
            Static InitialDirectory As String = ""
            Dim Config As Esprit.Configuration = AddInApp.espApplication.Configuration
            If InitialDirectory = "" Then
                InitialDirectory = Config.GetFileDirectory(espFileType.espPartProcessFile)
            End If
            Config = Nothing

            Dim Dlg As New SaveFileDialog
            With Dlg
                .InitialDirectory = InitialDirectory
                .Filter = My.Resources.PRCSaveDlgFilter & " (*.prc)|*.prc"
                .RestoreDirectory = True
                .Title = My.Resources.PRCSaveDlgTitle
                .AddExtension = True
            End With
            If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                FileName = Dlg.FileName
                ' Remember the chosen folder so the next dialog opens there.
                InitialDirectory = IO.Path.GetDirectoryName(FileName)
            End If
            Dlg.Dispose()
        End If

        If FileName <> "" Then
            Dim Ops As Esprit.Operations = Doc.Operations

            Dim Items As List(Of OperationItem) = GetSelectedOpItems(SelectedType.OperationsOnly)
            ' With no selected operations nothing is saved, even when a name was passed in, so
            ' CopyPRCFileToClipboard then finds no file.
            If Items.Count = 0 Then Exit Sub

            Dim Techs(Items.Count - 1) As ValvaFen.Technology
            Dim Op As Esprit.Operation
            For i As Integer = 0 To Items.Count - 1
                ' Item keys index the document's Operations collection, and Techs keeps the same
                ' order as Items.
                Op = Ops.Item(Items.Item(i).Key)
                Techs(i) = Op.Technology
                Op = Nothing
            Next 'i

            Dim TechU As New ValvaFen.TechnologyUtilityClass
            Try
                TechU.SaveProcess(Techs, FileName)
            Catch ex As Exception
                MessageBox.Show(My.Resources.Error_SaveFile & vbCrLf & vbCrLf & ex.Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' Drop the references to the technology objects once saving is done, so this method
            ' does not keep them alive.
            For i As Integer = 0 To Techs.Length - 1
                Techs(i) = Nothing
            Next 'i
            TechU = Nothing
            Ops = Nothing
        End If
        Doc = Nothing

    End Sub

    Private Sub SaveTools()
        SaveTools("")
    End Sub
    ''' <summary>
    ''' Same flow as SavePRC, but for tool rows. Each item's ToolId looks up the document's Tools
    ''' collection, and the array is saved as a tool file. The no-argument overload always prompts
    ''' for a name.
    ''' </summary>
    Private Sub SaveTools(ByVal FileName As String)
        Dim Doc As Esprit.Document = AddInApp.espApplication.Document

        If FileName = "" OrElse FileName = String.Empty Then
            ' A separate static from the one in SavePRC, so tool saves and process saves each
            ' remember their own folder. This one is seeded from the configured tool-file folder.
            Static InitialDirectory As String = ""
            Dim Config As Esprit.Configuration = AddInApp.espApplication.Configuration
            If InitialDirectory = "" Then
                InitialDirectory = Config.GetFileDirectory(espFileType.espToolFile)
            End If
            Config = Nothing

            Dim Dlg As New SaveFileDialog
            With Dlg
                .InitialDirectory = InitialDirectory
                .Filter = My.Resources.ToolSaveDlgFilter & " (*.etl)|*.etl"
                .RestoreDirectory = True
                .Title = My.Resources.ToolSaveDlgTitle
                .AddExtension = True
            End With
            If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                FileName = Dlg.FileName
                InitialDirectory = IO.Path.GetDirectoryName(FileName)
            End If
            Dlg.Dispose()
        End If

        If FileName <> "" Then
            Dim Items As List(Of OperationItem) = GetSelectedOpItems(SelectedType.ToolsOnly)
            If Items.Count = 0 Then Exit Sub

            Dim Ops As Esprit.Operations = Doc.Operations
            Dim Tools As EspritTools.Tools = Doc.Tools

            If Items.Count = 0 Then Exit Sub

            Dim Techs(Items.Count - 1) As ValvaFen.Technology
            Dim Tech As ValvaFen.Technology
            For i As Integer = 0 To Items.Count - 1
                ' The Tools item is assigned straight into a Technology variable, so every
                ' selected tool must be usable as one for SaveProcess.
                Tech = Tools.Item(Items.Item(i).ToolId)
                Techs(i) = Tech
                Tech = Nothing
            Next 'i

            Dim TechU As New ValvaFen.TechnologyUtilityClass
            Try
                If Techs.Length > 0 Then
                    TechU.SaveProcess(Techs, FileName)
                End If
            Catch ex As Exception
                MessageBox.Show(My.Resources.Error_SaveFile & vbCrLf & vbCrLf & ex.Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            For i As Integer = 0 To Techs.Length - 1
                Techs(i) = Nothing
            Next 'i
            TechU = Nothing
            Ops = Nothing
        End If
        Doc = Nothing

    End Sub

    ''' <summary>
    ''' Puts the selected rows on the clipboard as a file. Operations become a temporary .prc file;
    ''' when AllItemsAreTools is true they become a temporary .etl file instead. SavePRC and
    ''' SaveTools get an explicit name, so no dialog appears. The clipboard then holds a FileDrop
    ''' entry pointing at that file.
    ''' </summary>
    Private Sub CopyPRCFileToClipboard()

        Dim FName As String = ""
        If File.Exists(FName) Then File.Delete(FName)

        If Not AllItemsAreTools() Then
            Dim Items As List(Of OperationItem) = GetSelectedOpItems(SelectedType.OperationsOnly)
            If Items.Count = 0 Then Exit Sub

            FName = GetUniqueCopyFileName(".prc")
            ' A failed delete of a leftover file is ignored; any real problem shows up when the
            ' save runs.
            If File.Exists(FName) Then
                Try
                    File.Delete(FName)
                Catch ex As Exception
                End Try
            End If
            SavePRC(FName)
        Else
            'Tools
            Dim Items As List(Of OperationItem) = GetSelectedOpItems(SelectedType.ToolsOnly)
            If Items.Count = 0 Then
                Exit Sub
            End If
            FName = GetUniqueCopyFileName(".etl")
            If File.Exists(FName) Then
                Try
                    File.Delete(FName)
                Catch ex As Exception
                End Try
            End If
            SaveTools(FName)
        End If

        ' Only a file that the save actually produced goes to the clipboard. An empty selection or
        ' a failed save leaves the clipboard as it was.
        If File.Exists(FName) Then
            ' FileDrop data is a string array, even for a single file.
            Dim arrFiles(0) As String
            arrFiles(0) = FName

            Dim dataObject As New DataObject
            dataObject.SetData(DataFormats.FileDrop, arrFiles)
            ' Clipboard calls can throw when another process holds the clipboard. Both failures
            ' are swallowed, so a failed copy gives the user no message.
            Try
                Clipboard.Clear()
            Catch ex As Exception

            End Try
            Try
                Clipboard.SetDataObject(dataObject)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Marks operation rows as grouped in the document. Invert=False groups every operation row and
    ''' Invert=True toggles each one; tool rows are skipped. GroupChanged and one document refresh
    ''' follow, all inside BeginUpdate/EndUpdate so the grid repaints once.
    ''' </summary>
    Friend Sub SelectAll(ByVal Invert As Boolean)
        Grid.BeginUpdate()

        For Each r As UltraGridRow In Grid.Rows
            Dim Item As OperationItem = CType(r.ListObject, OperationItem)
            If Not Item.IsTool Then
                Dim Op As Esprit.Operation = AddInApp.espApplication.Document.Operations.Item(Item.Key)
                If Invert Then
                    Op.Grouped = Not Op.Grouped
                Else
                    Op.Grouped = True
                End If
                Op = Nothing
            End If
        Next 'r

        GroupChanged()
        AddInApp.espApplication.Document.Refresh()
        Grid.EndUpdate()
    End Sub

    ''' <summary>
    ''' Builds a path in the host's temp folder. GetTempFileName creates a real empty file in the
    ''' system temp folder, which is deleted at once so that only its random name is kept. Example:
    ''' tmp3A1F.tmp with ".prc" becomes tmp3A1F.prc, joined to TempDir by plain concatenation, so
    ''' TempDir must already end with a separator.
    ''' </summary>
    Private Function GetUniqueCopyFileName(ByVal Extension As String) As String

        Dim FName As String = Path.GetTempFileName()
        File.Delete(FName)
        FName = Path.GetTempFileName() 'Generate extra to improve randomization
        File.Delete(FName)
        FName = Path.GetFileName(FName)
        FName = Path.ChangeExtension(FName, Extension)
        FName = AddInApp.espApplication.TempDir & FName
        Return FName

    End Function

    ''' <summary>
    ''' Writes the grid to a text file chosen by the user: a header line of column captions, then
    ''' one line per root-band row. Only columns not excluded from the column chooser and not
    ''' holding images are written, in band column order. Every caption and value is wrapped in
    ''' double quotes.
    ''' </summary>
    Friend Sub ExportGrid()

        Static InitialDirectory As String = ""
        Dim Config As Esprit.Configuration = AddInApp.espApplication.Configuration
        If InitialDirectory = "" Then
            InitialDirectory = Config.GetFileDirectory(espFileType.espPartProcessFile)
        End If
        Config = Nothing

        Dim FName As String = ""
        Dim Dlg As New SaveFileDialog
        With Dlg
            .InitialDirectory = InitialDirectory
            .Filter = My.Resources.GridSaveDlgFilterCSV & " (*.csv)|*.csv|" &
                My.Resources.GridSaveDlgFilterTab & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .Title = My.Resources.GridSaveDlgTtile
            .AddExtension = True
        End With
        If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FName = Dlg.FileName
            InitialDirectory = IO.Path.GetDirectoryName(FName)
        End If
        Dlg.Dispose()

        Dim ColCount As Integer = 0
        If FName <> "" Then
            Dim AddString As String = ","
            ' The separator follows the chosen extension: a comma for .csv, and a tab for .txt or
            ' any other extension.
            Select Case LCase(IO.Path.GetExtension(FName))
                Case ".csv"
                    AddString = ","
                Case ".txt"
                    AddString = vbTab
                Case Else
                    AddString = vbTab
            End Select

            Dim TextData As New Text.StringBuilder
            For Each C As UltraGridColumn In Grid.DisplayLayout.Bands(0).Columns
                ' ExcludeFromColumnChooser also serves as the export filter, so columns excluded
                ' in SetColumnChooserVisiblity never reach the file. This applies only if that
                ' routine has run, which ShowColumnChooser ensures.
                If C.ExcludeFromColumnChooser <> ExcludeFromColumnChooser.True Then
                    If C.DataType IsNot GetType(Image) Then
                        If ColCount > 0 Then
                            TextData.Append(AddString)
                        End If
                        TextData.Append(""""c)
                        TextData.Append(C.Header.Caption)
                        TextData.Append(""""c)
                        ColCount += 1
                    End If
                End If
            Next 'c
            TextData.AppendLine()

            For Each Row As UltraGridRow In Grid.Rows
                ColCount = 0
                For Each C As UltraGridColumn In Grid.DisplayLayout.Bands(0).Columns
                    If C.ExcludeFromColumnChooser <> ExcludeFromColumnChooser.True Then
                        If C.DataType IsNot GetType(Image) Then
                            If ColCount > 0 Then
                                TextData.Append(AddString)
                            End If
                            TextData.Append(""""c)
                            ' Embedded quotes are doubled, the usual CSV escape. For example, the
                            ' value 5" drill is written as "5"" drill".
                            TextData.Append(Replace(CType(Row.Cells(C.Key).Value, String), """", """"""))
                            TextData.Append(""""c)
                            ColCount += 1
                        End If
                    End If
                Next 'c
                TextData.AppendLine()
            Next 'Row

            Try
                ' The whole text is built in memory and written in one call; write errors are
                ' reported in a message box.
                IxriRia.FileIO.WriteTextFile(FName, TextData.ToString, False)
            Catch ex As Exception
                MessageBox.Show(My.Resources.Error_SaveFile & vbCrLf & vbCrLf & ex.Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Sets which columns the chooser offers, which also decides what ExportGrid writes. Internal
    ''' bookkeeping columns are always excluded. Tool columns are excluded in general mode and
    ''' offered in milling mode. Any other m_Mode leaves the tool columns as they were.
    ''' </summary>
    Private Sub SetColumnChooserVisiblity()
        With Grid.DisplayLayout.Bands(0)
            .Columns("Key").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
            .Columns("TechnologyType").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
            .Columns("IsTool").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
            .Columns("IsSimulating").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
            .Columns("IsSuppressed").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
            .Columns("CycleTime").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
        End With

        Select Case m_Mode
            Case espMachiningType.espMTGeneral
                With Grid.DisplayLayout.Bands(0)
                    .Columns("ToolComment").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
                    .Columns("ToolNumber").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
                    .Columns("ToolId").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
                    .Columns("ToolStyle").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
                    .Columns("Angle1").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
                    .Columns("Angle2").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
                End With
            Case espMachiningType.espMTMilling
                With Grid.DisplayLayout.Bands(0)
                    .Columns("ToolComment").ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                    .Columns("ToolNumber").ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                    .Columns("ToolId").ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                    .Columns("ToolStyle").ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                    .Columns("Angle1").ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                    .Columns("Angle2").ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Refreshes the exclusions for the current mode before showing the dialog. The column layout
    ''' is saved after the dialog closes, even if showing it threw.
    ''' </summary>
    Private Sub ShowColumnChooser()

        SetColumnChooserVisiblity()

        Dim ColChooser As New FrmFieldChooser(UltraGrid1)
        Try
            ColChooser.ShowDialog(Me)
        Catch ex As Exception
        End Try
        SaveColumnsSettings()
        ColChooser.Dispose()
    End Sub

#End Region

#Region "Grid Events"

    Private Sub UltraGrid1_AfterColPosChanged(ByVal sender As Object, ByVal e As UltraWinGrid.AfterColPosChangedEventArgs) Handles UltraGrid1.AfterColPosChanged
        ' Column moves made while m_SettingMode is true are not saved as settings.
        If m_SettingMode Then Exit Sub
        SaveColumnsSettings()
    End Sub

    ''' <summary>
    ''' When the selection contains operations, its tool rows are deselected, so a mixed selection
    ''' keeps only operations; a tools-only selection is left as is. m_IngnoreSelectionChange is
    ''' raised while deselecting so the nested AfterSelectChange events return at once. It is
    ''' cleared even when nothing changed, and GroupSelectedOps then runs.
    ''' </summary>
    Private Sub UltraGrid_AfterSelectChange(ByVal sender As Object, ByVal e As UltraWinGrid.AfterSelectChangeEventArgs) Handles UltraGrid1.AfterSelectChange
        If m_IngnoreSelectionChange Then Exit Sub
        If m_InGroupChange Then Exit Sub

        InGridSelectionChange = True

        'Remove tool from selection
        Dim SelOps As List(Of OperationItem) = GetSelectedOpItems(SelectedType.OperationsOnly)
        If SelOps.Count > 0 Then
            m_IngnoreSelectionChange = True
            ' Copy the selected rows to a list first, because deselecting a row changes
            ' Grid.Selected.Rows during the loop.
            For Each Row As UltraGridRow In Grid.Selected.Rows.Cast(Of UltraGridRow)().ToList()
                If CType(Row.Cells("IsTool").Value, Boolean) Then
                    Row.Selected = False
                End If
            Next 'Row
        End If
        m_IngnoreSelectionChange = False

        GroupSelectedOps()

    End Sub

    Private Sub UltraGrid1_InitializeRow(ByVal sender As Object, ByVal e As UltraWinGrid.InitializeRowEventArgs) Handles UltraGrid1.InitializeRow
        SetRowGui(e.Row)
    End Sub

    ''' <summary>
    ''' A right-click on a column header opens the header context menu at the mouse point. Any other
    ''' button on the "Image" header groups every operation via SelectAll(False). Clicks outside a
    ''' header do nothing, and ElementFromPoint or GetAncestor failures count as no element. The
    ''' header found stays in m_CurrentHElement after the handler returns.
    ''' </summary>
    Private Sub UltraGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid1.MouseUp
        Dim P As New Point(e.X, e.Y)

        'ensure that the mouse if on a header and find it
        Dim DropTarget As UIElement = Nothing
        Try
            DropTarget = DirectCast(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(P)
        Catch ex As Exception
        End Try
        If DropTarget Is Nothing Then Exit Sub

        m_CurrentHElement = Nothing
        Try
            m_CurrentHElement = CType(DropTarget.GetAncestor(GetType(HeaderUIElement)), UltraWinGrid.HeaderUIElement)
        Catch ex As Exception
        End Try

        If m_CurrentHElement Is Nothing Then Exit Sub

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenuHeader.Show(Grid, P)
        Else
            If m_CurrentHElement.Header.Column.Key = "Image" Then
                SelectAll(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' While m_InSimulation is true every selection change is cancelled, so the selection stays
    ''' fixed.
    ''' </summary>
    Private Sub UltraGrid1_BeforeSelectChange(ByVal sender As Object, ByVal e As UltraWinGrid.BeforeSelectChangeEventArgs) Handles UltraGrid1.BeforeSelectChange
        If m_InSimulation Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' A right-click on an unselected row makes it the only selected row. Two cases keep the
    ''' current selection: the clicked row is already selected (so a multi-selection survives), or
    ''' it is a tool row while OpSelected() is true. This handler does nothing during simulation.
    ''' </summary>
    Private Sub UltraGrid1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid1.MouseDown
        If m_InSimulation Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim P As New Point(e.X, e.Y)

            'ensure that the mouse if on a row and find it
            Dim DropTarget As UIElement = DirectCast(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(P)

            'must be on a row
            Dim RowUIElement As RowUIElement = Nothing
            Try
                RowUIElement = CType(DropTarget.GetAncestor(GetType(UltraWinGrid.RowUIElement)), UltraWinGrid.RowUIElement)
            Catch ex As Exception
            End Try
            If Not RowUIElement Is Nothing Then
                If RowUIElement.Row.Selected Then
                    Exit Sub
                End If
                If CType(RowUIElement.Row.Cells("IsTool").Value, Boolean) Then
                    If OpSelected() Then
                        Exit Sub
                    End If
                End If
                Grid.Selected.Rows.Clear()
                RowUIElement.Row.Selected = True
            End If
        End If
    End Sub

#End Region

#Region "Drag and Drop"

    ''' <summary>
    ''' Draw filter that paints the drop line; DragDrop reads its last valid row and its line
    ''' position to place the dropped rows.
    ''' </summary>
    Private WithEvents m_GridDragDropDrawHandler As UltraGridDropHightLightDrawFilter

    Friend Property DragDropInitiatedFromGrid() As Boolean
        Get
            Return m_InGridDragDrop
        End Get
        Set(ByVal value As Boolean)
            m_InGridDragDrop = value
        End Set
    End Property

    Friend Property InDragDrop() As Boolean
        Get
            Return m_InDragDrop
        End Get
        Set(ByVal value As Boolean)
            m_InDragDrop = value
        End Set
    End Property

    Private Sub UltraGrid1_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraGrid1.DragLeave
        m_GridDragDropDrawHandler.ClearDropHighlight()
    End Sub

    ''' <summary>
    ''' Both drag flags are cleared first, so they reset even when the drop is ignored. Only an
    ''' above-row or below-row line position leads to DropReorder, with BeforeRow choosing the side
    ''' of LastHintDropRow.
    ''' </summary>
    Private Sub UltraGrid1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragDrop
        DragDropInitiatedFromGrid = False
        InDragDrop = False
        ' remove the drop HighLight
        Dim BeforeRow As Boolean
        Dim LastHintDropRow As UltraGridRow = m_GridDragDropDrawHandler.LastValidDropRow

        Select Case m_GridDragDropDrawHandler.DropLinePosition
            Case DropLinePosition.AboveRow
                BeforeRow = True
            Case DropLinePosition.BelowRow
                BeforeRow = False
            Case Else ' avoid a move operation
                Exit Sub
        End Select
        m_GridDragDropDrawHandler.ClearDropHighlight()
        DropReorder(LastHintDropRow, BeforeRow)
    End Sub

    ''' <summary>
    ''' Only drags started from this grid are accepted, as moves. Drags from any other source, such
    ''' as files, get no effect, so DragDrop never fires for them.
    ''' </summary>
    Private Sub UltraGrid1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragEnter
        If DragDropInitiatedFromGrid Then
            e.Effect = DragDropEffects.Move
            Exit Sub
        End If
        e.Effect = DragDropEffects.None
    End Sub

#End Region

End Class 'OpGrid
