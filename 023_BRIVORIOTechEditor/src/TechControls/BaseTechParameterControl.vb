' Provides the base WinForms user control for one technology parameter row. It paints a caption in
' the left padding strip and keeps a square data button on the right edge. It reflects the hidden
' and locked state of up to three parameters and refreshes itself through SetParameters, which
' subclasses override, whenever a parameter update handler runs. Context menu commands and the
' properties dialog act on the active parameter and pass its ClCode to the BaseTechHandler. The
' data button either fetches cut settings from the document's cutting database or, for the two EDM
' styles in EDM machining mode, opens the EDM database manager and writes the chosen machine and
' cut data back into the technology.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports BRIVORIO.TechEditor.IxriRia
Imports Commands
Imports BRIVORIO.EdmDatabaseManager
Imports BRIVORIO.EdmDatabaseManager.Manager.Model
Imports Infragistics.Win

Namespace TechControls
''' <summary>
''' Base class for parameter controls, kept out of the designer toolbox. Implementing
''' ISupportInitialize lets designer-generated code batch property changes between BeginInit and
''' EndInit, with layout and painting suspended.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Friend Class BaseTechParameterControl
    Inherits System.Windows.Forms.UserControl
    Implements System.ComponentModel.ISupportInitialize

#Region "Design time functions"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor first, so InitializeComponent and the style setup are
        ' done before the control is registered with the container.
        MyClass.New()
        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Must be paired with EndInit. Layout and painting stay suspended until EndInit runs.
    ''' </summary>
    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        Me.SuspendLayout()
        WinApi.SuspendPainting(Me)
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        ' False resumes layout without forcing an immediate layout pass. Painting is resumed
        ' afterwards.
        Me.ResumeLayout(False)
        WinApi.ResumePainting(Me)
    End Sub

#Region "Disabled color for disabled text"
    ''' <summary>
    ''' Color.Empty marks "not fetched yet". The first read of DisabledTextColor replaces it.
    ''' </summary>
    Private m_DisabledText As System.Drawing.Color = Drawing.Color.Empty

    Public ReadOnly Property DisabledTextColor() As Drawing.Color
        Get
            If m_DisabledText.Equals(Drawing.Color.Empty) Then

                ' The system colour is read once through WinApi and cached, so a later change to
                ' the system colour scheme is not picked up by this control.
                m_DisabledText = ColorTranslator.FromWin32(WinApi.GetSysColor(17))

            End If
            Return m_DisabledText

        End Get
    End Property
#End Region

#Region "Public enumerations"
    ''' <summary>
    ''' Parameter Flag mask 0 = No Mask, 1 = HAS UNITS, 2 = HAS DIGITIZE BUTTON 4 = READ ONLY, 8 = REBUILD PARAMETER
    ''' </summary>
    Public Enum ParameterFlag
        ''' <summary>
        ''' Each value is a single bit, so several flags can be combined in a parameter's Flag.
        ''' SetControlLockedStatus tests READ_ONLY_MASK with And.
        ''' </summary>
        HAS_UNIT_MASK = 1
        HAS_DIGITIZE_BTN_MASK = 2
        READ_ONLY_MASK = 4
        REBUILD_MASK = 8
        FEED_SPEED_MASK = 16
        INTERNAL_LOCKED_MASK = 32
        PARTIAL_REBUILD_MASK = 64
    End Enum

    ''' <summary>
    ''' Parameter Event Mask 0 = No Mask, 1 = Locked Changed, 2 = Hidden Changed, 4 = Back color changed, 8 = Fore color changed, 16 = Source Changed, 
    ''' </summary>
    Public Enum ParameterEventMask
        ''' <summary>
        ''' m_Parameter1_OnUpdate compares the whole Flag for equality. For example, 128
        ''' (EXPR_STATUS) returns early, but 160 (EXPR_STATUS plus VALUE_STATUS) still runs the full
        ''' refresh.
        ''' </summary>
        LOCKED_STATUS = 1
        HIDDEN_STATUS = 2
        BACK_COLOR_STATUS = 4
        FORE_COLOR_STATUS = 8
        SOURCE_STATUS = 16
        VALUE_STATUS = 32
        CAPTION_STATUS = 64
        EXPR_STATUS = 128
    End Enum

    Public Enum DigitizeStyle
        ''' <summary>
        ''' None hides the data button, and ToolDatabase only changes its image. Every other value
        ''' is passed unchanged to GetCutSettings. EdmPrimaryCutSettings and EdmLandCutSettings have
        ''' the same numbers as the ClCodes that GetFileName checks.
        ''' </summary>
        None = 0

        ' Tool File
        EdmPrimaryCutSettings = 5011
        EdmLandCutSettings = 5001
        LatheThreadDepths = 891
        LatheThreadDefinition = 355
        DordatraPocketRoughOffset = 5093
        EdmTechnologyFile1 = 601
        EdmTechnologyFile2 = 602

        ' Tool Database
        ToolDatabase = 1
    End Enum
#End Region

#Region "Definitions"
    ''' <summary>
    ''' Serves both as the preferred control height and as the right padding reserved for the
    ''' feedback icon.
    ''' </summary>
    Private Const DefaultHeight As Integer = 20
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Target of every context menu command, hidden-display check and data-button action. Those
    ''' members use TechHandler without a null check, so it must be set before they run.
    ''' </summary>
    Private WithEvents m_TechHandler As BaseTechHandler
#End Region

#Region "Miscellaneous Properties"
    ''' <summary>
    ''' Copied into the Enabled state of the locked and hidden check boxes in the properties dialog.
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> Private m_EnablePropertiesLocked As Boolean = True
    <System.ComponentModel.Category("CustomProperties")> Private m_EnablePropertiesHidden As Boolean = True
#End Region

#Region "Parameter Properties"

    ''' <summary>
    ''' Parameter1 is the primary parameter. It supplies the caption, the data button's enabled
    ''' state, the ClCode used when fetching data, and the default active parameter.
    ''' </summary>
    Private m_Parameter1 As ValvaFen.Parameter
    Private m_Parameter2 As ValvaFen.Parameter
    Private m_Parameter3 As ValvaFen.Parameter

    Private m_HideCaption As Boolean

    Private m_Caption As String = String.Empty
    Private m_ParameterName As String

#End Region

#Region "Hidden Font Properties"
    ''' <summary>
    ''' Built lazily from the control's font on first use and then reused, so they keep the base
    ''' font that was current at that moment.
    ''' </summary>
    Private m_ItalicFont As Font = Nothing
    Private m_RegularFont As Font = Nothing
#End Region

#Region "Setting Values from Expression Dialog"
    ''' <summary>
    ''' True only while MenuEditProperties copies dialog results into the active parameter. Exposed
    ''' through ValuesSetFromExpressionDialog.
    ''' </summary>
    Private m_ValuesBeingSetFromExpressionDialog As Boolean
#End Region

#Region "Getting files from Edm Database Manager"
    ''' <summary>
    ''' A new service and manager are created each time LoadEdmWizard runs.
    ''' </summary>
    Private _edmDatabaseService As EdmDatabaseService
    Private _edmDatabaseManager As BRIVORIO.EdmDatabaseManager.Manager.Model.IEdmDatabaseManager
#End Region

#Region "Defining Panel Rect"
    ''' <summary>
    ''' Recomputed in OnLayout and exposed through PanelRect.
    ''' </summary>
    Private m_PanelRect As Drawing.Rectangle = Rectangle.Empty
#End Region

#Region "Error Feedback"
    Private m_IsError As Boolean
    Private m_FeedbackMessage As String
    ''' <summary>
    ''' Does this control fail the user
    ''' </summary>
    Public Sub SetFeedBackOn(ByVal Message As String, ByVal isError As Boolean, ByVal Icon As Utechno.Provider.FeedbackIconType)
        ' Stores the message and error state, picks the provider icon and reserves DefaultHeight
        ' (20 px) of right padding so the icon has room. An icon type outside the three cases
        ' keeps the previously assigned icon.
        m_IsError = isError
        m_FeedbackMessage = Message

        Select Case Icon
            Case Utechno.Provider.FeedbackIconType.stError
                ErrorProvider1.Icon = AddInApp.Images.Error
            Case Utechno.Provider.FeedbackIconType.stInformation
                ErrorProvider1.Icon = AddInApp.Images.Information
            Case Utechno.Provider.FeedbackIconType.stWarning
                ErrorProvider1.Icon = AddInApp.Images.Warning
        End Select
        ' Passing the message to the ErrorProvider shows the icon with the message as its tooltip.
        ErrorProvider1.SetError(Me, Message)
        Dim p As Padding = Me.Padding
        p.Right = DefaultHeight
        p.Right = DefaultHeight
        Me.Padding = p
    End Sub

    Public ReadOnly Property IsError() As Boolean
        Get
            Return m_IsError
        End Get
    End Property

    Public ReadOnly Property FeedbackMessage() As String
        Get
            Return m_FeedbackMessage
        End Get
    End Property

    ''' <summary>
    ''' Setting empty error text removes the icon. The right padding goes back to 0, and the stored
    ''' FeedbackMessage is kept.
    ''' </summary>
    Public Sub SetFeedBackoff()
        ErrorProvider1.SetError(Me, String.Empty)
        m_IsError = False
        Dim p As Padding = Me.Padding
        p.Right = 0
        Me.Padding = p
    End Sub
#End Region

#Region "Private Variables"

    Private m_DigitizeType As DigitizeStyle = DigitizeStyle.None

    ''' <summary>
    ''' Changes only visibility and leaves DigitizeType alone, so the next DigitizeType assignment
    ''' overrides these calls.
    ''' </summary>
    Public Sub SetDigitizeButtonOn()
        ButtonGetData.Visible = True
    End Sub

    Public Sub SetDigitizeButtonOff()
        ButtonGetData.Visible = False
    End Sub

    ''' <summary>
    ''' The setter drives the button: None hides it, and any other style shows it. ToolDatabase gets
    ''' the tool image, and every other style, None included, gets the database image.
    ''' </summary>
    Property DigitizeType() As DigitizeStyle
        Get
            Return m_DigitizeType
        End Get
        Set(ByVal Value As DigitizeStyle)
            m_DigitizeType = Value
            If m_DigitizeType = DigitizeStyle.None Then
                ButtonGetData.Visible = False
            Else
                ButtonGetData.Visible = True
            End If

            If m_DigitizeType = DigitizeStyle.ToolDatabase Then
                ButtonGetData.Image = AddInApp.Images.GetToolFromDB
            Else
                ButtonGetData.Image = AddInApp.Images.DatabaseSelect
            End If

        End Set
    End Property

#End Region

#Region "Constructor & Destructor"

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Enabling double buffering on the controls
        Me.DoubleBuffered = True

        ' Setting default style flags
        Me.SetStyle(ControlStyles.ContainerControl, True)
        ' ResizeRedraw repaints the whole control on resize, so the caption stays aligned with the
        ' new height.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' The default text colour comes from the system colour table through WinApi instead of the
        ' inherited ForeColor.
        Me.ForeColor = ColorTranslator.FromWin32(WinApi.GetSysColor(8))
    End Sub

#End Region

#Region "Virtual functions"

    ''' <summary>
    ''' Refresh hook run from the parameter update handlers. The base order is lock state first,
    ''' then hidden state and font. Overrides usually also load values into their child controls.
    ''' </summary>
    Public Overridable Sub SetParameters()
        ' -- Set control lock status ----------------------------------------
        SetControlLockedStatus()

        ' -- Set hidden font and status of enclosed controls
        SetHiddenStatus()

    End Sub

    ''' <summary>
    ''' Only the data button is handled here. When Parameter1 is Nothing the button's enabled state
    ''' is left as it is.
    ''' </summary>
    Public Overridable Sub SetControlLockedStatus()
        ' -- update only the dig button
        If Not Parameter1 Is Nothing Then

            ' -- Disable the not used features
            If Parameter1.Flag And ParameterFlag.READ_ONLY_MASK Then
                ButtonGetData.Enabled = False
            Else
                ButtonGetData.Enabled = Not Parameter1.Locked
            End If

        End If

    End Sub

    ''' <summary>
    ''' The base control contributes no print text. Subclasses return their own.
    ''' </summary>
    Public Overridable Function GetPrintText() As String
        Return ""
    End Function


#End Region

#Region "Stick Context Menu to active parameter"
    ''' <summary>
    ''' Find the last moved over item registered with MouseEnter.
    ''' </summary>
    Public Overridable ReadOnly Property ActiveParameter() As ValvaFen.Parameter
        Get
            ' The base control always answers Parameter1. Subclasses with several child editors
            ' can return the parameter under the mouse.
            Return Parameter1
        End Get
    End Property

    ''' <summary>
    ''' If the mouse is over a child tech control it will define the active parameter otherwise get the first parameter.
    ''' </summary>
    Private Function GetActiveParameter() As ValvaFen.Parameter
        ' The fallback only matters in overrides of ActiveParameter that can return Nothing. In
        ' the base class both branches give Parameter1.
        If ActiveParameter Is Nothing Then
            Return Parameter1
        End If
        Return ActiveParameter
    End Function
#End Region

#Region "Caption"
    ''' <summary>
    ''' When adding or loading properties this will set the caption
    ''' </summary>
    Private Sub SetCaption()
        ' Without Parameter1 the caption is left unchanged. Assigning Caption also invalidates the
        ' control, so the new text is painted.
        If Not Parameter1 Is Nothing Then
            Caption = Parameter1.Caption
            ' -- only set the back end of the caption
            Dim P As Integer = InStrRev(Caption, "|")
            ' Only the text after the last bar is kept. For example, "Group|Sub|Feed" becomes
            ' "Feed", and a caption without a bar is used as it is.
            If P <> 0 Then
                Caption = Mid(Caption, InStrRev(Caption, "|") + 1)
            End If
        End If
    End Sub
#End Region

#Region "Setting the Tab Index of the controls"
    ''' <summary>
    ''' The base control adds nothing. Overrides append their focusable child controls to the list
    ''' in the order they should receive tab stops.
    ''' </summary>
    Public Overridable Sub SetTabStops(ByRef TabControls As List(Of Control))
    End Sub
#End Region

#Region "Technology Handler for the NKBM Section"
    Public ReadOnly Property TechHandler() As BaseTechHandler
        Get
            Return m_TechHandler
        End Get
    End Property
#End Region

#Region "Properties"
    ''' <summary>
    ''' Read by MenuEditProperties to enable or disable the Locked check box in the properties
    ''' dialog.
    ''' </summary>
    Public Property EnablePropertiesLocked() As Boolean
        Get
            Return m_EnablePropertiesLocked
        End Get
        Set(ByVal Value As Boolean)
            m_EnablePropertiesLocked = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by MenuEditProperties to enable or disable the Hidden check box in the properties
    ''' dialog.
    ''' </summary>
    Public Property EnablePropertiesHidden() As Boolean
        Get
            Return m_EnablePropertiesHidden
        End Get
        Set(ByVal Value As Boolean)
            m_EnablePropertiesHidden = Value
        End Set
    End Property
#End Region

#Region "Parameters"
    Public ReadOnly Property Parameter1() As ValvaFen.Parameter
        Get
            Return m_Parameter1
        End Get
    End Property
    Public ReadOnly Property Parameter2() As ValvaFen.Parameter
        Get
            Return m_Parameter2
        End Get
    End Property
    Public ReadOnly Property Parameter3() As ValvaFen.Parameter
        Get
            Return m_Parameter3
        End Get
    End Property
#End Region

#Region "Control Properties (Need to be categorized)"
    ''' <summary>
    ''' Hide captions if the panel for this component sets catpion visible to false
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> _
    Public Property HideCaption() As Boolean
        Get
            Return m_HideCaption
        End Get
        Set(ByVal Value As Boolean)
            ' Turning the caption off also zeroes the left padding, which is CaptionWidth. Turning
            ' it back on does not restore the width; CaptionWidth has to be set again.
            m_HideCaption = Value
            If m_HideCaption Then
                Dim p As Padding = Me.Padding
                p.Left = 0
                Me.Padding = p
            End If
        End Set
    End Property

    ''' <summary>
    ''' The visible caption for this parameter component
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> _
    Public Property Caption() As String
        Get
            Return m_Caption
        End Get
        Set(ByVal Value As String)
            m_Caption = Value
            Me.Invalidate() ' make sure the control is repainted
        End Set
    End Property

    <System.ComponentModel.Category("CustomProperties")> _
    Public Property CaptionWidth() As Integer

        Get
            ' Caption width is stored as Padding.Left. The same number sets where the caption is
            ' painted and how far DisplayRectangle, and so the child layout, is inset. For
            ' example, 120 paints the caption in x 0 to 120 and lays out the content from x 120.
            Return Padding.Left
        End Get
        Set(ByVal Value As Integer)
            Dim OldPadding As Padding = Me.Padding
            OldPadding.Left = Value
            Me.Padding = OldPadding

        End Set
    End Property

    <System.ComponentModel.Category("CustomProperties")> _
    Public Property ParameterName() As String
        Get
            Return m_ParameterName
        End Get
        Set(ByVal Value As String)
            ' Only stored here. Nothing in this class reads it back.
            m_ParameterName = Value
        End Set
    End Property

#End Region

#Region "Event handlers for the changes to the parameters"
    ''' <summary>
    ''' Italic font constructor and storage
    ''' </summary>
    Private ReadOnly Property ItalicFont() As Font
        Get
            If m_ItalicFont Is Nothing Then
                m_ItalicFont = New Font(Me.Font, FontStyle.Italic)
            End If
            Return m_ItalicFont
        End Get
    End Property

    ''' <summary>
    ''' Regular font constructor and storage
    ''' </summary>
    Private ReadOnly Property RegularFont() As Font
        Get
            If m_RegularFont Is Nothing Then
                m_RegularFont = New Font(Me.Font, FontStyle.Regular)
            End If
            Return m_RegularFont
        End Get
    End Property

    ''' <summary>
    ''' Set the hidden font to italic if the active parameter is hidden
    ''' </summary>
    Private Sub SetHiddenFont()
        Dim AmHidden As Boolean = False
        If Not ActiveParameter Is Nothing Then AmHidden = ActiveParameter.Hidden

        ' Italic is used only when the active parameter is hidden and the handler is showing
        ' hidden items. A hidden item that is not being shown is invisible anyway, so it gets the
        ' regular font.
        If AmHidden AndAlso TechHandler.ShowHidden Then
            Me.Font = ItalicFont
        Else
            Me.Font = RegularFont
        End If
    End Sub

    ''' <summary>
    ''' Allow recursive setting of all control hidden status'.  Used at initialization AND when a hidden flag is
    ''' change.
    ''' </summary>
    Public Sub SetHiddenStatus()
        ' Re-applies the active parameter's current hidden flag to all parameters and to
        ' visibility. Does nothing when there is no active parameter.
        If Not ActiveParameter Is Nothing Then
            SetHiddenStatus(ActiveParameter.Hidden)
        End If
    End Sub

    Public Overridable Sub SetHiddenStatus(ByVal Val As Boolean)
        ' The same hidden value is pushed into every assigned parameter before visibility is
        ' worked out.
        If Not Parameter1 Is Nothing Then
            Parameter1.Hidden = Val
        End If
        If Not Parameter2 Is Nothing Then
            Parameter2.Hidden = Val
        End If
        If Not Parameter3 Is Nothing Then
            Parameter3.Hidden = Val
        End If
        Dim NewVisible As Boolean = Val
        ' With ShowHidden on, the control is always visible, and SetHiddenFont marks hidden items
        ' in italics. With it off, Val True gives NewVisible True, so Visible becomes False.
        If TechHandler.ShowHidden Then
            NewVisible = False
        End If


        Visible = Not NewVisible
        SetHiddenFont()
    End Sub

#End Region

#Region "Context Menu Items"

    ''' <summary>
    ''' The selection of the first focused box among Others, or of First when none of them has
    ''' focus. For example, (box1, box2) with box2 focused gives box2's selection.
    ''' </summary>
    Protected Shared Function FocusedSelectedText(ByVal First As TextBox, ByVal ParamArray Others() As TextBox) As String
        For Each box As TextBox In Others
            If box.Focused Then Return box.SelectedText
        Next
        ' First is returned without checking its focus, so it acts as the default. The boxes in
        ' Others are checked in order, and the first focused one wins.
        Return First.SelectedText
    End Function

    ''' <summary>
    ''' The clipboard and selection commands do nothing in the base control. Subclasses that contain
    ''' text boxes override them.
    ''' </summary>
    Public Overridable Sub MenuCopy()

    End Sub

    Public Overridable Sub MenuCut()

    End Sub

    Public Overridable Sub MenuPaste()

    End Sub


    Public Overridable Sub MenuSelectAll()

    End Sub

    Public Overridable Sub MenuDelete()

    End Sub

    Public Overridable Sub MenuEditProperties()
        If Not ActiveParameter Is Nothing Then


            ' Nothing happens when the technology being edited has no item for this ClCode.
            If Not TechHandler.EditTechnology.HasClCode(ActiveParameter.ClCode) Then Exit Sub

            Dim ShowExpToUser As Boolean
            Dim ShowExpToUserSpecified As Boolean = False
            TechHandler.ShowProperties(ActiveParameter.ClCode, ShowExpToUserSpecified)
            ' ShowProperties gets the first chance to handle the request. When the flag is True
            ' afterwards, the dialog is not shown.
            If ShowExpToUserSpecified Then Exit Sub

            ' The dialog is built on the active parameter. Its Hidden and Locked check boxes are
            ' enabled only as EnablePropertiesHidden and EnablePropertiesLocked allow.
            Dim Dlg As New ParameterProperties(m_TechHandler, ActiveParameter)

            ' -- disable not allowed options
            Dlg.CheckBoxHidden.Enabled = Me.EnablePropertiesHidden
            Dlg.CheckBoxLocked.Enabled = Me.EnablePropertiesLocked

            Dim res As System.Windows.Forms.DialogResult = Dlg.ShowDialog(Me)
            If res = System.Windows.Forms.DialogResult.OK Then

                ' -- The values are being set from the expression dialog.  This will prevent events from
                ' -- surfacing that could cause anohtner another dialog to try to appear and error out.
                m_ValuesBeingSetFromExpressionDialog = True

                Dim hasChanged As Boolean = False

                ' Each field is copied only when it differs from the dialog value, and any
                ' difference sets hasChanged. Without a difference the refresh and expression
                ' steps below are skipped.
                With ActiveParameter
                    ' -- Set (caption, hidden, locked, readOnly)
                    If .Caption <> Dlg.TextBoxCaption.Text Then .Caption = Dlg.TextBoxCaption.Text : hasChanged = True
                    If .Hidden <> Dlg.CheckBoxHidden.Checked Then .Hidden = Dlg.CheckBoxHidden.Checked : hasChanged = True
                    If .Locked <> Dlg.CheckBoxLocked.Checked Then .Locked = Dlg.CheckBoxLocked.Checked : hasChanged = True
                    If .LockValue <> Dlg.CheckBoxreadOnly.Checked Then .LockValue = Dlg.CheckBoxreadOnly.Checked : hasChanged = True

                    ' -- Check if expression has changed
                    Dim oldExpression As String = .Expression
                    ' oldExpression is captured before this assignment, so OnExpression receives
                    ' both the previous and the new expression text.
                    If .Expression <> Dlg.TextBoxExpression.Text Then .Expression = Dlg.TextBoxExpression.Text : hasChanged = True

                    If hasChanged Then

                        ' -- Update the status of this parameter
                        SetControlLockedStatus()

                        ' -- Set it hidden status
                        SetHiddenStatus(Dlg.CheckBoxHidden.Checked)

                        ' -- Process any changes in the expression.
                        Dim newExpression As String = Dlg.TextBoxExpression.Text()
                        Dim oldvalue As Object = .Value
                        Dim CLCode As Integer = .ClCode
                        ' In the base class the hook always returns True, so every changed dialog
                        ' result is reported through OnExpression. Overrides can return False to
                        ' suppress that call.
                        Dim isVariable As Boolean = ProcessExpressionFromPropertiesDialog(.ClCode, newExpression)
                        If isVariable Then
                            TechHandler.OnExpression(CLCode, True, oldvalue, oldExpression, newExpression)
                        End If

                        If ShowExpToUser Then
                            ActiveParameter.Expression = oldExpression
                            ActiveParameter.Value = oldvalue
                        End If
                    End If
                End With

                m_ValuesBeingSetFromExpressionDialog = False

            End If
            ' The dialog is disposed whether it was confirmed or cancelled.
            Dlg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Hook that receives the ClCode and the new expression text. Its result decides whether
    ''' MenuEditProperties calls TechHandler.OnExpression.
    ''' </summary>
    Public Overridable Function ProcessExpressionFromPropertiesDialog(ByVal CLCode As Integer, ByVal NewExpr As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' True while the values are being set from the properties dialog.
    ''' </summary>
    Public ReadOnly Property ValuesSetFromExpressionDialog() As Boolean
        Get
            ' Lets handlers elsewhere ignore change events raised while the dialog results are
            ' being applied.
            Return m_ValuesBeingSetFromExpressionDialog
        End Get
    End Property
    ''' <summary>
    ''' This and the next four commands share one pattern: they return quietly when there is no
    ''' active parameter, otherwise they pass its ClCode to the matching handler method.
    ''' </summary>
    Public Overridable Sub MenuReset()
        If GetActiveParameter() Is Nothing Then
            Return
        End If
        TechHandler.ResetItem(GetActiveParameter.ClCode)
    End Sub

    Public Overridable Sub MenuSaveItemAsDefault()
        If GetActiveParameter() Is Nothing Then
            Return
        End If
        TechHandler.SaveAsDefaultItem(GetActiveParameter.ClCode)
    End Sub

    Public Overridable Sub MenuSaveItemAsStep()
        If GetActiveParameter() Is Nothing Then
            Return
        End If
        TechHandler.SaveAsStepItem(GetActiveParameter.ClCode)
    End Sub

    Public Overridable Sub MenuSetExpToValue()
        If GetActiveParameter() Is Nothing Then
            Return
        End If
        TechHandler.SetExpressionToValueItem(GetActiveParameter.ClCode)
    End Sub

    Public Overridable Sub MenuSystemDefault()
        If GetActiveParameter() Is Nothing Then
            Return
        End If
        TechHandler.SytemDefaultItem(GetActiveParameter.ClCode)
    End Sub

    Public Overridable Sub MenuOpening(ByVal tp As TechPage)
        Dim AmActive As Boolean = False
        If Not ActiveParameter Is Nothing Then AmActive = Not ActiveParameter.Locked

        ' Every item is first reset to visible and enabled, so state left over from a previous
        ' opening does not carry over. The code after this narrows it again.
        For Each tsi As Windows.Forms.ToolStripItem In tp.ContextMenuStrip1.Items
            tsi.Enabled = True
            tsi.Visible = True
        Next
        ' The open, save, properties, default, step, reset, system-default and expression items,
        ' with their separators, are shown only on a technology page.
        tp.ToolStripMenuOpen.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripMenuSave.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripMenuItemEditProperties.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripSeparator3.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripMenuItemSaveItemAsDefault.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripMenuItemSaveItemAsStep.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripSeparator6.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripMenuItemReset.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripMenuItemSystemDefault.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripMenuItemSetExpToValue.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        tp.ToolStripSeparator7.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
        ' In debug settings the properties item is shown even outside a technology page.
        If AddInApp.Settings.Debug Then
            tp.ToolStripMenuItemEditProperties.Visible = True
        End If
        ' Editing items are enabled only for an unlocked active parameter. With no active
        ' parameter AmActive stays False, so all of them are disabled.
        tp.ToolStripMenuItemSaveItemAsDefault.Enabled = AmActive
        tp.ToolStripMenuItemSaveItemAsStep.Enabled = AmActive

        tp.ToolStripMenuItemCopy.Enabled = AmActive
        tp.ToolStripMenuItemCut.Enabled = AmActive
        tp.ToolStripMenuItemDelete.Enabled = AmActive
        tp.ToolStripMenuItemPaste.Enabled = AmActive
        tp.ToolStripMenuItemReset.Enabled = AmActive
        tp.ToolStripMenuItemSelectAll.Enabled = AmActive
        tp.ToolStripMenuItemSetExpToValue.Enabled = AmActive
        tp.ToolStripMenuItemSystemDefault.Enabled = AmActive

        ' -- Check if all cyberio rules exist before enabling
        If AmActive Then
            ' For an unlocked parameter the two save items are narrowed further. For example, when
            ' CanSetCYBERIODefault is False, "save as default" is disabled while copy and paste
            ' stay enabled.
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = TechHandler.CanSetCYBERIODefault()
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = TechHandler.CanSetCYBERIOProcessStep()
        End If

    End Sub

#End Region

#Region "Events"
    Private Sub m_Parameter1_OnUpdate(ByVal Flag As Integer)
        ' Pure expression and source updates cause no refresh. Any other Flag value, combined ones
        ' included, runs the full refresh.
        If Flag = ParameterEventMask.EXPR_STATUS Then Exit Sub
        If Flag = ParameterEventMask.SOURCE_STATUS Then Exit Sub

        ' SetParameters already runs SetControlLockedStatus in the base class. The second call
        ' after SetCaption re-applies lock state after any override of SetParameters has run.
        SetParameters()
        SetCaption()
        SetControlLockedStatus()
    End Sub

    Private Sub m_Parameter2_OnUpdate(ByVal Flag As Integer)
        ' Updates of the second and third parameters refresh the control but not the caption,
        ' which comes from Parameter1 only.
        SetParameters()
    End Sub

    Private Sub m_Parameter3_OnUpdate(ByVal Flag As Integer)
        SetParameters()
    End Sub

    ''' <summary>
    ''' The button has been pressed to show the special dialog
    ''' </summary>
    Public Overridable Sub OnDigitizeButtonPressed()
        ' None and ToolDatabase do nothing here. Every other style needs an open document, and
        ' uses Parameter1's ClCode for the provider calls afterwards.
        If Me.DigitizeType = DigitizeStyle.None Then Exit Sub

        Select Case Me.DigitizeType
            Case DigitizeStyle.ToolDatabase, DigitizeStyle.None
            Case Else
                ' -- get the data and fill in the cuttingspeeds and cutting depths
                If TechHandler.espDocument IsNot Nothing Then
                    ' In EDM machining mode the two EDM styles open the database manager instead.
                    ' LoadEdmWizard runs the provider calls itself, so this method exits here.
                    If Me.DigitizeType = DigitizeStyle.EdmPrimaryCutSettings Or Me.DigitizeType = DigitizeStyle.EdmLandCutSettings Then
                        Dim machiningmode As EspritConstants.espMachiningMode = TechHandler.espDocument.MachiningMode
                        If machiningmode = EspritConstants.espMachiningMode.espEDM Then
                            LoadEdmWizard()
                            Exit Sub
                        Else
                            ' Other styles, and EDM styles outside EDM mode, ask the document's
                            ' cutting database to fill the technology for this style value.
                            TechHandler.espDocument.TechnologyCuttingDatabase.GetCutSettings(TechHandler.EditTechnology, Me.DigitizeType)
                        End If

                    Else
                        TechHandler.espDocument.TechnologyCuttingDatabase.GetCutSettings(TechHandler.EditTechnology, Me.DigitizeType)
                    End If
                    ' After the external fill, the provider is told which ClCode and style were
                    ' loaded, and the item is then marked modified.
                    TechHandler.UTechnoProvider.AfterGetExternalCutSettings(Parameter1.ClCode, DigitizeType)

                    TechHandler.UTechnoProvider.DoModify(Parameter1.ClCode)
                End If
        End Select
    End Sub
#End Region

#Region "Loading EDM Wizard"
    Private Function GetFileName() As String
        Dim filename2 As String
        Dim filename As String = ""
        ' Fallback folder used when a stored path no longer exists: the "Dordatra" subfolder of
        ' the technology file directory.
        filename2 = AddInApp.espApplication.Configuration.GetFileDirectory(EspritConstants.espFileType.espFileTypeTechFile)
        filename2 = System.IO.Path.Combine(filename2, "Dordatra")

        ' The two ClCodes match the EDM primary and land cut styles, and each reads its stored
        ' path from a different technology item. Any other ClCode leaves the name empty.
        If Me.Parameter1.ClCode = 5011 AndAlso TechHandler.EditTechnology.HasClCode(4110) = True Then
            filename = CType(TechHandler.EditTechnology.Item("4110").Value, String)
        End If
        If Me.Parameter1.ClCode = 5001 AndAlso TechHandler.EditTechnology.HasClCode(4010) = True Then
            filename = CType(TechHandler.EditTechnology.Item("4010").Value, String)
        End If
        ' A stored path that no longer exists is retried as the bare file name under the "Dordatra"
        ' folder of the technology file directory. For example, "old\cut.dat" becomes "<tech
        ' dir>\Dordatra\cut.dat". An empty string is returned when neither file exists or no code
        ' matches.
        If String.IsNullOrEmpty(filename) = False Then
            If System.IO.File.Exists(filename) = False Then
                filename = IO.Path.GetFileName(filename)
                filename = IO.Path.Combine(filename2, filename)
            End If
            If System.IO.File.Exists(filename) = False Then
                filename = ""
            End If
        End If
        Return filename
    End Function

    Private Sub LoadEdmWizard()
        Dim espDoc As Esprit.Document = CType(TechHandler.espDocument, Esprit.Document)
        Dim filename As String = GetFileName()

        Dim keyvalues As New List(Of IKeyValuePair)
        ' Conditions already stored for this ClCode are turned into key-value pairs for the
        ' manager. Pairs that the factory returns as Nothing, or that have an empty key, are
        ' dropped.
        Dim edmData As ValvaFen.EDMMACHINEDATA = TechHandler.TechUtils.GetEdmMachineData(TechHandler.EditTechnology, Me.Parameter1.ClCode)
        If Not edmData.Conditions Is Nothing Then
            For Each kvp As EspritConstants.KEYVALUEPAIR In edmData.Conditions
                Dim newKVP As IKeyValuePair = Factory.DefaultFactory.CreateKeyValuePair(kvp.Key, kvp.Value)
                If newKVP IsNot Nothing AndAlso newKVP.Key <> "" Then
                    keyvalues.Add(newKVP)
                End If
            Next
        End If
        Dim cutdata As ICutData = Nothing
        Dim machine As IMachine = Nothing
        Dim lcid As Integer = My.Resources.Culture.LCID

        _edmDatabaseService = New EdmDatabaseService(espDoc)
        ' The file is chosen in order: the path from GetFileName, then the file name stored in the
        ' machine data, then whatever the service's GetMachineFile offers. When GetMachineFile
        ' returns False the manager is not shown.
        If Not System.IO.File.Exists(filename) AndAlso System.IO.File.Exists(edmData.FileName) Then
            filename = edmData.FileName
        End If

        If Not System.IO.File.Exists(filename) Then
            Dim result = _edmDatabaseService.GetMachineFile("", filename)
            If result = False Then
                Return
            End If
        End If
        _edmDatabaseManager = BRIVORIO.EdmDatabaseManager.Manager.Model.Factory.DefaultFactory.CreateEdmDatabaseManager(_edmDatabaseService)
        ' The manager fills machine and cutdata. Results are written back only when it reports
        ' success and the selected machine file exists.
        Dim success = _edmDatabaseManager.ShowDbManager(filename, lcid, keyvalues, machine, cutdata)


        If success AndAlso System.IO.File.Exists(machine.FileName) Then
            Dim x As ValvaFen.EDMMACHINEDATA = Nothing
            x.Control = machine.Control
            x.ControlAlias = machine.ControlAlias
            x.DataVersion = machine.DataVersion

            x.FileName = machine.FileName
            x.FileSource = machine.FileSource.ToString
            x.FileVersion = machine.FileVersion

            x.MachineAlias = machine.MachineAlias
            x.MachineName = machine.FileName
            x.Manufacturer = machine.Manufacturer
            x.Source = machine.Source

            ' Only Inch maps to inch. Any other unit is stored as metric.
            If machine.DataUnit = SystemUnit.Inch Then
                x.DataUnit = EspritConstants.espUnitType.espInch
            Else
                x.DataUnit = EspritConstants.espUnitType.espMetric
            End If


            Dim cameraInfos As New List(Of EspritConstants.KEYVALUEPAIR)
            ' Only cut info items that expose a single value are kept. Other kinds of item are
            ' left out of CutInfo.
            For Each cameraInfo In cutdata.CutInfoItems
                Dim scameraInfo As ICutInfoSingleValue = TryCast(cameraInfo, ICutInfoSingleValue)
                If scameraInfo IsNot Nothing Then
                    Dim cameraKeyPair As New EspritConstants.KEYVALUEPAIR
                    cameraKeyPair.Key = scameraInfo.Key
                    cameraKeyPair.Value = scameraInfo.Value
                    cameraInfos.Add(cameraKeyPair)
                End If
            Next
            x.CutInfo = cameraInfos.ToArray

            Dim conditions As New List(Of EspritConstants.KEYVALUEPAIR)
            For Each condition In cutdata.CutConditions
                Dim conditionsKeypair As New EspritConstants.KEYVALUEPAIR
                conditionsKeypair.Key = condition.Key
                conditionsKeypair.Value = condition.Value
                conditions.Add(conditionsKeypair)
            Next
            x.Conditions = conditions.ToArray

            Dim values As New List(Of ValvaFen.CUTDATACELL)
            ' The table is flattened into one list of cells, with i as the zero-based row number.
            ' For example, 2 rows of 3 cells give 6 entries with RowIndex 0, 0, 0, 1, 1, 1.
            Dim i As Integer = 0
            For Each row In cutdata.CutDataTable.Rows
                For Each cell In row.Cells
                    Dim dataCell As New ValvaFen.CUTDATACELL
                    dataCell.Key = cell.Key
                    dataCell.RowIndex = i
                    dataCell.RowKey = row.Key
                    dataCell.Value = cell.Value
                    values.Add(dataCell)
                Next
                i += 1
            Next
            x.CutData = values.ToArray

            ' The machine data is written before OnModify and the source change, so both act on
            ' the new data. The source is marked user-defined, and then the same provider steps as
            ' the cutting-database path follow.
            TechHandler.TechUtils.SetEdmMachineData(TechHandler.EditTechnology, Me.Parameter1.ClCode, x)
            TechHandler.OnModify(Me.Parameter1.ClCode, True)
            TechHandler.EditTechnology(Me.Parameter1.ClCode.ToString).Source = EspritConstants.espTechItemSourceType.espTechItemUserDefined
            TechHandler.UTechnoProvider.AfterGetExternalCutSettings(Parameter1.ClCode, DigitizeType)

            TechHandler.UTechnoProvider.DoModify(Parameter1.ClCode)
        End If
    End Sub
#End Region

    Private Sub ButtonGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGetData.Click
        ' Forwarded to the overridable method, so subclasses can replace the button behaviour.
        OnDigitizeButtonPressed()
    End Sub

    Private Sub BaseTechParameterControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The print, save and open handlers forward to the handler's TechPage.
        TechHandler.TechPage.Print()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TechHandler.TechPage.Save()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TechHandler.TechPage.Open()
    End Sub

    ReadOnly Property PanelRect() As Rectangle
        Get
            ' Area left for subclass content after the last layout: the display rectangle without
            ' the caption and feedback padding, narrowed by the button width plus a 3 px gap when
            ' the button is visible.
            Return m_PanelRect
        End Get
    End Property

    Protected Overloads Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        ' For a UserControl, DisplayRectangle excludes Padding, so the caption strip on the left
        ' and the feedback strip on the right are already removed.
        Dim pixDisp As Rectangle = Me.DisplayRectangle ' Client area

        ' -- The button measures height x height
        Dim buttonBounds As Rectangle = New Rectangle(0, 0, pixDisp.Height, pixDisp.Height)
        ' The button is a square as tall as the display area and is aligned top-right in it. For
        ' example, a 300 x 20 display area gives a 20 x 20 button and a PanelRect 277 wide.
        DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Right, buttonBounds, pixDisp)
        DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Top, buttonBounds, pixDisp)
        ButtonGetData.Bounds = buttonBounds


        Me.m_PanelRect = pixDisp
        If ButtonGetData.Visible Then m_PanelRect.Width -= (ButtonGetData.Width + 3)

    End Sub

    Protected Overloads Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        If Not String.IsNullOrEmpty(Caption) AndAlso Not HideCaption Then
            ' -- get the cpation area of the control
            Dim rectCaption As Rectangle = New Rectangle(0, 0, CaptionWidth, Me.Height)
            ' The text stays on one line, is vertically centred, is cut with an ellipsis and shows
            ' ampersands literally.
            Using strFormat As New StringFormat
            ' -- Style it
            strFormat.Alignment = StringAlignment.Near
            strFormat.LineAlignment = StringAlignment.Center
            strFormat.Trimming = StringTrimming.EllipsisCharacter
            strFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None
            strFormat.FormatFlags = StringFormatFlags.NoWrap

            ' When CaptionLocked is True the caption uses the cached disabled colour; otherwise it
            ' uses ForeColor.
            If CaptionLocked() = True Then
                ' -- Draw the caption in disabled color
                DrawUtility.DrawString(e.Graphics, Caption, _
                                       Me.Font, DisabledTextColor, rectCaption, strFormat, _
                                       CType(4, Infragistics.Win.GdiDrawStringFlags))
            Else
                ' -- Draw the caption
                DrawUtility.DrawString(e.Graphics, Caption, _
                                       Me.Font, Me.ForeColor, rectCaption, strFormat, _
                                       CType(4, Infragistics.Win.GdiDrawStringFlags))


            End If
            End Using

        End If

    End Sub

    Friend Function CaptionLocked() As Boolean
        ' True only when every leading assigned parameter is locked. Parameters are checked as the
        ' sets 1-2-3, 1-2 or 1 alone. For example, two assigned parameters with only one locked
        ' give False, and no parameters give False.
        If Not Parameter1 Is Nothing AndAlso _
           Not Parameter2 Is Nothing AndAlso _
           Not Parameter3 Is Nothing Then
            If Parameter1.Locked = True AndAlso Parameter2.Locked = True AndAlso Parameter3.Locked = True Then
                Return True
            Else
                Return False
            End If
        ElseIf Not Parameter1 Is Nothing AndAlso _
           Not Parameter2 Is Nothing Then

            If Parameter1.Locked = True AndAlso Parameter2.Locked = True Then
                Return True
            Else
                Return False
            End If
        ElseIf Not Parameter1 Is Nothing Then
            If Parameter1.Locked = True Then
                Return True
            Else
                Return False
            End If

        End If
        Return False

    End Function


    Public Overrides Function GetPreferredSize(ByVal proposedSize As System.Drawing.Size) As System.Drawing.Size


        ' Keeps the proposed width and fixes the height to ControlHeight, so layout containers
        ' size every row to the same height unless a subclass changes ControlHeight.
        Dim s As Size = proposedSize
        s.Height = ControlHeight

        Return s
    End Function

    Public Overridable ReadOnly Property ControlHeight() As Integer
        Get
            ' Subclasses override this to ask for a taller row. The base height is 20 pixels.
            Return DefaultHeight
        End Get
    End Property

End Class
End Namespace
