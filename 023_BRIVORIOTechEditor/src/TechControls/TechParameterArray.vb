Namespace TechControls
''' <summary>
''' Shows an array parameter (a size array of the technology) as read-only text: its elements row
''' by row, the bottom row first, as the layout item describes them.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Friend Class TechParameterArray
    Inherits BaseTechParameterControl

    Private WithEvents TextBoxValues As New TextBox With {.ReadOnly = True, .BorderStyle = BorderStyle.FixedSingle}

    Public Sub New()
        MyBase.New()
        Me.Controls.Add(TextBoxValues)
    End Sub

    Public Overrides Sub SetParameters()
        ' With no first parameter bound, the box keeps its previous text.
        If Parameter1 IsNot Nothing Then TextBoxValues.Text = ArrayText(Parameter1.Value)
        MyBase.SetParameters()
    End Sub

    ''' <summary>
    ''' Flattens the parameter's value into one line of text. A value that is not an array is
    ''' converted as it stands. A one-dimensional array gives its elements separated by "; ", so {1,
    ''' 2, 3} becomes "1; 2; 3".
    ''' </summary>
    Private Shared Function ArrayText(ByVal Value As Object) As String
        Dim a As Array = TryCast(Value, Array)
        If a Is Nothing Then Return CStr(Value)
        If a.Rank <> 2 Then Return String.Join("; ", a.Cast(Of Object).Select(Function(v) CStr(v)))
        Dim Rows As New List(Of String)
        ' A two-dimensional array gives one entry per first index, in index order, its values
        ' joined by spaces. For example, {{1, 2}, {3, 4}} becomes "1 2; 3 4".
        For r As Integer = a.GetLowerBound(0) To a.GetUpperBound(0)
            Dim Cols As New List(Of String)
            For c As Integer = a.GetLowerBound(1) To a.GetUpperBound(1)
                Cols.Add(CStr(a.GetValue(r, c)))
            Next
            Rows.Add(String.Join(" ", Cols))
        Next
        Return String.Join("; ", Rows)
    End Function

    Public Overrides Function GetPrintText() As String
        Return Caption & " = " & TextBoxValues.Text
    End Function

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        ' This runs after the base layout has set PanelRect. The box fills the panel's width but
        ' keeps its own height.
        TextBoxValues.Bounds = New Rectangle(PanelRect.Location, New Size(PanelRect.Width, TextBoxValues.Height))
    End Sub
End Class
End Namespace
