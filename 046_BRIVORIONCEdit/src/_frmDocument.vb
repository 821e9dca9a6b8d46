''' <summary>
''' Declares the public frmDocument class with an empty body.
''' </summary>
Public Class frmDocument

End Class
