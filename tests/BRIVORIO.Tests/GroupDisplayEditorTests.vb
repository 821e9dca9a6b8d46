Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BRIVORIO.GroupDisplayEditor
Imports Microsoft.Win32
Imports Xunit

' 030: the group display editor as the host starts it (Commands.ShowOptions with the application)
' on the host stand-in's document (stubs/Host/Samples/groupdisplay.xml): its window at the saved
' place, zebra and normals written to the document as the user lets go of a bar, the curvature
' colour map edited and written on OK, Cancel and Reset.
<Collection("Registry")>
Public Class GroupDisplayEditorTests
    Implements IDisposable

    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\GroupDisplayEditor"
    Private ReadOnly App As New CamHost.HostApplication()
    Private ReadOnly Cmds As New Commands()

    Public Sub New()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        CamHost.DocumentFile.Attach(App)
        App.Open(Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", "groupdisplay.xml")), Type.Missing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Cmds.Dispose()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    Private ReadOnly Property Display As CamHost.HostGroupDisplay
        Get
            Return App.HostDocument.HostGroupDisplay
        End Get
    End Property

    Private Function Open() As FrmSettings
        Cmds.ShowOptions(App)
        Application.DoEvents()
        Return Commands.AddInApp.AnalysisForm
    End Function

    Private Function Map() As String()
        Return CType(Display.HostCurvatureParameters.Map, Esprit.COLORVALUEPAIR()).Select(Function(p) p.Curvature.ToString(Globalization.CultureInfo.InvariantCulture) & "=" & p.Color).ToArray()
    End Function

    ''' <summary>The user drags a bar and lets go: Scroll, then MouseUp.</summary>
    Private Shared Sub Drag(ByVal bar As TrackBar, ByVal value As Integer)
        bar.Value = value
        GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {EventArgs.Empty})
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
    End Sub

    <Fact>
    Public Sub OpensAtTheSavedPlaceOfAScreenThatStillExists()
        Dim screen = System.Windows.Forms.Screen.PrimaryScreen
        Using key = Registry.CurrentUser.CreateSubKey(SettingsKey)
            key.SetValue("Top", 40)
            key.SetValue("Left", 70)
            key.SetValue("ScreenDeviceName", screen.DeviceName)
            key.SetValue("ScreenDeviceWidth", screen.Bounds.Width)
            key.SetValue("ScreenDeviceHeight", screen.Bounds.Height)
        End Using
        Dim form = Open()
        Assert.True(form.Visible)
        Assert.Equal(New Drawing.Point(70, 40), form.Location)
        ' The window shows the document's settings.
        Assert.Equal(512, form.Zebra_TrackBarResolution.Value)
        Assert.Equal(40, form.Zebra_TrackBarWidth.Value)
        Assert.Equal(12, form.Normal_TrackBarArrowHeight.Value)
        Assert.Equal(Drawing.Color.FromArgb(255, 0, 0).ToArgb(), form.Normal_ButtonArrowColor.BackColor.ToArgb())
        Assert.Equal(3, form.DataGridView1.Rows.Count)
        ' Closing it saves where it stood.
        form.Left = 90
        form.Close()
        Using key = Registry.CurrentUser.OpenSubKey(SettingsKey)
            Assert.Equal(90, CInt(key.GetValue("Left")))
        End Using
    End Sub

    <Fact>
    Public Sub ASavedPlaceOnAScreenThatIsGoneIsNotUsed()
        Using key = Registry.CurrentUser.CreateSubKey(SettingsKey)
            key.SetValue("Top", 40)
            key.SetValue("Left", 70)
            key.SetValue("ScreenDeviceName", "\\.\DISPLAY9")
        End Using
        Dim form = Open()
        Assert.Equal(FormStartPosition.CenterScreen, form.StartPosition)
        Assert.NotEqual(New Drawing.Point(70, 40), form.Location)
    End Sub

    <Fact>
    Public Sub ZebraAndNormalsReachTheDocumentWhenABarIsLetGo()
        Dim form = Open()
        Drag(form.Zebra_TrackBarResolution, 1024)
        Drag(form.Zebra_TrackBarWidth, 75)
        Drag(form.Normal_TrackBarArrowHeight, 30)
        Assert.Equal(1024.0, Display.HostZebraParameters.Resolution)
        Assert.Equal(75.0, Display.HostZebraParameters.StripWidth)
        Assert.Equal(30.0, Display.HostNormalsParameters.Height)
        ' A value set without a drag (no Scroll) is not written.
        form.Zebra_TrackBarWidth.Value = 20
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Zebra_TrackBarWidth, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Assert.Equal(75.0, Display.HostZebraParameters.StripWidth)
    End Sub

    <Fact>
    Public Sub ABarTurnedByTheWheelReachesTheDocument()
        ' The wheel scrolls a bar with no button down and no MouseUp or KeyUp after it.
        Dim form = Open()
        For Each bar In {form.Zebra_TrackBarResolution, form.Zebra_TrackBarWidth, form.Normal_TrackBarArrowHeight}
            bar.Value = bar.Maximum
            GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {EventArgs.Empty})
        Next
        Assert.Equal(2048.0, Display.HostZebraParameters.Resolution)
        Assert.Equal(100.0, Display.HostZebraParameters.StripWidth)
        Assert.Equal(50.0, Display.HostNormalsParameters.Height)
    End Sub

    <Fact>
    Public Sub ValuesOutsideTheBarsAreBroughtIntoRange()
        Display.HostZebraParameters.Resolution = 4000
        Display.HostZebraParameters.StripWidth = 5
        Display.HostNormalsParameters.Height = 0
        Dim form = Open()
        Assert.Equal(2048.0, Display.HostZebraParameters.Resolution)
        Assert.Equal(10.0, Display.HostZebraParameters.StripWidth)
        Assert.Equal(1.0, Display.HostNormalsParameters.Height)
        Assert.Equal(2048, form.Zebra_TrackBarResolution.Value)
    End Sub

    <Fact>
    Public Sub TheEditedColourMapIsWrittenSortedOnOK()
        Dim form = Open()
        ' Add copies the current row; the copy's curvature is then edited.
        form.DataGridView1.CurrentCell = form.DataGridView1.Rows(2).Cells("Curvature")
        form.ButtonAdd.PerformClick()
        Assert.Equal(4, form.DataGridView1.Rows.Count)
        Dim added = CType(form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Last(Function(r) CType(r.DataBoundItem, ColorMapData).Curvature = 0.5).DataBoundItem, ColorMapData)
        form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Last(Function(r) CType(r.DataBoundItem, ColorMapData).Curvature = 0.5).Cells("Curvature").Value = 0.25
        Assert.Equal(4.0, added.Radius)
        ' Delete takes the current row when none is selected, and asks first; No keeps the rows.
        form.DataGridView1.CurrentCell = form.DataGridView1.Rows(0).Cells("Curvature")
        form.DataGridView1.ClearSelection()
        Using New Dialogs(DialogResult.No)
            form.ButtonDelete.PerformClick()
        End Using
        Assert.Equal(4, form.DataGridView1.Rows.Count)
        Using answers As New Dialogs(DialogResult.Yes)
            form.ButtonDelete.PerformClick()
            Assert.Single(answers.Shown)
        End Using
        Assert.Equal({"0.01=16711680", "0.1=65280", "0.5=255"}, Map())
        form.OK_Button.PerformClick()
        Assert.Equal({"0.1=65280", "0.25=255", "0.5=255"}, Map())
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub CancelPutsBackWhatTheWindowFound()
        Dim form = Open()
        Drag(form.Normal_TrackBarArrowHeight, 45)
        form.SelectAllGridRows()
        Using New Dialogs(DialogResult.Yes)
            form.ButtonDelete.PerformClick()
        End Using
        Assert.Equal(45.0, Display.HostNormalsParameters.Height)
        form.Cancel_Button.PerformClick()
        Assert.Equal(12.0, Display.HostNormalsParameters.Height)
        Assert.Equal({"0.01=16711680", "0.1=65280", "0.5=255"}, Map())
    End Sub

    <Fact>
    Public Sub ResetAfterConfirmingGivesTheHostDefaults()
        Dim form = Open()
        Using New Dialogs(DialogResult.No)
            form.ButtonReset.PerformClick()
        End Using
        Assert.Equal(3, Map().Length)
        Using New Dialogs(DialogResult.Yes)
            form.ButtonReset.PerformClick()
        End Using
        Assert.Empty(Map())
        Assert.Equal(0, form.DataGridView1.Rows.Count)
        Assert.Equal(&HFFFFFFUI, Display.HostZebraParameters.Color2)
    End Sub

    <Fact>
    Public Sub ClosingTheDocumentUndoesTheEditsAndClosesTheWindow()
        Dim form = Open()
        Drag(form.Zebra_TrackBarWidth, 90)
        Dim closed = Display
        App.[New](Type.Missing)
        Assert.True(form.IsDisposed)
        Assert.Equal(40.0, closed.HostZebraParameters.StripWidth)
    End Sub
End Class
