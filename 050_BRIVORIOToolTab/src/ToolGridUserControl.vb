Imports System.Resources
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports ESPRIT.CYBERIO
Imports ESPRIT.CYBERIO.UI

Partial Public Class ToolGrid
    Inherits System.Windows.Forms.UserControl

    Sub New(ByVal owner As frmMain)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_ToolTab = owner

        CreateToolAddMenus()

        'dynamicly create the grids currenty selected machining operation
        InitilizeGrid()
        m_Tools = New Tools

        ' m_Tools must exist before it is bound, otherwise the grid would be bound to Nothing;
        ' FormatGrid runs after binding so it can format the bound layout.
        UltraGrid1.DataSource = m_Tools

        'sets the Grid format based on the the type of tool being edit
        FormatGrid(True)

        SetAddToolButton(DUIList.DUI_INVALID)
        'drop down the menu when clicking on the main menu item even if there are submenus
        ToolStripButtonMachining.DropDown = mnuMachining.DropDown
        ToolStripButtonFile.DropDown = mnuFile.DropDown
        ' The toolbar items reuse the menu's drop-down, so one menu definition serves both places.
        ToolStripButtonKnowledgebase.DropDown = mnuKnowledgbase.DropDown

        'determine if a cutting tool is being opened via the knowledgebase
        ToolStripButtonKnowledgebase.Enabled = CYBERIOCuttingToolsValid()

        ' When the turning option is licensed, the machining mode is not consulted and the milling
        ' menu keeps the state it already has.
        If AddInApp.espApplication.OptionLicensed(EspritConstants.espOptionFlag.espOptionFlag_Turn) Then
            ToolBarMenuTurningTools.Enabled = True
            ToolBarMenuTurningTools.Enabled = True
        Else
            ' Without the turning license, the document's machining mode alone decides which
            ' add-tool menus are usable.
            Select Case AddInApp.espApplication.Document.MachiningMode
                Case EspritConstants.espMachiningMode.espMachiningModeMilling
                    ' Milling mode enables the turning menu too, even though the turning option is
                    ' not licensed on this path.
                    Me.ToolBarMenuTurningTools.Enabled = True
                    Me.ToolBarMenuMillingTools.Enabled = True

                ' Swiss turning, turning and wire EDM offer only the milling tool menu.
                Case EspritConstants.espMachiningMode.espMachiningModeSwissTurning, _
                        EspritConstants.espMachiningMode.espMachiningModeTurning, _
                        EspritConstants.espMachiningMode.espMachiningModeWireEDM
                    Me.ToolBarMenuTurningTools.Enabled = False
                    Me.ToolBarMenuMillingTools.Enabled = True

                ' Any other mode, including one added later to the enumeration, disables both
                ' menus.
                Case Else
                    Me.ToolBarMenuTurningTools.Enabled = False
                    Me.ToolBarMenuMillingTools.Enabled = False
            End Select
        End If
        'add New can't be enabled if we can't edit Tools...
        Me.ToolStripSplitButtonAddtool.Visible = AddInApp.espApplication.OptionLicensed(EspritConstants.espOptionFlag.espOptionFlag_CreateNewTools)
        Me.mnuNew.Visible = AddInApp.espApplication.OptionLicensed(EspritConstants.espOptionFlag.espOptionFlag_CreateNewTools)

    End Sub

    ''' <summary>
    ''' Only top-level toolbar items change; items inside a drop-down keep their own Enabled state.
    ''' </summary>
    Public Sub DisableToolGridToolbar()
        'Disable all of the Tool Grid Toolbars
        For Each item As ToolStripItem In ToolStrip1.Items
            item.Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Every top-level item is enabled, including one the constructor disabled, such as the
    ''' knowledgebase button when CYBERIOCuttingToolsValid was False.
    ''' </summary>
    Public Sub EnableToolGridToolbar()
        'Enable all of the Tool Grid Toolbars
        For Each item As ToolStripItem In ToolStrip1.Items
            item.Enabled = True
        Next
    End Sub
    'refresh and get the last toolbar command set by AddToolButton
    Public Sub SetToolbarAddtoolButton()
        Select Case AddInApp.espApplication.Document.MachiningType
            Case MachiningType.Milling
            Case MachiningType.MillTurn
            Case MachiningType.Turning
            Case MachiningType.WireEDM
            Case MachiningType.SinkerEDM
            Case MachiningType.Multiaxis
            Case MachiningType.Turning_Milling
            Case MachiningType.Punching
            Case MachiningType.Plasma
        End Select
    End Sub
    'this is a private instance of the document's active tool tab. 


    Private WithEvents m_ToolTab As frmMain
    'property name for toolTab is Tab this is a readonly public property visible everywhere
    Public ReadOnly Property ToolTab() As frmMain
        Get
            Return m_ToolTab
        End Get
    End Property

    Private m_InSimulation As Boolean = False

    Private m_SuspendSort As Boolean = False
    Private InRename As Boolean = False

End Class
