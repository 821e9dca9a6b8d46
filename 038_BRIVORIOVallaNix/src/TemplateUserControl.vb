''' <summary>
''' Base of the pages that DataManager shows beside its tree (AddItem): the item the page works under,
''' shown read-only in textBox1 with its caption label3 at the top of the page.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TemplateUserControl
    Inherits UserControl

    Protected Friend WithEvents label3 As Label
    Protected Friend WithEvents textBox1 As TextBox

    Public Sub New()
        label3 = New Label With {.Name = "label3", .AutoSize = True}
        textBox1 = New TextBox With {.Name = "textBox1", .ReadOnly = True}
        Controls.Add(label3)
        Controls.Add(textBox1)
    End Sub

End Class
