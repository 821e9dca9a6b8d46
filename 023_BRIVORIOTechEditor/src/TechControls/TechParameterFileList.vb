' Fills a combo box with the files found in a folder beside the running assembly and keeps
' Parameter1's value set to the chosen file's name with extension. InitializeControl builds the
' list and preselects the current value. SetParameters pushes later parameter changes into the
' combo, and the SelectedIndexChanged handler writes the user's pick back. In item-edit mode the
' combo text is also routed through TechHandler.OnExpression. In other modes, real value changes
' are bracketed by TechHandler's before and after notifications.
Imports Infragistics.Win

Namespace TechControls
Partial Friend Class TechParameterFileList
    Inherits BaseTechParameterControl

    Private m_Initialize As Boolean = True
    Private m_Folder As String

    Public Sub New()
    
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Initialize = False
    End Sub
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(ComboBox1)
    End Sub


#Region "Parameter Methods"

    ''' <summary>
    ''' Prints the displayed name, so a value of "Arial.ttf" prints as the caption followed by " =
    ''' Arial".
    ''' </summary>
    Public Overrides Function GetPrintText() As String
        Return Caption & " = " & ComboBox1.Text
    End Function
    ''' <summary>
    ''' Matches on display text, the file name without extension. With no match the current
    ''' selection stays, and if several items share the text the last one wins.
    ''' </summary>
    Private Sub SetComboValue(ByVal val As String)
        Dim oItem As FontFile
        For Each oItem In ComboBox1.Items
            If oItem.Text = val Then
                ComboBox1.SelectedItem = oItem
            End If
        Next
    End Sub
    ''' <summary>
    ''' In item-edit mode the combo shows the expression; otherwise the value is reduced to a bare
    ''' name, so "fonts\Arial.ttf" shows as "Arial". The text is compared first so an unchanged
    ''' entry is not selected again.
    ''' </summary>
    Public Overrides Sub SetParameters()
        If Parameter1 IsNot Nothing Then
            Dim sVal As String = Parameter1.Value
            If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditItem Then
                If ComboBox1.Text <> Parameter1.Expression Then
                    SetComboValue(Parameter1.Expression)
                End If
            Else
                Dim sName As String = IO.Path.GetFileNameWithoutExtension(sVal)
                If ComboBox1.Text <> sName Then
                    SetComboValue(sName)
                End If
            End If
            ' Background and Foreground hold Win32 color values, hence the translation.
            ComboBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            ComboBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If

        MyBase.SetParameters()
    End Sub
#End Region

#Region "Control Methods"
    Private Sub CustomTextBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEditStep, EspritConstants.espTechEditType.espTechEditItem
                MenuEditProperties()
        End Select
    End Sub
    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If TechHandler.espDocument Is Nothing Then Exit Sub
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub
    Private Sub CustomTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub
    Private Sub CustomTextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' Writes the picked file's name with extension into Parameter1.Value and clears the
    ''' expression. Outside item-edit mode, notifications fire only when that name differs from the
    ''' old value ignoring case, so "ARIAL.TTF" replacing "arial.ttf" raises none.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If Parameter1 Is Nothing Then Exit Sub
        Dim val As FontFile
        Dim bNotify As Boolean = False
        If ComboBox1.SelectedItem IsNot Nothing Then
            val = ComboBox1.SelectedItem
            bNotify = TechHandler.TechEditType <> EspritConstants.espTechEditType.espTechEditItem AndAlso LCase(CStr(Parameter1.Value)) <> LCase(IO.Path.GetFileName(val.FullPath))
            If bNotify Then TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
            Parameter1.Expression = ""
            Parameter1.Value = IO.Path.GetFileName(val.FullPath)
        End If
        ' After a selection the expression is empty, so picking "Arial" in item-edit mode calls
        ' OnExpression with value "Arial.ttf", old expression "" and new expression "Arial".
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditItem Then
            If Parameter1.Expression <> ComboBox1.Text Then
                TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, ComboBox1.Text)
            End If
        Else
            If bNotify Then
                TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Giving the combo the same menu makes a right-click on it open the control's menu.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            ComboBox1.ContextMenuStrip = value
        End Set
    End Property

    Public Overrides Sub MenuCopy()
        Clipboard.Clear()
        Clipboard.SetText(ComboBox1.Text)
    End Sub
    ''' <summary>
    ''' Delete, select all, cut and paste do nothing; MenuOpening keeps their menu items disabled.
    ''' </summary>
    Public Overrides Sub MenuDelete()
    End Sub
    Public Overrides Sub MenuSelectAll()
    End Sub
    Public Overrides Sub MenuCut()
    End Sub
    Public Overrides Sub MenuPaste()
    End Sub

    ''' <summary>
    ''' The combo is locked when Flag has the 4 bit set or Locked is true. A locked combo is
    ''' disabled with the system control background; an unlocked one gets the parameter's colors
    ''' back.
    ''' </summary>
    Public Overrides Sub SetControlLockedStatus()
        If Parameter1 IsNot Nothing Then
            Dim bLocked As Boolean = ((Parameter1.Flag And 4) <> 0)
            If bLocked = False Then bLocked = Parameter1.Locked
            If bLocked = True Then
                ComboBox1.Enabled = False
                ComboBox1.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            Else
                ComboBox1.Enabled = True
                ComboBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
                ComboBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
            End If
        End If
        MyBase.SetControlLockedStatus()
    End Sub
    ''' <summary>
    ''' Only Copy can be enabled, and only when the combo shows text. Item-edit mode also disables
    ''' setting the expression to the value and both save-as items; step-edit mode disables the two
    ''' save-as items.
    ''' </summary>
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)
        Dim bLocked As Boolean = False
        If ActiveParameter IsNot Nothing Then
            bLocked = ActiveParameter.Locked
        End If
        tp.ToolStripMenuItemCopy.Enabled = ComboBox1.Text <> ""
        tp.ToolStripMenuItemCut.Enabled = False
        tp.ToolStripMenuItemSelectAll.Enabled = False
        tp.ToolStripMenuItemPaste.Enabled = False
        tp.ToolStripMenuItemDelete.Enabled = False

        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditItem Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditStep Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)

    End Sub

    Private Sub CustomTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

#End Region

#Region "Layout Methods"
    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            Return ComboBox1.Height
        End Get
    End Property
    ''' <summary>
    ''' The combo takes the panel's width and its own height, sits at the left edge and is centred
    ''' vertically within PanelRect.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        Dim newRect As Drawing.Rectangle
        Dim DefaultSize As Drawing.Size = PanelRect.Size
        DefaultSize.Height = ComboBox1.Height
        newRect = New Drawing.Rectangle(PanelRect.Location, DefaultSize)

        DrawUtility.AdjustHAlign(HAlign.Left, newRect, PanelRect)
        DrawUtility.AdjustVAlign(VAlign.Middle, newRect, PanelRect)

        ComboBox1.Bounds = newRect
    End Sub
#End Region

#Region "Initializing Methods"
    ''' <summary>
    ''' Lists files matching the GUI item's Filter in its Folder under the assembly path; a missing
    ''' folder leaves the combo empty and unselected. The item whose file name equals
    ''' Parameter1.Value ignoring case is selected, otherwise the first item. That selection runs
    ''' the SelectedIndexChanged handler, so the fallback stores the first file in the parameter.
    ''' </summary>
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As BRIVORIO.TechPageGUI.GuiItem)
        Dim TextGUI As BRIVORIO.TechPageGUI.TechParameterFileList
        ' The implicit conversion expects gui to be a TechParameterFileList GUI item and fails at
        ' run time otherwise.
        TextGUI = gui
        MyBase.InitializeControl(TH, gui)
        Dim filePath As String = Utilities.GetAssemblyPath & "\" & TextGUI.Folder
        Dim FileList As New List(Of FontFile)
        If IO.Directory.Exists(filePath) Then


            Dim files() As String = IO.Directory.GetFiles(filePath, TextGUI.Filter)
            Dim file As String
            For Each file In files
                FileList.Add(New FontFile(file))
            Next
        End If
        Dim item As FontFile

        For Each item In FileList
            ComboBox1.Items.Add(item)
            If LCase(IO.Path.GetFileName(item.FullPath)) = LCase(CStr(Parameter1.Value)) Then
                ComboBox1.SelectedItem = item
            End If
        Next
        If ComboBox1.SelectedItem Is Nothing Then
            If ComboBox1.Items.Count > 0 Then
                ComboBox1.SelectedIndex = 0
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Pairs a full path with its name without extension. ToString returns that name so the combo
    ''' displays it, while FullPath supplies the name stored in the parameter.
    ''' </summary>
    Private Class FontFile
        Public Sub New(ByVal Path As String)
            MyBase.New()
            FullPath = Path
            Text = IO.Path.GetFileNameWithoutExtension(FullPath)
        End Sub

        Property Text As String
        Property FullPath As String

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class
End Class
End Namespace
