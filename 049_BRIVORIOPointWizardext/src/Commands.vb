''' <summary>
''' The add-in's entry, which the host calls with its application: it opens the point import
''' window.
''' </summary>
Public Class Commands

    Public Sub Show(ByRef App As Esprit.Application)
        Dim frm As New FrmImport(App)
        frm.Show()
    End Sub

End Class
