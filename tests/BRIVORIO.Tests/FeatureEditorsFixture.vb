Imports System.Reflection
Imports System.Windows.Forms
Imports CamHost
Imports Microsoft.Win32

''' <summary>
''' The host side of the feature editors' tests (013, 020, 061): the host stand-in's application
''' with a document of solids, faces, vertices, surfaces and chains; the project manager's tab
''' shown as the host stand-in shows it; the user's picks in the host's view; the answers to the
''' editors' message boxes.
''' </summary>
Friend Class EditorHost
    Implements IDisposable

    Public ReadOnly App As New HostApplication()
    Public ReadOnly Doc As HostDocument = App.HostDocument
    ''' <summary>The dialog windows shown so far, with their grid rows.</summary>
    Public ReadOnly Windows As New List(Of String)
    Private ReadOnly m_Dialogs As Dialogs
    Private ReadOnly m_Tabs As New List(Of Form)

    Public Sub New()
        For Each key As String In {"Software\CallaNia\esprit\ExtensionSettings", "Software\D.P.Technology"}
            Registry.CurrentUser.DeleteSubKeyTree(key, False)
        Next
        ' A dialog window of an editor (not a message box) is read: its title and the texts of
        ' its grid's rows, then closed.
        m_Dialogs = New Dialogs(DialogResult.OK,
            Sub(f)
                If Not f.Modal Then Return
                Dim texts As New List(Of String) From {f.Text}
                For Each grid In f.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)()).OfType(Of DataGridView)()
                    For Each row As DataGridViewRow In grid.Rows
                        texts.Add(String.Join("|", row.Cells.Cast(Of DataGridViewCell)().Skip(1).Select(Function(c) CStr(c.Value).Trim())))
                    Next
                Next
                Windows.Add(String.Join(" / ", texts))
                f.Close()
            End Sub)
        ' The host puts the window of a new tab on its tab area and shows it.
        AddHandler App.HostProjectManager.HostPMTabs.TabAdded,
            Sub(t)
                Dim f As Form = CType(Control.FromHandle(New IntPtr(t.HWND)), Form)
                m_Tabs.Add(f)
                f.Show()
            End Sub
    End Sub

    ''' <summary>The window on the project manager's tab of that caption, or Nothing.</summary>
    Public Function Tab(ByVal caption As String) As Form
        For Each t As HostPMTab In App.HostProjectManager.HostPMTabs
            If t.Caption = caption Then Return CType(Control.FromHandle(New IntPtr(t.HWND)), Form)
        Next
        Return Nothing
    End Function

    ''' <summary>The user picks objects in the host's view; False where the active set refuses one.</summary>
    Public Function Pick(ByVal ParamArray objects() As Object) As Boolean
        Dim all As Boolean = True
        For Each o In objects
            all = CType(Doc.ActiveSelectionSet, HostSelectionSet).Digitize(o) And all
        Next
        Application.DoEvents()
        Return all
    End Function

    ''' <summary>The message boxes shown so far ("title|text").</summary>
    Public ReadOnly Property Shown As List(Of String)
        Get
            Return m_Dialogs.Shown
        End Get
    End Property

    Public Function Surface(ByVal name As String) As HostSurface
        Return Doc.HostSurfaces.AddItem(New HostSurface(Doc) With {.Name = name})
    End Function

    ''' <summary>A solid with a body of that kind and the faces, edges or vertices of these tags.</summary>
    Public Function Solid(ByVal closed As Boolean, ByVal type As EspritSolids.SolidEntityType, ByVal ParamArray tags() As Integer) As HostSolid
        Dim s As New HostSolid(Doc) With {.IsClosed = closed}
        Dim body As New HostSolidBody(tags(0) * 10) With {.BodyType = If(closed, EspritSolids.espSolidBodyType.espSolid, EspritSolids.espSolidBodyType.espSheet)}
        s.SolidBody = body
        For Each t In tags
            Dim entity As HostSolidEntity = HostSolidEntity.Create(type, t)
            entity.SolidBody = body
            entity.Geometry = New EspritGeometry.ComPointClass(t, 0, 0)
            s.Entities.Add(entity)
        Next
        Return Doc.HostSolids.AddItem(s)
    End Function

    ''' <summary>A private member (a WithEvents field is a property) of an editor.</summary>
    Public Shared Function Member(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim p As PropertyInfo = owner.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return CType(p.GetValue(owner, Nothing), T)
        Return CType(owner.GetType().GetField(name, flags).GetValue(owner), T)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Dialogs.Dispose()
        For Each f In m_Tabs
            If Not f.IsDisposed Then f.Dispose()
        Next
        App.Quit()
    End Sub
End Class
