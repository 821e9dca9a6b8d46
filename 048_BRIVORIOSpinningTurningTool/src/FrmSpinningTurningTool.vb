' Edits a tool's technology parameters in a dialog. The constructor binds every parameter text and
' enum control, at any nesting depth, to the technology. It then localizes captions, loads the
' comment and fills the turret and station lists from the document's lathe setup. Turret (856) and
' station (857) are stored as 1-based numbers while the combo boxes use 0-based indexes, so each
' write adds one. Changing the turret writes it at once and rebuilds both lists, because the
' station list depends on the chosen turret.
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports BRIVORIO.CustomTechControls

Public Class FrmSpinningTurningTool
    ''' <summary>
    ''' Technology being edited; several handlers write into it directly, before the dialog closes.
    ''' </summary>
    Private m_tech As ValvaFen.Technology
    Private m_Doc As Esprit.Document
#Region "Constructor"

    Friend Sub New(ByRef tech As ValvaFen.Technology, ByRef m_EspDocument As Esprit.Document)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Me.m_tech = tech
        Me.m_Doc = m_EspDocument

        ' AllControls walks the whole control tree, so parameter controls inside tabs and group
        ' boxes are found too; the type test is an exact match, so subclasses are not initialized.
        For Each Ctrl As Control In AllControls
            If Ctrl.GetType.Equals(GetType(ESPRITParameterText)) Then
                DirectCast(Ctrl, ESPRITParameterText).InitializeControl(m_tech)
            End If
            If Ctrl.GetType.Equals(GetType(ESPRITParameterEnum)) Then
                DirectCast(Ctrl, ESPRITParameterEnum).InitializeControl(m_tech)
            End If
        Next
        'Localizations

        Lbl_856.Text = My.Resources.TurretName
        Lbl_857.Text = My.Resources.StationName
        Lbl_CutColor.Text = My.Resources.SimulationCutColor

        Me.TabGeometry.Text = My.Resources.Geometry
        Me.TabGeneral.Text = My.Resources.General
        Me.Text = My.Resources.SpinningTurningTool
        GroupComment.Text = My.Resources.Comment
        CmdOK.Text = My.Resources.OK
        CmdCancel.Text = My.Resources.Cancel
        CmdHelp.Text = My.Resources.Help

        GrpCommonParameters.Text = My.Resources.CommonParameters
        GrpToolShifts.Text = My.Resources.ToolShift
        GrpToolChange.Text = My.Resources.ToolChange

        Lbl_4100.Text = My.Resources.CL_4100
        Lbl_4101.Text = My.Resources.CL_4101
        Lbl_4103.Text = My.Resources.CL_4103
        Lbl_4104.Text = My.Resources.CL_4104
        Lbl_4105.Text = My.Resources.CL_4105
        Lbl_4106.Text = My.Resources.CL_4106
        Lbl_4107.Text = My.Resources.CL_4107
        Lbl_4108.Text = My.Resources.CL_4108


        'Parameter CL_7 -> Comment
        TxtComment.Text = CStr(tech("7").Value)
        ' -- WinForm Initialization --
        AddItems_856_857()
        ' The technology is cast to a tool to reach its simulation colour, stored as a Win32
        ' colour value and converted for display on the button.
        Dim TechTool As ValvaFen.Tool = CType(m_tech, ValvaFen.Tool)
        Me.Button1.BackColor = Drawing.ColorTranslator.FromWin32(TechTool.SimulationColor)
    End Sub

    ''' <summary>
    ''' A new list is built on every read, so it reflects the controls present at that moment.
    ''' </summary>
    Friend ReadOnly Property AllControls() As List(Of Control)
        Get
            AllControls = New List(Of Control)
            GetAllControls(Me, AllControls)
        End Get
    End Property

    ''' <summary>
    ''' Depth-first: each control is added before its own children.
    ''' </summary>
    Private Sub GetAllControls(ByVal Ctrl As Control, ByRef Ctrls As List(Of Control))
        For Each ctl As Control In Ctrl.Controls
            Ctrls.Add(ctl)
            If ctl.Controls.Count > 0 Then
                GetAllControls(ctl, Ctrls)
            End If
        Next
    End Sub

#End Region

#Region "WinForm Region"

    ''' <summary>
    ''' Fill the Combo Boxes
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddItems_856_857()
        Dim counter As Integer
        Dim thisTurret As Esprit.Turret
        Dim thisStation As Esprit.Station
        Cmb_856.Items.Clear()
        Cmb_857.Items.Clear()

        ' The turret collection is 1-based, so combo index i corresponds to turret i+1.
        For counter = 1 To m_Doc.LatheMachineSetup.Turrets.Count
            Cmb_856.Items.Add(m_Doc.LatheMachineSetup.Turrets.Item(counter).Name)
        Next

        'If param = 0 -> Item 1
        If CInt(m_tech("856").Value) = 0 Then
            thisTurret = m_Doc.LatheMachineSetup.Turrets.Item(1)
        Else
            thisTurret = m_Doc.LatheMachineSetup.Turrets.Item(CInt(m_tech("856").Value))
        End If

        ' Only the chosen turret's stations are listed, so the station list must be rebuilt
        ' whenever the turret changes.
        Cmb_856.SelectedText = thisTurret.Name

        For counter = 1 To thisTurret.Stations.Count
            Cmb_857.Items.Add(thisTurret.Stations.Item(counter).Name)
        Next

        ' Zero means unset; it, or a station number beyond this turret's stations, falls back to
        ' the first station of the chosen turret.
        If CInt(m_tech("857").Value) = 0 OrElse CInt(m_tech("857").Value) > thisTurret.Stations.Count Then
            thisStation = thisTurret.Stations.Item(1)
        Else
            thisStation = thisTurret.Stations.Item(CInt(m_tech("857").Value))
        End If

        Cmb_857.SelectedText = thisStation.Name

        ' Text shows the resolved names; e.g. a stored station 5 on a turret with 3 stations
        ' displays the first station's name.
        Cmb_856.Text = thisTurret.Name
        Cmb_857.Text = thisStation.Name
    End Sub

    Private Sub FrmSpinningTurningTool_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK Then
            ' Runs only on OK; e.g. the second entry, index 1, is stored as 2.
            m_tech("856").Value = Cmb_856.SelectedIndex + 1
            m_tech("857").Value = Cmb_857.SelectedIndex + 1
        End If
    End Sub

    ''' <summary>
    ''' Fires after the turret box passes validation on losing focus; rebuilding the lists
    ''' re-resolves the station against the new turret's station count.
    ''' </summary>
    Private Sub Cmb_856_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_856.Validated
        m_tech("856").Value = Cmb_856.SelectedIndex + 1
        AddItems_856_857()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The dialog opens on the current colour, and the tool is updated only if the user
        ' confirms.
        Me.ColorDialog1.Color = Me.Button1.BackColor
        If Me.ColorDialog1.ShowDialog = DialogResult.OK Then
            Me.Button1.BackColor = Me.ColorDialog1.Color
            Dim TechTool As ValvaFen.Tool = CType(m_tech, ValvaFen.Tool)
            TechTool.SimulationColor = Drawing.ColorTranslator.ToWin32(Me.Button1.BackColor)
        End If
    End Sub

    ''' <summary>
    ''' Comment
    ''' </summary>
    Private Sub TxtComment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtComment.TextChanged
        ' Each text change writes parameter 7 immediately rather than waiting for OK.
        m_tech("7").Value = TxtComment.Text
    End Sub

    ''' <summary>
    ''' Help
    ''' </summary>
    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        ' The path joins the install folder, a language-specific folder and the file name; Dir
        ' returns an empty string when the file is absent, so help is launched only if found.
        Dim HelpPath As String = SpinningToolMod.ESPRITPath & SpinningToolMod.HelpPath(Connect.AddInApp.espApplication.Configuration.Language) & "\" & "SpinningTurningTool.chm"
        If Dir(HelpPath) <> "" Then
            Try
                ' Starts the Windows HTML Help viewer on the file; any failure to start is
                ' ignored.
                Dim help As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo("hh", HelpPath)
                System.Diagnostics.Process.Start(help)
            Catch
            End Try
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
    End Sub

    'EOP
#End Region

End Class
