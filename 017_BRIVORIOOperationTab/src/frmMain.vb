''' <summary>
''' The window that PMOpTab puts on the project manager's "Operations" tab: a borderless form that
''' holds the operation grid.
''' </summary>
Friend Class frmMain

End Class
