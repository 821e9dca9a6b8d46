''' <summary>
''' Asks how to handle a tool whose name matches an existing one, showing the technology type's icon
''' and the existing and new names on three choice buttons. Each choice button stores a
''' MessageAction and, when the checkbox is ticked, stores its "All" variant instead, then sets
''' DialogResult to OK and closes. The Skip and Cancel buttons ignore the checkbox. Closing the form
''' any other way leaves DialogResult not OK, so FormClosing records Cancel. Callers read
''' MessageAction after the dialog closes.
''' </summary>
Friend Class frmCustomMessage

    Private m_Image As System.Drawing.Image
    Friend MessageAction As CustomMessageAction

    ''' <summary>
    ''' Each "All" value (3, 5, 7) is the ticked-checkbox twin of the value just before it.
    ''' </summary>
    Public Enum CustomMessageAction
        None = 0
        Cancel = 1
        Skip = 2
        SkipAll = 3
        CopyReplace = 4
        CopyReplaceAll = 5
        Copy = 6
        CopyAll = 7
    End Enum

    ''' <summary>
    ''' The enable flags control the replace and do-not-replace buttons; a designer caption X
    ''' becomes "X " plus Name on those two and "X " plus NewName on create-new, e.g. Name "T1"
    ''' gives "X T1".
    ''' </summary>
    Public Sub New(ByVal TechType As Integer, ByVal Name As String, ByVal NewName As String, ByVal bReplaceEnabled As Boolean, ByVal bDoNotReplaceEnabled As Boolean)
        InitializeComponent()
        ' One image is shared by two buttons and disposed when the form closes.
        m_Image = GetToolImage(TechType)
        ButtonCreateNewTool.Image = m_Image
        ButtonReplaceTool.Image = m_Image
        ButtonReplaceTool.Enabled = bReplaceEnabled
        ButtonDoNotReplaceTool.Enabled = bDoNotReplaceEnabled
        ButtonReplaceTool.Text = ButtonReplaceTool.Text & " " & Name
        ButtonDoNotReplaceTool.Text = ButtonDoNotReplaceTool.Text & " " & Name
        ButtonCreateNewTool.Text = ButtonCreateNewTool.Text & " " & NewName
    End Sub

    ''' <summary>
    ''' Asks TechnologyUtility for a 32-pixel icon picture; a zero handle yields an empty 32x32
    ''' bitmap, otherwise the handle is wrapped as an Icon and converted to a Bitmap.
    ''' </summary>
    Friend Function GetToolImage(ByVal ToolType As Integer) As System.Drawing.Image
        Dim ToolIcon As System.Drawing.Icon
        Dim Picture As stdole.IPictureDisp
        Dim TechUtility As ValvaFen.TechnologyUtility = New ValvaFen.TechnologyUtility
        Picture = TechUtility.Icon(CType(ToolType, EspritConstants.espTechnologyType), False, 32)
        If Picture.Handle = 0 Then Return New Bitmap(32, 32)
        ToolIcon = System.Drawing.Icon.FromHandle(CType(Picture.Handle, IntPtr))
        TechUtility = Nothing
        Return ToolIcon.ToBitmap()
    End Function

    Private Sub frmCustomMessage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_Image IsNot Nothing Then
            m_Image.Dispose()
            m_Image = Nothing
        End If
        ' Every button sets DialogResult to OK before Close, so only other ways of closing, such
        ' as the title-bar close box, reach this line.
        If DialogResult <> System.Windows.Forms.DialogResult.OK Then
            MessageAction = CustomMessageAction.Cancel
        End If
    End Sub

    Private Sub ButtonReplaceTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonReplaceTool.Click
        If CheckBox1.Checked Then
            MessageAction = CustomMessageAction.CopyReplaceAll
        Else
            MessageAction = CustomMessageAction.CopyReplace
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub ButtonDoNotReplaceTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDoNotReplaceTool.Click
        If CheckBox1.Checked Then
            MessageAction = CustomMessageAction.SkipAll
        Else
            MessageAction = CustomMessageAction.Skip
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub ButtonCreateNewTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCreateNewTool.Click
        If CheckBox1.Checked Then
            MessageAction = CustomMessageAction.CopyAll
        Else
            MessageAction = CustomMessageAction.Copy
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub ButtonSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSkip.Click
        MessageAction = CustomMessageAction.Skip
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        MessageAction = CustomMessageAction.Cancel
        ' OK is set here too so the FormClosing check does not overwrite the value already stored.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
