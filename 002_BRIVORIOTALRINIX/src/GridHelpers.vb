''' <summary>
''' Creates DataGridView cells that share one look: 4 pixels of padding and middle-left alignment.
''' CreateTextboxCell uses the window color for both the background and the selection, so selecting
''' the cell shows no highlight. CreateAdvancedTextboxCell takes both colors from the caller
''' instead. CreateComboboxCell binds to the given data source, display member and value member, and
''' uses the ComboBox display style so the drop-down button shows at all times. Each call returns a
''' new cell with its value set, ready for the caller to add to a row.
''' </summary>
Public Class GridHelpers
    Private Shared Function CreateTextboxCellBase() As Object

    End Function
    Private Shared Function CreateComboboxCellBase() As Object

    End Function
    Public Shared Function CreateTextboxCell(ByVal value As Object) As DataGridViewTextBoxCell
        Dim cell As New DataGridViewTextBoxCell
        cell.Style.Padding = New System.Windows.Forms.Padding(4)
        cell.Style.BackColor = SystemColors.Window
        cell.Style.SelectionBackColor = SystemColors.Window
        cell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        cell.Value = value
        Return cell
    End Function

    Public Shared Function CreateAdvancedTextboxCell(ByVal value As Object, ByVal selectionColor As Color, ByVal backColor As Color) As DataGridViewAdvancedTextBoxCell
        Dim cell As New DataGridViewAdvancedTextBoxCell

        cell.Style.BackColor = backColor


        cell.Style.SelectionBackColor = selectionColor

        cell.Style.Padding = New System.Windows.Forms.Padding(4)

        cell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        cell.Value = value
        Return cell
    End Function

    Public Shared Function CreateComboboxCell(ByVal dataSource As Object, ByVal diplayMember As String, ByVal valueMember As String) As DataGridViewComboBoxCell
        Dim cell As New DataGridViewComboBoxCell
        cell.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
        cell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        cell.Style.Padding = New System.Windows.Forms.Padding(4)
        cell.DataSource = dataSource
        cell.DisplayMember = diplayMember
        cell.ValueMember = valueMember
        Return cell
    End Function
End Class
