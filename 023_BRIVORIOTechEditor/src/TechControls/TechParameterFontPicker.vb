' Lets the user pick a font through a button that shows the parameter's font as text.
' Parameter1.Value holds the font as a FontConverter string, which GetFontFromParameter parses and
' GetStringFromFont produces. SetParameters refreshes the button caption from that string.
' Clicking opens a FontDialog seeded with the current font. On OK, the new string is stored
' between TechHandler's before and after notifications.
Imports Infragistics.Win

Namespace TechControls
Partial Friend Class TechParameterFontPicker
    Inherits BaseTechParameterControl
    Private m_Initialize As Boolean = True
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Initialize = False
    End Sub

    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(Button1)
    End Sub

#Region "Parameter Methods"
    ''' <summary>
    ''' The base runs first, then the caption is rebuilt from the stored string.
    ''' </summary>
    Public Overrides Sub SetParameters()
        MyBase.SetParameters()
        Dim oFont As System.Drawing.Font = Nothing
        GetFontFromParameter(oFont)
        Button1.Text = GetStringFromFont(oFont)
    End Sub
#End Region

#Region "Control Methods"
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            Button1.ContextMenuStrip = value
        End Set
    End Property
    ''' <summary>
    ''' The button is disabled when Flag has the 4 bit set or Locked is true, and enabled otherwise.
    ''' </summary>
    Public Overrides Sub SetControlLockedStatus()
        If Parameter1 IsNot Nothing Then
            Button1.Enabled = True
            Dim NewState As Boolean = True
            If (Parameter1.Flag And 4) <> 0 Then
                'if we have a locked parameter
                NewState = False
            ElseIf Parameter1.Locked Then
                'we now have a parameter Locked by the TM.  Remember it.
                NewState = False
            End If
            Button1.Enabled = NewState
           
        End If
        MyBase.SetControlLockedStatus()
    End Sub

#End Region

#Region "Layout Methods"
    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            Return Button1.Height
        End Get
    End Property
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        Dim newRect As Drawing.Rectangle
        Dim DefaultSize As Drawing.Size = PanelRect.Size
        DefaultSize.Height = Button1.Height
        newRect = New Drawing.Rectangle(PanelRect.Location, DefaultSize)

        DrawUtility.AdjustHAlign(HAlign.Left, newRect, PanelRect)
        DrawUtility.AdjustVAlign(VAlign.Middle, newRect, PanelRect)

        Button1.Bounds = newRect
    End Sub
#End Region

#Region "Initializing Methods"
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As BRIVORIO.TechPageGUI.GuiItem)
        MyBase.InitializeControl(TH, gui)
    End Sub

#End Region

    Private Sub Button1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Public Overrides Sub OnDigitizeButtonPressed()

    End Sub
    ''' <summary>
    ''' Output of ConvertFromString that is not a Font leaves oFont as Nothing. The system dialog
    ''' font becomes the fallback only when parsing throws.
    ''' </summary>
    Private Sub GetFontFromParameter(ByRef oFont As System.Drawing.Font)
        Dim newvalue As String = Parameter1.Value
        Dim con As New System.Drawing.FontConverter
        Try
            oFont = TryCast(con.ConvertFromString(newvalue), System.Drawing.Font)
        Catch ex As Exception
            If oFont Is Nothing Then oFont = System.Drawing.SystemFonts.DialogFont
        End Try

    End Sub
    ''' <summary>
    ''' Formats a font as the FontConverter string that GetFontFromParameter parses back.
    ''' </summary>
    Private Function GetStringFromFont(ByVal oFont As System.Drawing.Font) As String
        Dim newvalue As String = Parameter1.Value
        Dim con As New System.Drawing.FontConverter
        Return con.ConvertToString(oFont)
    End Function
    ''' <summary>
    ''' The dialog starts from the stored font with its effects options hidden. On OK,
    ''' CurrentUserModifyClCode is set between the before and after notifications. The new string
    ''' goes to both the parameter and the caption before the dialog's font is disposed. The dialog
    ''' and the parsed seed font are disposed whichever button closed it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim _rslt As DialogResult
        Dim oFont As System.Drawing.Font = Nothing
        Dim dlg As New System.Windows.Forms.FontDialog
        GetFontFromParameter(oFont)
        dlg.Font = oFont
        dlg.ShowEffects = False
        _rslt = DialogResult.Cancel
        _rslt = dlg.ShowDialog(Me)
        If _rslt = DialogResult.OK Then
            TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
            TechHandler.CurrentUserModifyClCode = Parameter1.ClCode
            Parameter1.Value = GetStringFromFont(dlg.Font)
            Button1.Text = GetStringFromFont(dlg.Font)
            dlg.Font.Dispose()
            TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
        End If
        dlg.Dispose()
        If oFont IsNot Nothing Then oFont.Dispose()
    End Sub
End Class
End Namespace
