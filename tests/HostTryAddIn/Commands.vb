' A try add-in for the CAM host stand-in (stubs/Host), called late-bound as the host calls an
' add-in's Commands class: Show(App) puts a window with a button in the project manager's tabs;
' the button adds a point to the document; Refresh and Dispose follow the host.
Public Class Commands
    Private App As Object
    Private Tab As Form
    Private Info As New Label With {.Dock = DockStyle.Top}

    Public Sub Show(ByVal App As Object)
        Me.App = App
        Tab = New Form With {.Text = "Try"}
        Dim add As New Button With {.Text = "Add point", .Dock = DockStyle.Top}
        AddHandler add.Click, Sub() App.Document.Points.Add(App.Document.Points.Count * 10, 0, 0)
        Tab.Controls.Add(add)
        Tab.Controls.Add(Info)
        Refresh()
        App.ProjectManager.PMTabs.Add(Tab.Handle.ToInt32(), "Try", 0, "10*Try")
    End Sub

    Public Sub Refresh()
        Info.Text = App.Document.Name & ": " & App.Document.GraphicsCollection.Count & " objects"
    End Sub

    Public Sub Dispose()
        App.ProjectManager.PMTabs.Remove(Tab.Handle.ToInt32())
        Tab.Dispose()
    End Sub
End Class
