Namespace TechControls
''' <summary>
''' The text box of a multi-line text parameter: a new line is refused once the text holds
''' MaxLines lines (0 for no limit).
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Friend Class MultiLineTextBox
    Inherits TextBox

    Private m_MaxLines As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    Public Property MaxLines() As Integer
        Get
            Return m_MaxLines
        End Get
        Set(ByVal value As Integer)
            m_MaxLines = value
        End Set
    End Property

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If e.KeyChar = ControlChars.Cr AndAlso m_MaxLines > 0 AndAlso Me.Lines.Length >= m_MaxLines Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class
End Namespace
