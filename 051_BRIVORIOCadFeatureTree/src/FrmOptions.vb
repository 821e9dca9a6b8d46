' Provides an options dialog that edits display colours and auto-update settings held in
' AddInApp.Settings, and applies them to an FXTree. Initialize fills the list box with
' ColorSetting entries and copies the timer and checkbox values into the controls. Choosing an
' entry refreshes the preview and the colour buttons, and the colour buttons change the selected
' entry in place. Settings are written only by OK (or replaced by Reset), after which
' SetTreeFromSettings pushes them to the tree.
Imports BRIVORIO.CadFeatureTree.My.Resources

Friend Class FrmOptions

    ''' <summary>
    ''' Tree whose colour styles and auto-update timer are refreshed after OK or Reset.
    ''' </summary>
    Private m_Tree As FXTree
    Public Sub New(ByVal Tree As FXTree)
        InitializeComponent()
        m_Tree = Tree

        ' A saved location is used only when both coordinates are positive, so the default (0,0)
        ' or a position such as (-5, 200) leaves the designer's start position in place.
        If AddInApp.Settings.OptionsLocation.X > 0 AndAlso AddInApp.Settings.OptionsLocation.Y > 0 Then
            Me.Location = AddInApp.Settings.OptionsLocation
        End If
    End Sub

    Private Sub FrmOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, Cancel included, so the position is kept even when other edits are
        ' discarded.
        AddInApp.Settings.OptionsLocation = MyBase.Location
    End Sub

    Private Sub FrmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    ''' <summary>
    ''' Also rerun after Reset so the controls show the defaults; clearing first keeps entries from
    ''' being added twice.
    ''' </summary>
    Private Sub Initialize()
        ListBoxDisplayItems.Items.Clear()
        ' The keys must match the Select Case in ButtonOK_Click. Only this entry uses the
        ' four-argument constructor, so it is the only one with a foreground colour.
        Dim item As New ColorSetting("SelectionRow", Resources.SelectionRow, AddInApp.Settings.SelectionBackColor, AddInApp.Settings.SelectionForeColor)
        ListBoxDisplayItems.Items.Add(item)

        item = New ColorSetting("GridBackground1", Resources.BackColor, AddInApp.Settings.BackgroundColor)
        ListBoxDisplayItems.Items.Add(item)

        item = New ColorSetting("GridBackground2", Resources.BackColor2, AddInApp.Settings.BackgroundColor2)
        ListBoxDisplayItems.Items.Add(item)

        ' Setting the index raises SelectedIndexChanged, which fills the preview and buttons for
        ' the first entry.
        ListBoxDisplayItems.SelectedIndex = 0

        ' NumericUpDown.Value throws if the stored value lies outside the control's Minimum and
        ' Maximum, so saved values must stay within those ranges.
        NumericUpDownHours.Value = AddInApp.Settings.AutoUpdateHours
        NumericUpDownMinutes.Value = AddInApp.Settings.AutoUpdateMinutes
        NumericUpDownSeconds.Value = AddInApp.Settings.AutoUpdateSeconds
        CheckBoxAutoUpdate.Checked = AddInApp.Settings.AutoUpdate
        CheckBoxStatusFileOpen.Checked = AddInApp.Settings.CheckFileStatusOnOpen
    End Sub

    ''' <summary>
    ''' Mirrors the selected entry's colours onto the sample text box and the two colour buttons.
    ''' </summary>
    Private Sub ListBoxDisplayItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxDisplayItems.SelectedIndexChanged
        Dim item As ColorSetting = Nothing
        Try
            item = CType(ListBoxDisplayItems.SelectedItem, ColorSetting)
        Catch ex As Exception
        End Try

        Try
            Me.TextBoxSample.BackColor = item.BackColor
        Catch ex As Exception
            Me.TextBoxSample.BackColor = System.Drawing.Color.White
        End Try

        Me.ButtonBackColor.BackColor = item.BackColor
        Me.LabelItemForeground.Text = item.Name & " " & Resources.ForegroundColor
        ' An entry without a foreground colour hides the foreground controls and blanks the sample
        ' text, so only its background is previewed. Its label then uses the Color resource
        ' instead of BackgroundColor.
        If item.HasForeColor Then
            Me.LabelItemForeground.Visible = True
            Me.ButtonForeColor.Visible = True
            TextBoxSample.Text = "Sample"
            Try
                Me.TextBoxSample.ForeColor = item.ForeColor
            Catch ex As Exception
                Me.TextBoxSample.ForeColor = System.Drawing.Color.Black
            End Try

            Me.ButtonForeColor.BackColor = item.ForeColor
            Me.LabelItemBackround.Text = item.Name & " " & Resources.BackgroundColor
        Else
            Me.LabelItemForeground.Visible = False
            Me.ButtonForeColor.Visible = False
            TextBoxSample.Text = ""
            Me.ButtonForeColor.BackColor = Drawing.Color.White
            Me.LabelItemBackround.Text = item.Name & " " & Resources.Color
        End If
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        ' Asks for confirmation before overwriting every setting with its default.
        Dim result As DialogResult = MessageBox.Show(Resources.ResetDefaults2 & vbCrLf & vbCrLf & _
                                                     Resources.ResetDefaults1 & vbCrLf & vbCrLf & _
                                                     Resources.AreYouSure, _
                                                     AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.Yes Then
            ' Defaults reach the tree immediately, without OK. Initialize then rebuilds the list
            ' from the reset values, which drops any colour edits not yet confirmed.
            AddInApp.Settings.Reset()
            SetTreeFromSettings()
            Initialize()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Ends the dialog; disposing the window inside its own modal loop takes the host's main
        ' window down under Mono.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies each list entry back to Settings by its Key. An entry whose key matches no Case is
    ''' skipped.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        For index As Integer = 0 To ListBoxDisplayItems.Items.Count - 1
            Dim item As ColorSetting = Nothing
            Try
                item = CType(ListBoxDisplayItems.Items(index), ColorSetting)
            Catch ex As Exception
            End Try
            Select Case item.Key
                Case "SelectionRow"
                    AddInApp.Settings.SelectionForeColor = item.ForeColor
                    AddInApp.Settings.SelectionBackColor = item.BackColor
                Case "GridBackground1"
                    AddInApp.Settings.BackgroundColor = item.BackColor
                Case "GridBackground2"
                    AddInApp.Settings.BackgroundColor2 = item.BackColor
            End Select
        Next

        AddInApp.Settings.AutoUpdateHours = Convert.ToInt32(NumericUpDownHours.Value)
        AddInApp.Settings.AutoUpdateMinutes = Convert.ToInt32(NumericUpDownMinutes.Value)
        AddInApp.Settings.AutoUpdateSeconds = Convert.ToInt32(NumericUpDownSeconds.Value)
        AddInApp.Settings.AutoUpdate = Me.CheckBoxAutoUpdate.Checked
        AddInApp.Settings.CheckFileStatusOnOpen = Me.CheckBoxStatusFileOpen.Checked
        ' Records the position here as well as on closing.
        AddInApp.Settings.OptionsLocation = Location

        SetTreeFromSettings()
    End Sub

    ''' <summary>
    ''' The two grid backgrounds become the tree's back and fade colours, and the selection colours
    ''' style the selected node. SetAutoTimer runs only after Settings already hold the new timer
    ''' values.
    ''' </summary>
    Private Sub SetTreeFromSettings()
        m_Tree.ColorStyle.BackColor = AddInApp.Settings.BackgroundColor
        m_Tree.ColorStyle.BackFadeColor = AddInApp.Settings.BackgroundColor2

        m_Tree.SelectedNodeStyle.BackColor = AddInApp.Settings.SelectionBackColor
        m_Tree.SelectedNodeStyle.TextColor = AddInApp.Settings.SelectionForeColor

        m_Tree.SetAutoTimer()
    End Sub

    ''' <summary>
    ''' Changes the selected entry's BackColor directly. The entry is an object held by the list
    ''' box, so the change stays until OK saves it or Initialize rebuilds the list.
    ''' </summary>
    Private Sub ButtonBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackColor.Click
        Dim item As ColorSetting = Nothing
        Try
            item = CType(ListBoxDisplayItems.SelectedItem, ColorSetting)
        Catch ex As Exception
        End Try

        Dim colorDialog As New Windows.Forms.ColorDialog()
        With colorDialog
            .AllowFullOpen = True
            .AnyColor = True
            ' Opens the dialog on the entry's current background colour.
            .Color = item.BackColor
            .FullOpen = False
            .ShowHelp = False
            .SolidColorOnly = False
        End With

        Dim result As DialogResult = colorDialog.ShowDialog(Me)
        ' Cancelling the colour dialog leaves the entry and the preview unchanged.
        If result = Windows.Forms.DialogResult.OK Then
            Me.ButtonBackColor.BackColor = colorDialog.Color
            item.BackColor = colorDialog.Color
            Me.TextBoxSample.BackColor = colorDialog.Color
        End If

        colorDialog.Dispose()
    End Sub

    ''' <summary>
    ''' Foreground counterpart of ButtonBackColor_Click. The button is hidden for entries without a
    ''' foreground colour, so in the UI only the selection row reaches it.
    ''' </summary>
    Private Sub ButtonForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonForeColor.Click
        Dim item As ColorSetting = Nothing
        Try
            item = CType(ListBoxDisplayItems.SelectedItem, ColorSetting)
        Catch ex As Exception
        End Try

        Dim colorDialog As New Windows.Forms.ColorDialog()
        With colorDialog
            .AllowFullOpen = True
            .AnyColor = True
            .Color = item.ForeColor
            .FullOpen = False
            .ShowHelp = False
            .SolidColorOnly = False
        End With

        Dim result As DialogResult = colorDialog.ShowDialog(Me)
        If result = Windows.Forms.DialogResult.OK Then
            Me.ButtonForeColor.BackColor = colorDialog.Color
            ' Assigning ForeColor also sets HasForeColor on the entry.
            item.ForeColor = colorDialog.Color
            Me.TextBoxSample.ForeColor = colorDialog.Color
        End If

        colorDialog.Dispose()
    End Sub
End Class


''' <summary>
''' Working copy of one colour setting: a key that OK matches, a display name, and one or two
''' colours.
''' </summary>
Friend Class ColorSetting
    Public Sub New(ByVal Key As String, ByVal Name As String, ByVal BackColor As System.Drawing.Color, ByVal ForeColor As System.Drawing.Color)
        Me.Key = Key
        Me.Name = Name
        Me.BackColor = BackColor
        Me.ForeColor = ForeColor
        ' Which constructor is used decides whether the dialog shows foreground controls for the
        ' entry.
        m_HasForeColor = True
    End Sub

    Public Sub New(ByVal Key As String, ByVal Name As String, ByVal BackColor As System.Drawing.Color)
        Me.Key = Key
        Me.Name = Name
        Me.BackColor = BackColor
        ' ForeColor keeps its default Color.Empty until it is assigned.
        m_HasForeColor = False
    End Sub

    Private m_key As String
    Public Property Key() As String
        Get
            Return m_key
        End Get
        Set(ByVal value As String)
            m_key = value
        End Set
    End Property

    Private m_HasForeColor As Boolean
    Public ReadOnly Property HasForeColor() As Boolean
        Get
            Return m_HasForeColor
        End Get
    End Property

    Private m_BackColor As System.Drawing.Color
    Public Property BackColor() As System.Drawing.Color
        Get
            Return m_BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            m_BackColor = value
        End Set
    End Property

    Private m_ForeColor As System.Drawing.Color
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            m_ForeColor = value
            ' Any assignment turns HasForeColor on, even for an entry built with the
            ' background-only constructor.
            m_HasForeColor = True
        End Set
    End Property

    Private m_Name As String
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    ''' <summary>
    ''' The list box shows each entry through ToString, so the display name is what appears in the
    ''' list.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
