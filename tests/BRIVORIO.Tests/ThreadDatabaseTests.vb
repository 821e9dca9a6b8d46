Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports BRIVORIO.ThreadDatabase
Imports BRIVORIO.ThreadLayer.Data
Imports Xunit
Imports Entity = BRIVORIO.ThreadLayer.Data.ThreadEnums.Entity

' 057: the thread database dialog the CAM host creates by ProgId (thread and allowance tables, the
' custom tables' editor, the reset) over 047's tables.
<Collection("Registry")>
Public Class ThreadDatabaseTests
    Implements IDisposable

    Private ReadOnly UserData As String = ThreadDatabaseFixture.NewUserData()

    Public Sub Dispose() Implements IDisposable.Dispose
        ThreadDatabaseFixture.Clean(UserData)
    End Sub

    <Fact>
    Public Sub HostGetsLeadDiametersAndDepthOfTheThreadLessItsAllowance()
        Dim manager As Object = ThreadDatabaseFixture.Host()
        Dim ok As Boolean
        Using d As New Dialogs(DialogResult.OK, ThreadDatabaseFixture.Guard(ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
            Sub(m)
                Assert.Equal("ISO Metric Coarse", m.ComboBoxThreads.Text)
                ThreadDatabaseFixture.ClickRow(m.DataGridViewThreads, "M10 x 1.5")
                m.ComboBoxAllowances.SelectedIndex = 1
                Assert.Equal({"M10 x 1.5 6g"}, ThreadDatabaseFixture.Designations(m.DataGridViewAllowances))
                ThreadDatabaseFixture.ClickRow(m.DataGridViewAllowances, "M10 x 1.5 6g")
                m.ButtonImport.PerformClick()
            End Sub)))
            ok = manager.LoadExpertSystem(ThreadEnums.Unit.Metric)
            Assert.Empty(d.Shown)
        End Using
        ThreadDatabaseFixture.Rethrow()

        Assert.True(ok)
        Assert.Equal(4, manager.GetValueLength())
        Dim values As Double() = manager.GetDouble()
        ' Lead, major and minor diameter less the 6g allowance, depth = (major - minor) / 2.
        Assert.Equal({1.5, 9.968, 8.127696, 0.920152}, values.Select(Function(v) Math.Round(v, 6)))
        Assert.Equal(8.127696, CDbl(manager.GetValues(2)), 6)
        Dim p As ThreadDBParams = manager.GetParams()
        Assert.Equal("ISO Metric Coarse", p.ItemsName(Entity.ThreadTableAttr))
        Assert.Equal("MC10", p.ItemsName(Entity.ThreadAttr))
        Assert.Equal("6g", p.ItemsName(Entity.AllowanceTableAttr))
        Assert.Equal("G6C10", p.ItemsName(Entity.AllowanceAttr))
        Assert.Equal(CStr(CInt(ThreadEnums.DatabaseType.mDefault)), p.ItemsName(Entity.DatabaseTypeAttr))
    End Sub

End Class

''' <summary>
''' The CAM host's side for 057: bin/ is the install folder (the build put the master tables under
''' Data/Technology/SolidTurn - Thread Database), each test gets a user databases folder of its own.
''' </summary>
Friend Module ThreadDatabaseFixture
    Private m_Failure As Exception

    Function NewUserData() As String
        SetupFixture.Clean(Nothing)
        Dim bin As String = Path.GetDirectoryName(GetType(ThreadDBManager).Assembly.Location) & "/"
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", bin)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "threads-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        SetupFixture.SetUserPath("UserDatabaseData", dir)
        m_Failure = Nothing
        Return dir
    End Function

    Sub Clean(ByVal dir As String)
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        SetupFixture.Clean(Nothing)
    End Sub

    ''' <summary>What the host's CreateObject("ThreadDatabase.ThreadDBManager") gives: the class with that ProgId.</summary>
    Function Host() As Object
        Return Activator.CreateInstance(GetType(ThreadDBManager).Assembly.GetTypes().Single(
            Function(t) t.GetCustomAttributes(GetType(ProgIdAttribute), False).Cast(Of ProgIdAttribute)().Any(Function(a) a.Value = "ThreadDatabase.ThreadDBManager")))
    End Function

    ''' <summary>A window handler that runs body on the windows of type T.</summary>
    Function [On](Of T As Form)(ByVal body As Action(Of T)) As Action(Of Form)
        Return Sub(f)
                   If TypeOf f Is T Then body(CType(f, T))
               End Sub
    End Function

    ''' <summary>Runs the handlers on each window; a failure closes the window and is kept for Rethrow.</summary>
    Function Guard(ByVal ParamArray handlers() As Action(Of Form)) As Action(Of Form)
        Return Sub(f)
                   Try
                       For Each h In handlers
                           h(f)
                       Next
                   Catch ex As Exception
                       If m_Failure Is Nothing Then m_Failure = ex
                       f.Close()
                   End Try
               End Sub
    End Function

    Sub Rethrow()
        If m_Failure IsNot Nothing Then Throw New Exception(m_Failure.Message, m_Failure)
    End Sub

    ''' <summary>The designations of the rows a grid shows.</summary>
    Function Designations(ByVal grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Designation").Value)).ToArray()
    End Function

    ''' <summary>A click on the row of the given designation, as the mouse gives it: the row is selected, then clicked.</summary>
    Sub ClickRow(ByVal grid As DataGridView, ByVal designation As String)
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("Designation").Value) = designation)
        grid.CurrentCell = row.Cells("Designation")
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, row.Index)})
    End Sub

End Module
