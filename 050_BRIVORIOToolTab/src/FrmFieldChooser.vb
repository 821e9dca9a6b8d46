' Shows the first-band columns of an UltraGrid in a checked list and lets the user hide or show
' them, keeping at least one column visible. The constructor lists every column not excluded from
' the column chooser, checked when visible. Each check change is written straight to that column's
' Hidden flag. The window's size and location are saved in the add-in settings on close, and the
' constructor restores the size.
Imports Infragistics.Win.UltraWinGrid

Friend Class FrmFieldChooser
    Private m_grid As UltraGrid

    Friend Sub New(ByVal grid As UltraGrid)

        ' This call is required by the designer.
        InitializeComponent()

        m_grid = grid

        For Each col As UltraGridColumn In m_grid.DisplayLayout.Bands(0).Columns
            If Not col.ExcludeFromColumnChooser = ExcludeFromColumnChooser.[True] Then
                CheckedListBox1.Items.Add(New ColumnItem(col), Not col.Hidden)
            End If
        Next

        ' A stored width or height of zero means no size was saved, so the designer size is kept.
        If Commands.AddInApp.Settings.ColumnChooserSize.Width > 0 AndAlso Commands.AddInApp.Settings.ColumnChooserSize.Height > 0 Then
            Me.Size = Commands.AddInApp.Settings.ColumnChooserSize
        End If
    End Sub

    Private Sub CheckedListBox1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBox1.ItemCheck
        ' ItemCheck fires before the check state changes, so this counts columns visible right
        ' now, excluded ones included.
        Dim colCount As Integer
        For Each col As UltraGridColumn In m_grid.DisplayLayout.Bands(0).Columns
            If Not col.Hidden Then colCount += 1
        Next

        ' Unchecking the last visible column is undone by forcing NewValue back to Checked.
        If colCount = 1 AndAlso e.NewValue = CheckState.Unchecked Then
            e.NewValue = CheckState.Checked
            MessageBox.Show(My.Resources.Error_MinimumColumnReq, "Tool Tab", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim colItem As ColumnItem = Nothing
        Try
            ' If the cast fails, colItem stays Nothing and no column changes.
            colItem = CType(Me.CheckedListBox1.Items(e.Index), ColumnItem)
        Catch ex As Exception

        End Try

        If colItem IsNot Nothing Then
            If e.NewValue = CheckState.Checked Then
                colItem.Column.Hidden = False
            Else
                colItem.Column.Hidden = True
            End If
        End If
    End Sub

    Private Sub FrmFieldChooser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Commands.AddInApp.Settings.ColumnChooserSize = Me.Size
        Commands.AddInApp.Settings.ColumnChooserLocation = Me.Location
    End Sub

    Friend Class ColumnItem
        Private m_Column As UltraGridColumn

        Friend Sub New(ByRef col As UltraGridColumn)
            m_Column = col
        End Sub

        Friend ReadOnly Property Column() As UltraGridColumn
            Get
                Return m_Column
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' The chooser caption, when set, takes precedence over the header caption as the list
            ' text.
            If Column.ColumnChooserCaption IsNot Nothing Then
                Return Column.ColumnChooserCaption
            Else
                Return Column.Header.Caption
            End If

        End Function

    End Class

End Class
