' Serves as a control panel for stepping through a toolpath. Its checkboxes, color buttons,
' position track bar and numeric edits are bound by property name to an arbitrary data source
' object, and button presses and closing are reported through the Action event as ActionEventArgs
' kinds for the owner to act on. The owner drives playback: IsRunning, bound to the source's
' IsRunning, swaps Play and Pause and blocks closing while it is true. Window position and the
' expanded state of the settings group are read in the constructor and written back on each close
' attempt.
Imports System.Drawing
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinEditors
Public Class ToolpathAnalysisForm
    Inherits Form

#Region "Constructor"
    Sub New()
        ' Dieser Aufruf ist für den Designer.
        InitializeComponent()

        ' The first access to Settings here creates the shared instance through the lazy property
        ' below.
        Top = Settings.Top
        Left = Settings.Left
        ExpandableGroupBoxSettings.Expanded = Settings.IsExpanded
    End Sub

    ''' <summary>
    ''' Writes the current position and group state back and persists them; this runs from
    ''' FormClosing before the close can be cancelled, so it also runs on vetoed closes.
    ''' </summary>
    Private Sub SaveSettings()
        Settings.Left = Left
        Settings.Top = Top
        Settings.IsExpanded = ExpandableGroupBoxSettings.Expanded
        Settings.Save()
    End Sub

    Private m_Settings As Settings

    ''' <summary>
    ''' The instance is created on first use, so the constructor and SaveSettings work on one
    ''' object.
    ''' </summary>
    Private ReadOnly Property Settings As Settings
        Get
            If m_Settings Is Nothing Then
                m_Settings = New Settings()
            End If

            Return m_Settings
        End Get
    End Property
#End Region

#Region "Form Events"
    ''' <summary>
    ''' The order matters: settings are saved, then Close is raised so handlers can react, and only
    ''' afterwards is IsRunning read. If a handler has cleared IsRunning by then, the form closes;
    ''' otherwise the close is cancelled.
    ''' </summary>
    Private Sub ToolpathAnalysisForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveSettings()
        RaiseEvent Action(Me, New ActionEventArgs(ActionEventArgs.ActionType.Close))
        e.Cancel = IsRunning
    End Sub

    Private Sub ToolpathAnalysisForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Takes the current width as the minimum width and allows the height to drop to 30 pixels,
        ' then lets AutoSize size the form to its contents.
        MinimumSize = New Drawing.Size(Width, 30)
        AutoSize = True
        ' Sets the initial Previous, Next and Play enabled states from the track bar's designer
        ' values.
        UpdateButtonsState()
    End Sub
#End Region

#Region "Public Properties"

    Private m_Source As Object = Nothing

    Public Property DataSource As Object
        Get
            Return m_Source
        End Get
        Set(value As Object)
            m_Source = value
            ' Create Datasource bindings:
            CheckShowTool.DataBindings.Add("Checked", m_Source, "ShowTool", False, DataSourceUpdateMode.OnPropertyChanged)
            CheckShowHolder.DataBindings.Add("Checked", m_Source, "ShowHolder", False, DataSourceUpdateMode.OnPropertyChanged)
            CheckTransparent.DataBindings.Add("Checked", m_Source, "Transparent", False, DataSourceUpdateMode.OnPropertyChanged)

            TrackBarPosition.DataBindings.Add("MaxValue", m_Source, "MaxPosition", False, DataSourceUpdateMode.OnPropertyChanged)
            TrackBarPosition.DataBindings.Add("MinValue", m_Source, "MinPosition", False, DataSourceUpdateMode.OnPropertyChanged)
            TrackBarPosition.DataBindings.Add("Value", m_Source, "Position", False, DataSourceUpdateMode.OnPropertyChanged)

            ' Formatting is enabled with "0.######", which shows at most six decimals with no
            ' trailing zeros. For example, 12.5 shows as "12.5" and 0.1234567 as "0.123457", and a
            ' null value shows as an empty string.
            EditX.DataBindings.Add("Text", m_Source, "X", True, DataSourceUpdateMode.OnPropertyChanged, String.Empty, "0.######")
            EditY.DataBindings.Add("Text", m_Source, "Y", True, DataSourceUpdateMode.OnPropertyChanged, String.Empty, "0.######")
            EditZ.DataBindings.Add("Text", m_Source, "Z", True, DataSourceUpdateMode.OnPropertyChanged, String.Empty, "0.######")

            EditI.DataBindings.Add("Text", m_Source, "I", True, DataSourceUpdateMode.OnPropertyChanged, String.Empty, "0.######")
            EditJ.DataBindings.Add("Text", m_Source, "J", True, DataSourceUpdateMode.OnPropertyChanged, String.Empty, "0.######")
            EditK.DataBindings.Add("Text", m_Source, "K", True, DataSourceUpdateMode.OnPropertyChanged, String.Empty, "0.######")

            CheckTraceToolTip.DataBindings.Add("Checked", m_Source, "TraceToolTip", False, DataSourceUpdateMode.OnPropertyChanged)
            CheckShowToolAxis.DataBindings.Add("Checked", m_Source, "ShowToolAxis", False, DataSourceUpdateMode.OnPropertyChanged)
            CheckTraceToolAxis.DataBindings.Add("Checked", m_Source, "TraceToolAxis", False, DataSourceUpdateMode.OnPropertyChanged)
            CheckTraceContactPoint.DataBindings.Add("Checked", m_Source, "TraceContactPoint", False, DataSourceUpdateMode.OnPropertyChanged)
            CheckShowNormal.DataBindings.Add("Checked", m_Source, "ShowNormal", False, DataSourceUpdateMode.OnPropertyChanged)
            CheckTraceNormal.DataBindings.Add("Checked", m_Source, "TraceNormal", False, DataSourceUpdateMode.OnPropertyChanged)

            ColorTraceToolTip.DataBindings.Add("BackColor", m_Source, "TraceToolTipColor", False, DataSourceUpdateMode.OnPropertyChanged)
            ColorToolAxis.DataBindings.Add("BackColor", m_Source, "ShowToolAxisColor", False, DataSourceUpdateMode.OnPropertyChanged)
            ColorTraceToolAxis.DataBindings.Add("BackColor", m_Source, "TraceToolAxisColor", False, DataSourceUpdateMode.OnPropertyChanged)
            ColorTraceContactPoint.DataBindings.Add("BackColor", m_Source, "TraceContactPointColor", False, DataSourceUpdateMode.OnPropertyChanged)
            ColorShowNormal.DataBindings.Add("BackColor", m_Source, "ShowNormalColor", False, DataSourceUpdateMode.OnPropertyChanged)
            ColorTraceNormal.DataBindings.Add("BackColor", m_Source, "TraceNormalColor", False, DataSourceUpdateMode.OnPropertyChanged)

            EditNormalLength.DataBindings.Add("Text", m_Source, "NormalLength", True, DataSourceUpdateMode.OnPropertyChanged, String.Empty, "0.######")
            EditToolAxisLength.DataBindings.Add("Text", m_Source, "ToolAxisLength", True, DataSourceUpdateMode.OnPropertyChanged, String.Empty, "0.######")

            ' Binds the form's own IsRunning to the source, so the source decides whether Play or
            ' Pause is visible and whether closing is allowed.
            DataBindings.Add("IsRunning", m_Source, "IsRunning", False, DataSourceUpdateMode.OnPropertyChanged)

            ' The bound range and position may differ from the designer values, so the button
            ' states are recomputed.
            UpdateButtonsState()
        End Set
    End Property

    Private m_EnableContactInfo As Boolean

    ''' <summary>
    ''' Enables or disables only the contact-point and normal controls. The tool-tip and tool-axis
    ''' controls are not affected.
    ''' </summary>
    Public Property EnableContactInfo As Boolean
        Get
            Return m_EnableContactInfo
        End Get
        Set(value As Boolean)
            m_EnableContactInfo = value
            CheckTraceContactPoint.Enabled = m_EnableContactInfo
            CheckTraceNormal.Enabled = m_EnableContactInfo
            CheckShowNormal.Enabled = m_EnableContactInfo
            ColorShowNormal.Enabled = m_EnableContactInfo
            ColorTraceContactPoint.Enabled = m_EnableContactInfo
            ColorTraceNormal.Enabled = m_EnableContactInfo
            EditNormalLength.Enabled = m_EnableContactInfo
            LabelNormalLength.Enabled = m_EnableContactInfo
        End Set
    End Property

#End Region

#Region "Public Events"

    ''' <summary>
    ''' Carries the command kind to Action handlers. Every RaiseEvent in this form passes a specific
    ''' kind, so None is never sent from here.
    ''' </summary>
    Public Class ActionEventArgs
        Inherits System.EventArgs

        Enum ActionType
            None
            Play
            Pause
            NextPosition
            PreviousPosition
            ClearTrace
            Close
        End Enum

        Private m_Action As ActionType = ActionType.None

        Public Sub New(kind As ActionType)
            m_Action = kind
        End Sub

        Public ReadOnly Property Action As ActionType
            Get
                Return m_Action
            End Get
        End Property
    End Class


    ''' <summary>
    ''' The event is declared with plain EventArgs, so handlers must cast e to ActionEventArgs to
    ''' read the kind.
    ''' </summary>
    Public Event Action(sender As Object, e As EventArgs)

#End Region

#Region "Button Clicked Events"

    ''' <summary>
    ''' The click handlers only report the command. Moving the position, clearing traces or starting
    ''' playback is left to the Action handler and the source.
    ''' </summary>
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        RaiseEvent Action(Me, New ActionEventArgs(ActionEventArgs.ActionType.ClearTrace))
    End Sub

    Private Sub ButtonExit_Click(sender As Object, e As EventArgs) Handles ButtonExit.Click
        RaiseEvent Action(Me, New ActionEventArgs(ActionEventArgs.ActionType.Close))
    End Sub

    Private Sub ButtonPrevious_Click(sender As Object, e As EventArgs) Handles ButtonPrevious.Click
        RaiseEvent Action(Me, New ActionEventArgs(ActionEventArgs.ActionType.PreviousPosition))
    End Sub

    Private Sub ButtonPlay_Click(sender As Object, e As EventArgs) Handles ButtonPlay.Click
        RaiseEvent Action(Me, New ActionEventArgs(ActionEventArgs.ActionType.Play))
    End Sub

    Private Sub ButtonPause_Click(sender As Object, e As EventArgs) Handles ButtonPause.Click
        RaiseEvent Action(Me, New ActionEventArgs(ActionEventArgs.ActionType.Pause))
    End Sub

    Private Sub ButtonNext_Click(sender As Object, e As EventArgs) Handles ButtonNext.Click
        RaiseEvent Action(Me, New ActionEventArgs(ActionEventArgs.ActionType.NextPosition))
    End Sub

#End Region

#Region "IsRunning"

    Private m_Running As Boolean = False

    ''' <summary>
    ''' Play and Pause are shown mutually exclusively. Showing them does not touch their Enabled
    ''' state, which UpdateButtonsState controls.
    ''' </summary>
    Public Property IsRunning As Boolean
        Get
            Return m_Running
        End Get
        Set(value As Boolean)
            m_Running = value
            ButtonPlay.Visible = Not m_Running
            ButtonPause.Visible = m_Running
        End Set
    End Property

#End Region

#Region "Colors"
    ''' <summary>
    ''' Sets the flat hover and pressed colors to the chosen color, so each color button keeps
    ''' showing its color while the mouse is over it or pressing it.
    ''' </summary>
    Private Sub ButtonBackColorChanged(sender As Object, e As EventArgs) Handles ColorShowNormal.BackColorChanged, ColorTraceNormal.BackColorChanged, ColorTraceToolAxis.BackColorChanged, ColorTraceContactPoint.BackColorChanged, ColorToolAxis.BackColorChanged, ColorTraceToolTip.BackColorChanged
        Dim b As Button = DirectCast(sender, Button)

        b.FlatAppearance.MouseDownBackColor = b.BackColor
        b.FlatAppearance.MouseOverBackColor = b.BackColor
    End Sub

    ''' <summary>
    ''' The dialog opens with the button's current color. Cancelling leaves it unchanged. Accepting
    ''' sets BackColor, which the BackColor binding passes to the source and which also fires
    ''' ButtonBackColorChanged.
    ''' </summary>
    Private Sub ColorButton_Click(sender As Object, e As EventArgs) Handles ColorShowNormal.Click, ColorTraceContactPoint.Click, ColorTraceNormal.Click, ColorTraceToolAxis.Click, ColorToolAxis.Click, ColorTraceToolTip.Click
        Dim b As Button = DirectCast(sender, Button)
        ColorDialog1.Color = b.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            b.BackColor = ColorDialog1.Color
        End If
    End Sub

#End Region

    ''' <summary>
    ''' With MinValue 0 and MaxValue 10, a value of 0 disables Previous and enables Next and Play. A
    ''' value of 10 disables Next and Play, so playback cannot start at the last position. When
    ''' MinValue equals MaxValue, all three are disabled.
    ''' </summary>
    Private Sub UpdateButtonsState()
        Dim bPrev As Boolean = TrackBarPosition.Value > TrackBarPosition.MinValue
        Dim bNext As Boolean = TrackBarPosition.Value < TrackBarPosition.MaxValue
        ButtonPrevious.Enabled = bPrev
        ButtonNext.Enabled = bNext
        ButtonPlay.Enabled = bNext
    End Sub

    ''' <summary>
    ''' Fires for both user drags and values pushed through the Position binding, so the button
    ''' states follow the source as well.
    ''' </summary>
    Private Sub TrackBarPosition_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarPosition.ValueChanged
        UpdateButtonsState()
    End Sub

End Class
