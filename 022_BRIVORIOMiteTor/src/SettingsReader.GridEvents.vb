' Handles the settings form's list and grid events and the helpers they use. Surface finish items
' and feedrate and offset cells are shown multiplied by UnitFactor, with numbers parsed through
' mCi, and grid data errors cancel the edit. Clicking an editable precision column or its cells
' refilters Op.CutSettingsKey.DefaultView, calls UpdatePrecision, and reruns
' cbSurfaceFinish_SelectedIndexChanged with UpdatingPrecision and UpdatingCutsCount set for that
' call. Helpers pull distinct surface finish and precision values, average feedrates over rows
' after row 0, and build a three-group text summary of the first cut settings row. Feedrate, AIC
' and SFCC changes go out through ProvidedParamsChanged.
Imports BRIVORIO.DB
Imports BRIVORIO.MiteTor.IxriRia
Imports BRIVORIO.MiteTor.Methods
Imports BRIVORIO.MiteTor.MiteTor.Data

Partial Public Class SettingsReader
    Inherits Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses on cbAIC_SelectedIndexChanged and
    ''' cbSFCC_SelectedIndexChanged below can attach to them.
    ''' </summary>
    Private WithEvents cbAIC As StretchCombo
    Private WithEvents cbSFCC As StretchCombo

    Public Delegate Sub DefaultValueModifiedEventHandler()
    Public Delegate Sub DefaultValueUpdatedEventHandler()
    Public Delegate Sub ExpertSystemLaunchEventHandler()
    ''' <summary>
    ''' Parameters carry the changed table, the new value as text, and an ID that every handler in
    ''' this file passes empty.
    ''' </summary>
    Public Delegate Sub ProvidedParamsChangedEventHandler(table As DordatraEnums.Table, NewValueName As String, NewValueID As String)
    Public Delegate Sub ValueProvidedEventHandler()

#Region "DataModif"

#Region "DbClass"

    ''' <summary>
    ''' These views are Shared, so one set serves every SettingsReader instance, and Dispose on any
    ''' instance disposes them for all.
    ''' </summary>
    Shared dvMachine As DataView
    Shared dvMachiningFluid As DataView
    Shared dvWireDiameter As DataView
    Shared dvWorkpiece As DataView
    Shared dvMachiningType As DataView
    Shared dvNozzlePosition As DataView
    Shared dvThickness As DataView

    Private Sub cbSurfaceFinish_DrawItem(sender As Object,
                                         e As DrawItemEventArgs) Handles cbSurfaceFinish.DrawItem
        ' Index -1 comes when the combo has no item to draw, and nothing is painted then.
        If e.Index = -1 Then
            Return
        End If
        ' The raw value is read from the bound DataView at the row being drawn, in the
        ' DisplayMember column, so the combo must be bound to a DataView.
        Dim SurfaceFinish As Double = CType(
            cbSurfaceFinish.DataSource, DataView)(e.Index)(cbSurfaceFinish.DisplayMember)

        cbSurfaceFinish.SuspendLayout()

        e.DrawBackground()

        Dim cmbx = CType(sender, ComboBox)
        Dim sbrush As Brush
        If cmbx.Enabled Then
            ' One brush is kept across draws and replaced only when the item's fore color changes,
            ' with the old brush disposed first.
            If foreColorBrushSurfaceFinish Is Nothing Then
                foreColorBrushSurfaceFinish = New SolidBrush(e.ForeColor)
            ElseIf Not foreColorBrushSurfaceFinish.Color.Equals(e.ForeColor) Then
                foreColorBrushSurfaceFinish.Dispose()
                foreColorBrushSurfaceFinish = New SolidBrush(e.ForeColor)
            End If

            If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) Then
                sbrush = (SystemBrushes.HighlightText)
            Else
                sbrush = foreColorBrushSurfaceFinish
            End If
        Else
            e.Graphics.FillRectangle(SystemBrushes.Control, e.Bounds)
            sbrush = (SystemBrushes.GrayText)
        End If

        Dim cutString As Double = 0.0

        Dim cutStringF As String = ""
        ' Converted values get three decimals and unconverted ones get one. For example, 2.5 times
        ' 0.03937007874015748 rounds to 0.098 and shows as 0.098, while with a factor of 1 it
        ' shows as 2.5.
        If Not UnitFactor = 1.0 Then
            cutString = Math.Round(SurfaceFinish * UnitFactor, 3)
            cutStringF = Format(cutString, "#0.000")
        Else
            cutString = Math.Round(SurfaceFinish * UnitFactor, 1)
            cutStringF = Format(cutString, "#0.0")
        End If

        e.Graphics.DrawString(cutStringF, cbSurfaceFinish.Font,
                              sbrush, e.Bounds)
        e.DrawFocusRectangle()

        cbSurfaceFinish.ResumeLayout()
    End Sub

#End Region

    Private Sub DataGridViewFeedrate_CellFormatting(
        sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridViewFeedrate.CellFormatting
        ' The cell text is parsed with mCi, scaled by UnitFactor and rounded to six places; for
        ' example, 100 becomes 3.937008 with UnitFactor 0.03937007874015748. Setting e.Value
        ' changes only what the cell shows, not the bound data.
        e.Value = Math.Round((Double.Parse(CType(e.Value, String), mCi) * (UnitFactor)), 6)
    End Sub

    Private Sub DataGridViewOffset_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridViewOffset.CellFormatting
        ' The value is rounded to five places here, while the column format below shows six
        ' decimals when converting and five when UnitFactor is 1. The format is set again on every
        ' formatting pass, so it follows UnitFactor.
        e.Value = Math.Round((Double.Parse(CType(e.Value, String), mCi) * (UnitFactor)), 5)
        If (Not (UnitFactor = 1)) Then
            DataGridViewOffset.Columns("Offset").DefaultCellStyle.Format = "##,#0.000000"
        Else
            DataGridViewOffset.Columns("Offset").DefaultCellStyle.Format = "##,#0.00000"
        End If
    End Sub

    Private Sub DataGridViewCutsSettings_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridViewCutsSettings.DataError
        ' Handling DataError keeps the grid from showing its default error dialog. CancelEdit
        ' drops the rejected value and restores the cell's last committed content. The handlers
        ' below do the same for the other grids.
        DataGridViewCutsSettings.CancelEdit()
    End Sub

    Private Sub DataGridViewOffset_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridViewOffset.DataError
        DataGridViewOffset.CancelEdit()
    End Sub

    Private Sub DataGridViewFeedrate_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridViewFeedrate.DataError
        DataGridViewFeedrate.CancelEdit()
    End Sub

    Private Sub DataGridViewCutData_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridViewCutData.DataError
        DataGridViewCutData.CancelEdit()
    End Sub

    Private Sub DataGridViewAic_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridViewAic.DataError
        DataGridViewAic.CancelEdit()
    End Sub

    Private Sub DataGridViewPrecision_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridViewPrecision.DataError
        DataGridViewPrecision.CancelEdit()
    End Sub

    ''' <summary>
    ''' KCode is a character code in text form, and CDbl turns it back into a number. Digits 48 to
    ''' 57 are let through, and so are 8, 44, 45 and 46 (backspace, comma, minus, period). For
    ''' example, '7' gives 55 and False, so the key is kept, while 'x' gives 120 and True.
    ''' </summary>
    Private Function TrapKey(KCode As String) _
        As Boolean
        'Returns true if given characters is not anumeric or one of these (0...9, '.', '-')
        If ((CDbl(KCode) >= 48) And (CDbl(KCode) <= 57)) Or (KCode = "8") Or (KCode = "44") Or (KCode = "45") Or
           (KCode = "46") Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub TextBoxClearance_KeyPress(
        sender As Object, e As KeyPressEventArgs) Handles TextBoxClearance.KeyPress
        ' Asc gives the key's code, which is passed as text to TrapKey; setting Handled to True
        ' drops the key before it reaches the text box.
        e.Handled = TrapKey(Asc(e.KeyChar))
    End Sub

    Private Sub TextBoxClearance_Validating(
        sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBoxClearance.Validating
    End Sub

    ''' <summary>
    ''' Only rows from index 1 onward are averaged, and row 0 is left out. With fewer than two rows,
    ''' EAFeedrate and the result are both 0. The result is the average divided by the row count
    ''' once more, as DordatraAverageFeedrate gives the harmonic mean divided by it: the caller
    ''' scales each cut by their ratio only.
    ''' </summary>
    Private Function BrivorioAverageFeedrate(dv As DataView) _
        As Double
        ' EAFeedrate is a class field: after this call it holds the plain average of the
        ' midpoints, one division short of the returned value.
        EAFeedrate = 0

        If dv Is Nothing OrElse dv.Count <= 1 Then Return 0
        For i As Integer = 1 To dv.Count - 1
            ' Each row adds its midpoint, (VMin + VMax) / 2, with both parsed through mCi.
            EAFeedrate += (Double.Parse(dv(i)("VMin").ToString(), mCi) + Double.Parse(dv(i)("VMax").ToString(), mCi)) * 1 / 2
        Next


        ' For example, rows 1 and 2 with VMin/VMax of 1/3 and 3/5 have midpoints 2 and 4, so
        ' EAFeedrate becomes 6 / 2 = 3 and the function returns 3 / 2 = 1.5.
        EAFeedrate = Math.Round(EAFeedrate / (dv.Count - 1), 5)
        Return Math.Round(EAFeedrate / (dv.Count - 1), 5)
    End Function

    Private Function GetSurfaceFinishList(cutsTable As DataTable) As List(Of Double)
        Dim result As New List(Of Double)()

        ' Keeps each distinct Ry value once, in table row order, parsed with mCi. Duplicates are
        ' found by exact Double equality, and an empty table gives an empty list.
        For Each row As DataRow In cutsTable.Rows
            If result.Contains(Double.Parse(row("Ry").ToString(), mCi)) Then Continue For

            result.Add(Double.Parse(row("Ry").ToString(), mCi))
        Next

        Return result
    End Function

    Private Function GetCutsPrecisionList(cutsTable As DataTable) As List(Of Integer)
        ' Only current rows that match SurfaceFinishFilter are read, and each Precision value is
        ' kept once, in view order; with no match the list is empty.
        Dim filtredTable = New DataView(cutsTable,
                                        SurfaceFinishFilter, "",
                                        DataViewRowState.CurrentRows)

        Dim result As New List(Of Integer)()
        If (filtredTable.Count <= 0) Then Return result

        For i As Integer = 0 To filtredTable.Count - 1 Step 1
            If result.Contains(CInt(filtredTable(i)("Precision"))) Then Continue For
            result.Add(CInt(filtredTable(i)("Precision")))
        Next

        Return result
    End Function

    Private Function GetUpdatedCutsPrecisionList(cutsTable As DataTable) As List(Of Integer)
        ' The two filters are joined with no separator, so CutsCountFilter must be empty or start
        ' with its own connective for the row filter to parse. The list is then built as in
        ' GetCutsPrecisionList.
        Dim filtredTable = New DataView(cutsTable,
                                        SurfaceFinishFilter + CutsCountFilter,
                                        "",
                                        DataViewRowState.CurrentRows)
        Dim result As New List(Of Integer)()
        If (filtredTable.Count <= 0) Then Return result

        For i As Integer = 0 To filtredTable.Count - 1 Step 1
            If result.Contains(CInt(filtredTable(i)("Precision"))) Then Continue For
            result.Add(CInt(filtredTable(i)("Precision")))
        Next

        Return result
    End Function

    ''' <summary>
    ''' Returns 1 / sum(1 / midpoint) over rows 1 onward, which is the speed that covers one length
    ''' in the summed time of all those rows. Example: midpoints 2 and 4 give 1 / (0.5 + 0.25) =
    ''' 1.33333. A missing view or one without rows after row 0 gives 0.
    ''' </summary>
    Private Function DordatraAverageFeedrate(dv As DataView) _
        As Double
        Dim InverseSum As Double = 0

        If dv Is Nothing OrElse dv.Count <= 1 Then Return 0
        For i As Integer = 1 To dv.Count - 1
            ' 2 / (VMin + VMax) is the inverse of the row's midpoint. A row whose VMin + VMax is 0
            ' adds an infinite term, which makes the result 0.
            InverseSum += 2 /
                                     (Double.Parse(dv(i)("VMin").ToString(), mCi) +
                                      Double.Parse(dv(i)("VMax").ToString(), mCi))
        Next
        Return Math.Round(1 / InverseSum, 5)
    End Function

    Private Function CreateCutSettingsComments() _
        As String
        Dim Dscript As String = ""
        ' Only row 0 of the grid is read, and an empty grid returns an empty string.
        If DataGridViewCutsSettings.Rows.Count = 0 Then Return Dscript

        ' Each number is formatted first and then right-aligned to five characters, so values line
        ' up across the three groups; for example, 0.25 becomes a space followed by 0.25.
        Dim UpCuts As String =
                String.Format("{0,5}",
                              Format(DataGridViewCutsSettings.Rows(0).Cells("UpperDice").Value, "#0.00"))
        Dim DnCuts As String =
                String.Format("{0,5}",
                              Format(DataGridViewCutsSettings.Rows(0).Cells("DownDice").Value, "#0.00"))
        Dim UpNozDist As String =
                String.Format("{0,5}",
                              Format(DataGridViewCutsSettings.Rows(0).Cells("UpperNozzleDistance").Value, "#0.0#"))
        Dim DnNozDist As String =
                String.Format("{0,5}",
                              Format(DataGridViewCutsSettings.Rows(0).Cells("DownNozzleDistance").Value, "#0.0#"))
        Dim UpNozDia As String =
                String.Format("{0,5}",
                              Format(DataGridViewCutsSettings.Rows(0).Cells("UpperNozzleDiameter").Value, "#0.0#"))
        Dim DnNozDia As String =
                String.Format("{0,5}",
                              Format(DataGridViewCutsSettings.Rows(0).Cells("DownNozzleDiameter").Value, "#0.0#"))
        Dim DnPs1 As String = String.Format("{0,5}", Format(DataGridViewCutsSettings.Rows(0).Cells("Ps1").Value, "#0.0#"))
        Dim DnPs2 As String = String.Format("{0,5}", Format(DataGridViewCutsSettings.Rows(0).Cells("Ps2").Value, "#0.0#"))
        Dim DnUp1 As String = String.Format("{0,5}", Format(DataGridViewCutsSettings.Rows(0).Cells("Up1").Value, "#0.0#"))
        Dim DnUp2 As String = String.Format("{0,5}", Format(DataGridViewCutsSettings.Rows(0).Cells("Up2").Value, "#0.0#"))
        Dim DnDn1 As String = String.Format("{0,5}", Format(DataGridViewCutsSettings.Rows(0).Cells("Dn1").Value, "#0.0#"))
        Dim DnDn2 As String = String.Format("{0,5}", Format(DataGridViewCutsSettings.Rows(0).Cells("Dn2").Value, "#0.0#"))
        ' Resistance is taken as text and TaperOffset with five decimals, and both are padded to
        ' ten characters in the output.
        Dim ResistanceCondition As String = CStr(DataGridViewCutsSettings.Rows(0).Cells("Resistance").Value)
        Dim TaperOffset As String =
                Format(DataGridViewCutsSettings.Rows(0).Cells("TaperOffset").Value, "#0.00000")
        Dim Spacing As String = " "
        Dim Colon As String = ":"
        Dim Period As String = "!"

        If DataGridViewCutsSettings.Rows.Count <> 0 Then
            ' The output is three parenthesized groups joined by semicolons, with '!' between the
            ' columns of each group. For example, the first group begins with an open parenthesis,
            ' the label Dice padded to eight characters, a colon, and then the two dice values.
            Dscript = Dscript & "(" & Spacing & String.Format("{0,8}", "Dice") & Spacing & Colon & Spacing & UpCuts &
                      Spacing & DnCuts & Spacing & Period & Spacing & "Ps" & Spacing & DnPs1 & Spacing & DnPs2 & Spacing &
                      Period & Spacing & String.Format("{0,14}", "Resi.:") & Spacing &
                      String.Format("{0,10}", ResistanceCondition) & Spacing & ")"
            Dscript = Dscript & ";"

            Dscript = Dscript & "(" & Spacing & String.Format("{0,8}", "Nozzle") & Spacing & Colon & Spacing & UpNozDia &
                      Spacing & DnNozDia & Spacing & Period & Spacing & "Up" & Spacing & DnUp1 & Spacing & DnUp2 & Spacing &
                      Period & Spacing & String.Format("{0,14}", "Taper Offset :") & Spacing &
                      String.Format("{0,10}", TaperOffset) & Spacing & ")"
            Dscript = Dscript & ";"

            Dscript = Dscript & "(" & Spacing & String.Format("{0,8}", "Distance") & Spacing & Colon & Spacing & UpNozDist &
                      Spacing & DnNozDist & Spacing & Period & Spacing & "Dn" & Spacing & DnDn1 & Spacing & DnDn2 & Spacing &
                      Period & Spacing & ")"
        End If
        Return Dscript
    End Function

    Private Sub DataGridViewPrecision_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewPrecision.ColumnHeaderMouseClick
        ' Column index i stands for precision i + 1, and the highlight and refresh run only for
        ' precisions in RestrictedPrecisionList.
        If (RestrictedPrecisionList.Contains(e.ColumnIndex + 1)) Then
            ' Editable columns are reset to the window color, with the clicked one yellow, and
            ' read-only columns get the button face color.
            For Each item As DataGridViewColumn In DataGridViewPrecision.Columns
                If Not item.[ReadOnly] Then
                    If item.Index = e.ColumnIndex Then
                        item.DefaultCellStyle.BackColor = Color.Yellow
                    Else
                        item.DefaultCellStyle.BackColor = SystemColors.Window
                    End If
                Else
                    item.DefaultCellStyle.BackColor = SystemColors.ButtonFace
                End If
            Next

            If _
                (Not DataGridViewPrecision.Columns(e.ColumnIndex).[ReadOnly]) _
                Then
                ' DefaultView is the table's single shared view, so this RowFilter applies to
                ' every user of Op.CutSettingsKey.DefaultView. For example, clicking column index
                ' 2 puts "precision =3 " after SurfaceFinishFilter and before CutsCountFilter.
                dvCutSettings = Op.CutSettingsKey.DefaultView
                dvCutSettings.RowFilter = SurfaceFinishFilter + " And " + "precision =" + (e.ColumnIndex + 1).ToString() +
                                          " " +
                                          CutsCountFilter

                UpdatePrecision(CType((e.ColumnIndex + 1), String))

                ' The two flags are True only for the length of this direct call to
                ' cbSurfaceFinish_SelectedIndexChanged and are cleared right after it returns.
                UpdatingPrecision = True
                UpdatingCutsCount = True
                cbSurfaceFinish_SelectedIndexChanged(sender, New EventArgs())
                UpdatingCutsCount = False
                UpdatingPrecision = False
            End If
        End If
    End Sub

    Private Sub txtFeedrate_Validating(
        sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFeedrate.Validating
        ' Parsing uses mCi, so text that is not a number in that culture is left as typed.
        ' Rewriting Text raises txtFeedrate_TextChanged again whenever the result differs.
        Dim value As Double
        If Double.TryParse(txtFeedrate.Text, System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, mCi, value) Then
            txtFeedrate.Text = Format(value, "#0.00000")
        End If
    End Sub

    Private Sub txtFeedrate_TextChanged(
        sender As Object, e As EventArgs) Handles txtFeedrate.TextChanged
        RaiseEvent ProvidedParamsChanged(table:=DordatraEnums.Table.AverageSpeed, NewValueName:=txtFeedrate.Text,
                                             NewValueID:="")
    End Sub

    Private Sub cbAIC_SelectedIndexChanged(
        sender As Object, e As EventArgs) Handles cbAIC.SelectedIndexChanged
        ' NewValueName gets the selected index converted to text, which is -1 when nothing is
        ' selected.
        RaiseEvent ProvidedParamsChanged(table:=DordatraEnums.Table.OutputAIC, NewValueName:=cbAIC.SelectedIndex,
                                             NewValueID:="")
    End Sub

    Private Sub cbSFCC_SelectedIndexChanged(
        sender As Object, e As EventArgs) Handles cbSFCC.SelectedIndexChanged
        RaiseEvent ProvidedParamsChanged(table:=DordatraEnums.Table.OutputSFCC, NewValueName:=cbSFCC.SelectedIndex,
                                             NewValueID:="")
    End Sub

    Private Sub DataGridViewPrecision_CellClick(
        sender As Object,
        e As DataGridViewCellEventArgs) Handles DataGridViewPrecision.CellClick
        ' Any exception from the steps below is caught and dropped with no message.
        Try
            ' A row index of -1 means a header click, which ColumnHeaderMouseClick handles.
            If (e.RowIndex = -1) Then
                Return
            End If
            ' The clicked cell is deselected so that the column color, not the grid selection,
            ' marks the chosen precision.
            DataGridViewPrecision.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = False
            If (RestrictedPrecisionList.Contains(e.ColumnIndex + 1)) Then

                For Each item As DataGridViewColumn In DataGridViewPrecision.Columns
                    If Not item.[ReadOnly] Then
                        If item.Index = e.ColumnIndex Then
                            item.DefaultCellStyle.BackColor = Color.Yellow
                        Else
                            item.DefaultCellStyle.BackColor = SystemColors.Window
                        End If
                    Else
                        item.DefaultCellStyle.BackColor = SystemColors.ButtonFace
                    End If
                Next

            End If

            ' Unlike the header click, this filter and refresh run for any editable column,
            ' whether or not its precision is in RestrictedPrecisionList.
            If _
                (Not DataGridViewPrecision.Columns(e.ColumnIndex).[ReadOnly]) _
                Then
                dvCutSettings = Op.CutSettingsKey.DefaultView
                dvCutSettings.RowFilter = SurfaceFinishFilter + " And " + "precision =" +
                                          (e.ColumnIndex + 1).ToString() +
                                          " " +
                                          CutsCountFilter

                UpdatePrecision(CType((e.ColumnIndex + 1), String))

                UpdatingPrecision = True
                UpdatingCutsCount = True
                cbSurfaceFinish_SelectedIndexChanged(sender, New EventArgs())
                UpdatingCutsCount = False
                UpdatingPrecision = False
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Temporary Fix : Warning: If used could cause cut settings override after rough truning aic modification"

    ''' <summary>
    ''' Overloads with the same signature hides Component.Dispose by name and signature. So this
    ''' cleanup runs only when Dispose is called through a SettingsReader reference, not through
    ''' Form or IDisposable, and it ends by calling the base Dispose.
    ''' </summary>
    Public Overloads Sub Dispose()
        If (Op IsNot Nothing) Then
            ' The operations entity is released first, then every DataView field that is set.
            Op.DisposeOperationsEntity(True)
        End If

        If Not dvControlType Is Nothing Then
            dvControlType.Dispose()
        End If

        If Not dvMachine Is Nothing Then
            dvMachine.Dispose()
        End If

        If Not dvMachiningFluid Is Nothing Then
            dvMachiningFluid.Dispose()
        End If

        If Not dvWireDiameter Is Nothing Then
            dvWireDiameter.Dispose()
        End If

        If Not dvMachiningType Is Nothing Then
            dvMachiningType.Dispose()
        End If

        If Not dvWorkpiece Is Nothing Then
            dvWorkpiece.Dispose()
        End If

        If Not dvMachiningType Is Nothing Then
            dvMachiningType.Dispose()
        End If

        If Not dvNozzlePosition Is Nothing Then
            dvNozzlePosition.Dispose()
        End If

        If Not dvThickness Is Nothing Then
            dvThickness.Dispose()
        End If

        If Not dvCuts Is Nothing Then
            dvCuts.Dispose()
        End If

        If Not dvAic Is Nothing Then
            dvAic.Dispose()
        End If

        If Not dvCutSettings Is Nothing Then
            dvCutSettings.Dispose()
        End If

        ' ht is emptied and released here, so it must not be used after Dispose.
        ht.Clear()
        ht = Nothing

        MyBase.Dispose()
    End Sub

#End Region

    Private Sub SettingsReader_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    End Sub

    Private Sub DataGridViewPrecision_CellDoubleClick(
        sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewPrecision.CellDoubleClick
    End Sub

    Private Sub DataGridViewPrecision_CellStateChanged(
        sender As Object, e As DataGridViewCellStateChangedEventArgs) Handles DataGridViewPrecision.CellStateChanged

        ' Any cell that becomes selected is deselected at once, so the precision grid never keeps
        ' a selection of its own.
        If e.Cell.Selected Then e.Cell.Selected = False
    End Sub

    Private Sub SettingsReader_KeyPress(
        sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Character 27 is Escape, which closes the form; keys typed in child controls reach this
        ' handler only when KeyPreview is on.
        If e.KeyChar = Global.System.Convert.ToChar(27) Then
            Close()
        End If
    End Sub

#End Region

End Class
