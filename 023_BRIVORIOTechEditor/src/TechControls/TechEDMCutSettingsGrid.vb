' Hosts a cut-settings grid on a technology page and decides which rows it shows.
' InitializeControl reads the strategy code and the rough-suppression code from the GUI item. Only
' for strategy 5011 or 5001 does it go on to InitializeGrid. That method hands the edited
' technology to the grid, then picks one SetCutGrid… row set from the technology type and the
' strategy; each set adds labelled rows with two numeric bounds and a value type. Once the rows
' exist, the grid loads its values from the technology and the control's caption takes the chosen
' header. Lock state, context-menu state, layout and height are then driven by the grid's active
' parameter and visible rows.
Namespace TechControls
    ''' <summary>
    ''' Wraps CutSettingsGrid1 so the technology page can treat the whole grid as one parameter
    ''' control; most overrides either forward to the grid or read back from it.
    ''' </summary>
    <System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox)), System.ComponentModel.ToolboxItem(True)> Friend Class TechEDMCutSettingsGrid
        Inherits BaseTechParameterControl

        Public Sub New()
            InitializeComponent()
            ' m_Initialize has an initializer of True, which runs before this constructor body. It
            ' is therefore True while InitializeComponent builds the child controls and False from
            ' this point on.
            m_Initialize = False
        End Sub

        Private m_Initialize As Boolean = True
        ''' <summary>
        ''' Delegates to the inner grid, so the active parameter is whichever one the grid reports
        ''' and may be Nothing; SetControlLockedStatus checks for that before using it.
        ''' </summary>
        Public Overrides ReadOnly Property ActiveParameter() As ValvaFen.Parameter
            Get
                Return CutSettingsGrid1.ActiveParameter
            End Get
        End Property

        ''' <summary>
        ''' Builds the grid's rows for the current technology and strategy. It relies on
        ''' StrategyCLCode and SuppressRoughCLCode being set first, because both are handed to the
        ''' grid and StrategyCLCode picks the row set.
        ''' </summary>
        Private Sub InitializeGrid(ByRef oTechHandler As BaseTechHandler)
            ' Stays "" unless a branch below matches, and that empty string then becomes both the
            ' grid text and the caption.
            Dim strHeaderText As String = ""

            ' The grid is initialized before any AddSetting call, so rows are added to a grid that
            ' already has the technology, the strategy, the handler and the suppression code.
            ' TechHandler here is the base-class property, while oTechHandler is the argument
            ' passed on to the grid.
            CutSettingsGrid1.Initialize(TechHandler.EditTechnology, StrategyCLCode, oTechHandler, SuppressRoughCLCode)

            'Need to populate the grid with the correct entries based on technology
            Select Case CInt(TechHandler.EditTechnology.TechnologyType)
                Case 526
                    Select Case StrategyCLCode
                        Case 5011
                            SetCutGridTalvevio123Primary()
                            strHeaderText = My.Resources.PrimaryCutSettings
                        Case 5001
                            SetCutGridTalvevio123Land()
                            strHeaderText = My.Resources.LandCutSettings
                    End Select
                ' These types have no 5011 branch, so their only grid reuses the Talvevio123 Land
                ' rows but is titled with PrimaryCutSettings.
                Case 525, 527, 586, 599, 615
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridTalvevio123Land()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                ' Type 571 gets the _TWB variant, which has three rows instead of five.
                Case 571
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridTalvevio123Land_TWB()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                ' Three types share the full Primary/Land pair here, unlike the single type in
                ' most other families.
                Case 337, 351, 363
                    Select Case StrategyCLCode
                        Case 5011
                            SetCutGridCTMilleniumFanucCTPrimary()
                            strHeaderText = My.Resources.PrimaryCutSettings
                        Case 5001
                            SetCutGridCTMilleniumFanucCTLand()
                            strHeaderText = My.Resources.LandCutSettings
                    End Select
                ' The largest single-strategy group; every type listed takes the
                ' CTMilleniumFanucCT Land rows under the PrimaryCutSettings header.
                Case 335, 339, 349, 353, 361, 365, 594, 595, 597, 607, 608, 610, 623, 624, 626
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridCTMilleniumFanucCTLand()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 579, 580, 582
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridCTMilleniumFanucCTLand_TWB()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 473
                    Select Case StrategyCLCode
                        Case 5011
                            SetCutGridCTOrangePrimary()
                            strHeaderText = My.Resources.PrimaryCutSettings
                        Case 5001
                            SetCutGridCTOrangeLand()
                            strHeaderText = My.Resources.LandCutSettings
                    End Select
                Case 471, 475, 585, 598, 614
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridCTOrangeLand()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 570
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridCTOrangeLand_TWB()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                ' As with the CTMilleniumFanucCT and Norrato families, two types share the
                ' 5011/5001 pair.
                Case 427, 439
                    Select Case StrategyCLCode
                        Case 5011
                            SetCutGridSelvotroFanucPrimary()
                            strHeaderText = My.Resources.PrimaryCutSettings
                        Case 5001
                            SetCutGridSelvotroFanucLand()
                            strHeaderText = My.Resources.LandCutSettings
                    End Select
                Case 426, 428, 438, 440, 590, 591, 603, 604, 619, 620
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridSelvotroFanucLand()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 575, 576
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridSelvotroFanucLand_TWB()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 407
                    Select Case StrategyCLCode
                        Case 5011
                            SetCutGridMitsubishiPrimary()
                            strHeaderText = My.Resources.PrimaryCutSettings
                        Case 5001
                            SetCutGridMitsubishiLand()
                            strHeaderText = My.Resources.LandCutSettings
                    End Select
                Case 406, 408, 589, 602, 618
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridMitsubishiLand()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 574
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridMitsubishiLand_TWB()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 451, 463
                    Select Case StrategyCLCode
                        Case 5011
                            SetCutGridNorratoPrimary()
                            strHeaderText = My.Resources.PrimaryCutSettings
                        Case 5001
                            SetCutGridNorratoLand()
                            strHeaderText = My.Resources.LandCutSettings
                    End Select
                Case 450, 452, 462, 464, 592, 593, 605, 606, 621, 622
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridNorratoLand()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 577, 578
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridNorratoLand_TWB()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 323
                    Select Case StrategyCLCode
                        Case 5011
                            SetCutGridDordatraPrimary()
                            strHeaderText = My.Resources.PrimaryCutSettings
                        Case 5001
                            SetCutGridDordatraLand()
                            strHeaderText = My.Resources.LandCutSettings
                    End Select
                Case 321, 325, 588, 601, 617
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridDordatraLand()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 573
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridDordatraLand_TWB()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                Case 377
                    Select Case StrategyCLCode
                        Case 5011
                            SetCutGridGenericPrimary()
                            strHeaderText = My.Resources.PrimaryCutSettings
                        Case 5001
                            SetCutGridGenericLand()
                            strHeaderText = My.Resources.LandCutSettings
                    End Select
                Case 376, 378, 596, 609, 625
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridGenericLand()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
                ' Type 581 is the only _TWB type in the Generic family; a Generic type not listed
                ' anywhere above gets no rows.
                Case 581
                    Select Case StrategyCLCode
                        Case 5001
                            SetCutGridGenericLand_TWB()
                            strHeaderText = My.Resources.PrimaryCutSettings
                    End Select
            End Select

            ' Grid text and control caption always get the same string, so an unmatched
            ' type/strategy pair leaves both blank.
            CutSettingsGrid1.Text = strHeaderText
            Me.Caption = strHeaderText

            ' SetViewLevel runs both before and after SetValuesFromTech, and all rows are added
            ' before the first call. Keep the value load between the two calls when changing this
            ' sequence.
            CutSettingsGrid1.SetViewLevel()
            CutSettingsGrid1.SetValuesFromTech()
            CutSettingsGrid1.SetViewLevel()
        End Sub

        ''' <summary>
        ''' The base is initialized first with the handler and GUI item. The CType cast throws
        ''' InvalidCastException if gui is not a TechParameterEDMCutSettingsGrid.
        ''' </summary>
        Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
            MyBase.InitializeControl(TH, gui)
            Dim Gui2 As TechPageGUI.TechParameterEDMCutSettingsGrid = CType(gui, TechPageGUI.TechParameterEDMCutSettingsGrid)
            ' Both codes are stored before the strategy check, so they hold the GUI item's values
            ' even when the grid is never built.
            SuppressRoughCLCode = Gui2.SuppressRoughCLCode
            StrategyCLCode = Gui2.StrategyCLCode
            ' Any other strategy code leaves the grid uninitialized: CutSettingsGrid1.Initialize
            ' is not called, no rows are added and the caption is not set.
            If StrategyCLCode <> 5011 AndAlso StrategyCLCode <> 5001 Then Exit Sub

            InitializeGrid(TH)
        End Sub

        ''' <summary>
        ''' Setting the menu also assigns it to the grid, so right-clicks on the grid get the same
        ''' menu as the control. The getter reports only the base value.
        ''' </summary>
        Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
            Set(ByVal Value As System.Windows.Forms.ContextMenuStrip)
                MyBase.ContextMenuStrip = Value
                Me.CutSettingsGrid1.ContextMenuStrip = Value
            End Set
            Get
                Return MyBase.ContextMenuStrip
            End Get
        End Property

        ''' <summary>
        ''' Rows are added in the order shown. Each call passes a resource label, a lower and an
        ''' upper bound, and the value type. In every Primary set each bound pair is its Land
        ''' counterpart plus 55 (for example 5126..5135 against 5071..5080). The register row is the
        ''' exception and moves by 12 (5193 against 5181).
        ''' </summary>
        Private Sub SetCutGridTalvevio123Primary()
            CutSettingsGrid1.AddSetting(My.Resources.TPowerRegister, 5126, 5135, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.SFlushRegister, 5137, 5146, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.DRightOffsetRegister, 5193, 5202, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.DLeftOffsetRegister, 5159, 5168, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.OffsetValues, 5148, 5157, GetType(Double))
        End Sub

        Private Sub SetCutGridTalvevio123Land()
            CutSettingsGrid1.AddSetting(My.Resources.TPowerRegister, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.SFlushRegister, 5082, 5091, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.DRightOffsetRegister, 5181, 5190, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.DLeftOffsetRegister, 5104, 5113, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.OffsetValues, 5093, 5102, GetType(Double))
        End Sub

        ''' <summary>
        ''' Every _TWB set keeps only rows whose upper bound is 5080, 5091 or 5102. Here that drops
        ''' both offset-register rows, which end at 5190 and 5113.
        ''' </summary>
        Private Sub SetCutGridTalvevio123Land_TWB()
            CutSettingsGrid1.AddSetting(My.Resources.TPowerRegister, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.SFlushRegister, 5082, 5091, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.OffsetValues, 5093, 5102, GetType(Double))
        End Sub

        ''' <summary>
        ''' The CTOrange, SelvotroFanuc and Norrato sets differ only in their first row's label. All
        ''' three use the same bounds and types.
        ''' </summary>
        Private Sub SetCutGridCTOrangePrimary()
            CutSettingsGrid1.AddSetting(My.Resources.CTStep, 5126, 5135, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5148, 5157, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5193, 5202, GetType(Integer))
        End Sub

        Private Sub SetCutGridCTOrangeLand()
            CutSettingsGrid1.AddSetting(My.Resources.CTStep, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5181, 5190, GetType(Integer))
        End Sub

        Private Sub SetCutGridCTOrangeLand_TWB()
            CutSettingsGrid1.AddSetting(My.Resources.CTStep, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
        End Sub

        Private Sub SetCutGridSelvotroFanucPrimary()
            CutSettingsGrid1.AddSetting(My.Resources.Power, 5126, 5135, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5148, 5157, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5193, 5202, GetType(Integer))
        End Sub

        Private Sub SetCutGridSelvotroFanucLand()
            CutSettingsGrid1.AddSetting(My.Resources.Power, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5181, 5190, GetType(Integer))
        End Sub

        Private Sub SetCutGridSelvotroFanucLand_TWB()
            CutSettingsGrid1.AddSetting(My.Resources.Power, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
        End Sub

        ''' <summary>
        ''' Mitsubishi, Dordatra and Generic Primary and Land sets start each bound one lower than
        ''' the other families, for example 5125..5135 instead of 5126..5135. Their _TWB sets still
        ''' start at 5071, 5082 and 5093 like the rest.
        ''' </summary>
        Private Sub SetCutGridMitsubishiPrimary()
            CutSettingsGrid1.AddSetting(My.Resources.EPack, 5125, 5135, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Feedrate, 5136, 5146, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5147, 5157, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5192, 5202, GetType(Integer))
        End Sub

        Private Sub SetCutGridMitsubishiLand()
            CutSettingsGrid1.AddSetting(My.Resources.EPack, 5070, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Feedrate, 5081, 5091, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5092, 5102, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5180, 5190, GetType(Integer))
        End Sub

        Private Sub SetCutGridMitsubishiLand_TWB()
            CutSettingsGrid1.AddSetting(My.Resources.EPack, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Feedrate, 5082, 5091, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
        End Sub

        Private Sub SetCutGridNorratoPrimary()
            CutSettingsGrid1.AddSetting(My.Resources.Criterion, 5126, 5135, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5148, 5157, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5193, 5202, GetType(Integer))
        End Sub

        Private Sub SetCutGridNorratoLand()
            CutSettingsGrid1.AddSetting(My.Resources.Criterion, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5181, 5190, GetType(Integer))
        End Sub

        Private Sub SetCutGridNorratoLand_TWB()
            CutSettingsGrid1.AddSetting(My.Resources.Criterion, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
        End Sub

        Private Sub SetCutGridDordatraPrimary()
            ' Dordatra sets have only an Offset row.
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5147, 5157, GetType(Double))
        End Sub

        Private Sub SetCutGridDordatraLand()
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5092, 5102, GetType(Double))
        End Sub

        ''' <summary>
        ''' Starts at 5093, one above SetCutGridDordatraLand's 5092, matching the start used by
        ''' every other _TWB set.
        ''' </summary>
        Private Sub SetCutGridDordatraLand_TWB()
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
        End Sub

        Private Sub SetCutGridGenericPrimary()
            CutSettingsGrid1.AddSetting(My.Resources.Power, 5125, 5135, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Feedrate, 5136, 5146, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5147, 5157, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5192, 5202, GetType(Integer))
        End Sub

        Private Sub SetCutGridGenericLand()
            CutSettingsGrid1.AddSetting(My.Resources.Power, 5070, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Feedrate, 5081, 5091, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5092, 5102, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5180, 5190, GetType(Integer))
        End Sub

        Private Sub SetCutGridGenericLand_TWB()
            CutSettingsGrid1.AddSetting(My.Resources.Power, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Feedrate, 5082, 5091, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
        End Sub

        ''' <summary>
        ''' Same four labels and types as the Generic sets, but with the 5126/5137/5148/5193 starts
        ''' used by Talvevio123.
        ''' </summary>
        Private Sub SetCutGridCTMilleniumFanucCTPrimary()
            CutSettingsGrid1.AddSetting(My.Resources.Power, 5126, 5135, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Feedrate, 5137, 5146, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5148, 5157, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5193, 5202, GetType(Integer))
        End Sub

        Private Sub SetCutGridCTMilleniumFanucCTLand()
            CutSettingsGrid1.AddSetting(My.Resources.Power, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Feedrate, 5082, 5091, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Register, 5181, 5190, GetType(Integer))
        End Sub

        Private Sub SetCutGridCTMilleniumFanucCTLand_TWB()
            CutSettingsGrid1.AddSetting(My.Resources.Power, 5071, 5080, GetType(Integer))
            CutSettingsGrid1.AddSetting(My.Resources.Feedrate, 5082, 5091, GetType(Double))
            CutSettingsGrid1.AddSetting(My.Resources.Offset, 5093, 5102, GetType(Double))
        End Sub

        Private m_SuppressRoughCLCode As Integer
        ''' <summary>
        ''' Only forwarded to CutSettingsGrid1.Initialize. It is assigned from the GUI item in
        ''' InitializeControl, and changing it afterwards does not rebuild the grid.
        ''' </summary>
        Public Property SuppressRoughCLCode() As Integer
            Get
                Return m_SuppressRoughCLCode
            End Get
            Set(ByVal Value As Integer)
                m_SuppressRoughCLCode = Value
            End Set
        End Property

        Private m_StrategyCLCode As Integer
        ''' <summary>
        ''' Picks between the 5011 and 5001 row sets in InitializeGrid, and any other value stops
        ''' InitializeControl before the grid is built. Setting it later does not rebuild the rows.
        ''' </summary>
        Public Property StrategyCLCode() As Integer
            Get
                Return m_StrategyCLCode
            End Get
            Set(ByVal Value As Integer)
                m_StrategyCLCode = Value
            End Set
        End Property

        ''' <summary>
        ''' Only the grid is registered, not this wrapper, so the page's tab order passes straight
        ''' into the grid.
        ''' </summary>
        Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
            'for cut settings grid, tab stop is in the control itself not in technology page.
            TabControls.Add(Me.CutSettingsGrid1)
        End Sub

        ''' <summary>
        ''' Always returns an empty string, whatever the grid holds.
        ''' </summary>
        Public Overrides Function GetPrintText() As String
            Return ""
        End Function

        Public Overrides Sub SetParameters()
            MyBase.SetParameters()
        End Sub

        ''' <summary>
        ''' Applies the lock state only to the grid cell keyed by the active parameter's ClCode.
        ''' With no active parameter, nothing changes.
        ''' </summary>
        Public Overrides Sub SetControlLockedStatus()
            If ActiveParameter Is Nothing Then Exit Sub

            ' Set the Control properities
            Dim bLocked As Boolean

            ' The bit worth 4 in Flag forces a lock regardless of Locked. For example, Flag 6
            ' gives 6 And 4 = 4, so the cell is locked. Flag 3 gives 0, so the cell follows
            ' ActiveParameter.Locked.
            If (ActiveParameter.Flag And 4) <> 0 Then
                bLocked = True
            Else
                bLocked = ActiveParameter.Locked
            End If

            CutSettingsGrid1.SetCellLockedStatus(ActiveParameter.ClCode, bLocked)
        End Sub

        ''' <summary>
        ''' The base runs first, so the settings below override whatever enabled state it left.
        ''' </summary>
        Public Overrides Sub MenuOpening(ByVal tp As TechPage)
            MyBase.MenuOpening(tp)

            ' These five items are disabled on every opening for this control, whatever the base
            ' or the edit type.
            tp.ToolStripMenuItemCopy.Enabled = False
            tp.ToolStripMenuItemCut.Enabled = False
            tp.ToolStripMenuItemDelete.Enabled = False
            tp.ToolStripMenuItemPaste.Enabled = False
            tp.ToolStripMenuItemSelectAll.Enabled = False

            ' Edit type 2 disables three items and type 1 only the two save items. Any other edit
            ' type leaves them as the base set them.
            If TechHandler.TechEditType = 2 Then
                tp.ToolStripMenuItemSetExpToValue.Enabled = False
                tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
                tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
            End If
            If TechHandler.TechEditType = 1 Then
                tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
                tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
            End If
            ' Runs after all enabled flags are settled, so it sees the final state of every item.
            SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
        End Sub
        Public Overrides Sub SetHiddenStatus(ByVal Val As Boolean)
            MyBase.SetHiddenStatus(Val)
        End Sub

        Private Sub CutSettingsGrid1_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles CutSettingsGrid1.AfterCellUpdate
        End Sub

        ''' <summary>
        ''' ControlHeight depends on the grid's visible rows, so a view-level change asks the parent
        ''' to lay out again with the height now reported. A control with no parent skips this.
        ''' </summary>
        Private Sub CutSettingsGrid1_LevelViewChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CutSettingsGrid1.LevelViewChanged
            If Me.Parent IsNot Nothing Then _
                Me.Parent.PerformLayout()
        End Sub

        ''' <summary>
        ''' Lets the grid hide or show this whole wrapper through SetHiddenStatus, paired with the
        ''' SetParentVisible handler below.
        ''' </summary>
        Private Sub CutSettingsGrid1_SetParentHidden(ByVal sender As Object, ByVal e As System.EventArgs) Handles CutSettingsGrid1.SetParentHidden
            SetHiddenStatus(True)
        End Sub

        Private Sub CutSettingsGrid1_SetParentVisible(ByVal sender As Object, ByVal e As System.EventArgs) Handles CutSettingsGrid1.SetParentVisible
            SetHiddenStatus(False)
        End Sub

        Private Sub TechEDMCutSettingsGrid_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        End Sub


        ''' <summary>
        ''' Adds the first column header, the band header and the heights of the first VisibleRows
        ''' rows, then subtracts one per visible row and adds two. For example, headers of 20 and 18
        ''' with three rows of 22 give 104, and 104 − 3 + 2 = 103. With no visible rows the loop is
        ''' skipped, giving 20 + 18 + 2 = 40.
        ''' </summary>
        Public Overrides ReadOnly Property ControlHeight() As Integer
            Get
                Dim iHeight, iVisibleRows, irow As Integer

                iVisibleRows = CutSettingsGrid1.VisibleRows()

                iHeight = 0
                iHeight += CutSettingsGrid1.DisplayLayout.Bands(0).Columns(0).Header.Height
                iHeight += CutSettingsGrid1.DisplayLayout.Bands(0).Header.Height

                ' Rows are summed by index 0 to n − 1, so this assumes the visible rows are the
                ' first n entries of Rows.
                For irow = 0 To iVisibleRows - 1
                    iHeight += CutSettingsGrid1.Rows(irow).Height
                Next

                Return iHeight - iVisibleRows + 2
            End Get
        End Property

        ''' <summary>
        ''' Runs after the base layout on every layout pass, including those requested from
        ''' LevelViewChanged. The grid is stretched to PanelRect and its columns are resized to the
        ''' new bounds.
        ''' </summary>
        Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
            MyBase.OnLayout(e)
            CutSettingsGrid1.Bounds = PanelRect
            CutSettingsGrid1.ResizeColumns()
        End Sub
    End Class
End Namespace
