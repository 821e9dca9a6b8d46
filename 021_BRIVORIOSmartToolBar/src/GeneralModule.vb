Option Strict Off
Option Explicit On

Imports EspritConstants
Imports EspritCommands
Imports Esprit


Module GeneralModule
    Friend ToolbarName As String
    Friend ToolbarItem() As String
    ''' <summary>
    ''' Resized by CreateToolBarStructure. Positions 2 to 4 hold the mode-button commands, position
    ''' I + 1 + NbModeCmd holds entry I's command, and the last position holds the view-toolbar
    ''' command.
    ''' </summary>
    Friend MyCommand(100) As Integer
    Friend Const NbModeCmd As Integer = 3
    ''' <summary>
    ''' Toolbar indexes from 1 to this value are handled as ESPRIT's own toolbars, and higher
    ''' indexes as toolbars added at run time, including this add-in's own toolbar.
    ''' </summary>
    Friend Const NbExistingEspToolBar As Integer = 35
    Friend ESPRITSavageExit As Boolean = False
    Friend Const NUMBER_OF_COMMANDS As Integer = 100
    Friend MyToolBarControl As ToolBarControl
    Friend MyToolBar As ToolBar
    Friend TB As ToolBar
    ''' <summary>
    ''' Each item is an inner Collection filled in ini line order: Item(1) toolbar index (-1 marks a
    ''' separator entry), Item(2) name, Item(3) bitmap path relative to TempDir, Item(4)
    ''' machine-mode text, and optionally Item(5) child toolbar index and Item(6) child name.
    ''' </summary>
    Friend mCollecTB As Collection
    Friend mCollecTBTemp As Collection
    ''' <summary>
    ''' Index in EspritApp.ToolBars of the toolbar that hosts the add-in buttons. A value of 0 or
    ''' above NbExistingEspToolBar makes CreateToolBar create its own toolbar, and SetPosition
    ''' places the entry toolbars relative to this one.
    ''' </summary>
    Friend TBreference As Integer
    Friend MyCookie As Long
    Friend MainPath As String
    ''' <summary>
    ''' Machining type seen at the last build. CreateToolBar and CleanUpToolbar do nothing while the
    ''' document still has this type, and a value of -1 forces a full build.
    ''' </summary>
    Friend LastMachineMode As espMachiningType
    Friend ToolBarExist As Boolean
    Friend NbIconeInit As Integer
    Friend mAddinCollectChild As Collection
    ''' <summary>
    ''' Set to 0 by CreateToolBar and to the activated command position by ActivateButton.
    ''' </summary>
    Friend mIndexCurrent As Integer
    Friend AlreadyClose As Boolean
    ''' <summary>
    ''' One saved position shared by all three branches of ClearPositionInfinite, so a restore uses
    ''' whatever position the latest save stored, from any branch.
    ''' </summary>
    Private PreviousInfiniteLeft As Integer
    Private PreviousInfiniteTop As Integer
    ''' <summary>
    ''' Command position registered just after all entry commands: entry count + NbModeCmd + 2.
    ''' </summary>
    Friend m_CmdViewToolBar As Integer

    ''' <summary>
    ''' Searches only the toolbars added after the built-in ones for a name equal to ToolbarName and
    ''' stores the first match's index in TBreference. When nothing matches, TBreference keeps its
    ''' old value.
    ''' </summary>
    Friend Sub UpdateReference()
        Dim I As Integer

        Try
            ' With no toolbars beyond the built-in count, the loop below would not run anyway, so
            ' this check only returns early.
            If EspritApp.ToolBars.Count <= NbExistingEspToolBar Then
                Exit Sub
            End If
            For I = NbExistingEspToolBar + 1 To EspritApp.ToolBars.Count
                If EspritApp.ToolBars.Item(I).Name = ToolbarName Then
                    TBreference = I
                    Exit Sub
                End If
            Next

        Catch ex As Exception
        End Try

    End Sub

    Private m_Settings As Settings = Nothing

    ''' <summary>
    ''' Creates the Settings object lazily on first read, so callers never get Nothing unless
    ''' Nothing is assigned through the setter.
    ''' </summary>
    Public Property Settings() As Settings
        Get
            If m_Settings Is Nothing Then
                m_Settings = New Settings
            End If
            Return m_Settings
        End Get
        Set(ByVal value As Settings)
            m_Settings = value
        End Set
    End Property
    ''' <summary>
    ''' Fills TempDir\Images with the bitmaps that CreateToolBar loads: first the built-in names
    ''' through ExtractFile, then every .bmp found under MainPath\Images.
    ''' </summary>
    Friend Sub ExtractIconsFromRessources()
        Dim fileInfo As System.IO.FileInfo
        Dim dirInfo As System.IO.DirectoryInfo
        Dim I As Integer

        Try
            If System.IO.Directory.Exists(EspritApp.TempDir & "\Images\") = False Then System.IO.Directory.CreateDirectory(EspritApp.TempDir & "\Images\")

            ' This inner Try lets a failing ExtractFile call skip the remaining extractions while
            ' the copy from MainPath below still runs.
            Try
                For I = 1 To NbExistingEspToolBar
                    ExtractFile("bmp" & I & ".bmp", EspritApp.TempDir & "\Images\")
                    ExtractFile("bmp" & I & "_Large.bmp", EspritApp.TempDir & "\Images\")
                Next

                ExtractFile("EDMMode.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("MillingMode.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("TurningMode.bmp", EspritApp.TempDir & "\Images\")

                ExtractFile("imgCommon.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgDimensionning.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgFeature.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgFreeForm.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgMold.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgGeometry.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgKnowledgeBase.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgMillTool.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgSimulation.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgSolidMill.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgSolidTurn.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgSolidWire.bmp", EspritApp.TempDir & "\Images\")

                ExtractFile("EDMMode_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("MillingMode_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("TurningMode_Large.bmp", EspritApp.TempDir & "\Images\")

                ExtractFile("imgCommon_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgDimensionning_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgFeature_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgFreeForm_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgMold_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgGeometry_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgKnowledgeBase_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgMillTool_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgSimulation_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgSolidMill_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgSolidTurn_Large.bmp", EspritApp.TempDir & "\Images\")
                ExtractFile("imgSolidWire_Large.bmp", EspritApp.TempDir & "\Images\")

            Catch ex As Exception
                'Nothing
            End Try

            If System.IO.Directory.Exists(MainPath & "\Images") Then
                dirInfo = New System.IO.DirectoryInfo(MainPath & "\Images")     ' declare directory

                For Each fileInfo In dirInfo.GetFiles("*.bmp")
                    ' Overwrite is True, so a bitmap in MainPath\Images replaces any file of the
                    ' same name already in the temp folder.
                    System.IO.File.Copy(fileInfo.FullName, EspritApp.TempDir & "\Images\" & fileInfo.Name, True)
                Next
            End If

        Catch ex As Exception
            'Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds or refreshes the add-in toolbar for the current machining type. With UpdateOnly False
    ''' it recreates its own toolbar and the three mode buttons. With UpdateOnly True it only
    ''' appends entry buttons to the existing toolbar at TBreference. Needs mCollecTB, MyCommand and
    ''' TBItemName from CreateToolBarStructure, and TBItemName must have an element for every entry
    ''' index from 1 to mCollecTB.Count.
    ''' </summary>
    Friend Sub CreateToolBar(ByVal TBItemName() As String, ByVal UpdateOnly As Boolean)
        Dim tempo As String                 ' just for afectation
        Dim I As Integer
        Dim NewTB As Int32
        Dim MyToolBarControlTemp As ToolBarControl = Nothing
        Dim CreateThisTB As Boolean         ' checking mode of toolbar

        Try
            ' -1 means no toolbar has been built yet, so an update-only request becomes a full
            ' build.
            If LastMachineMode = CType(-1, espMachiningType) Then
                UpdateOnly = False
            End If

            ' Repeated calls do nothing until the document's machining type differs from the one
            ' recorded at the end of the last build.
            If EspritApp.Document IsNot Nothing Then
                If LastMachineMode = EspritApp.Document.MachiningType Then
                    Exit Sub
                End If
            End If

            If mCollecTB Is Nothing Then Exit Sub
            If mCollecTB.Count = 0 Then Exit Sub

            ' An index of 0 or above the built-in count means the add-in owns its toolbar, so a
            ' full build drops any toolbar with the same name and adds a fresh one. An index
            ' within the built-in range makes the buttons go onto that existing ESPRIT toolbar.
            If TBreference = 0 Or TBreference > NbExistingEspToolBar Then
                If UpdateOnly = False Then
                    Try
                        EspritApp.ToolBars.Remove(ToolbarName)
                    Catch ex As Exception
                    End Try

                    TB = EspritApp.ToolBars.Add(ToolbarName)
                    ' Relies on the new toolbar being the last in the collection. It stays hidden
                    ' until RestoreEspritToolbar has positioned it below.
                    TBreference = EspritApp.ToolBars.Count
                    TB.Visible = False
                End If

            End If

            TB = EspritApp.ToolBars.Item(TBreference)                       'using ToobarReference

            If TB Is Nothing Then
                Exit Sub
            End If
            mIndexCurrent = 0
            NewTB = TB.Count

            ' Number of controls present before this build adds any.
            NbIconeInit = NewTB
            tempo = EspritApp.TempDir
            CreateThisTB = False 'test mode
            ExtractIconsFromRessources()

            'For application icons
            If UpdateOnly = False Then
                ' The three mode buttons use commands 2, 3 and 4 and are followed by a separator,
                ' so entry buttons start after NbModeCmd + 1 controls.
                MyToolBarControlTemp = TB.Add(espToolBarControl.espToolBarButtonPopup, LoadToolBar.Strings.Item("IDS_18"), MyCommand(2), TB.Count + 1)
                MyToolBarControlTemp.SetBitmap(tempo & "Images\MillingMode.bmp", tempo & "Images\MillingMode_Large.bmp")
                MyToolBarControlTemp.Enabled = True
                MyToolBarControlTemp.ScreenTip = LoadToolBar.Strings.Item("IDS_18")
                MyToolBarControlTemp.Name = LoadToolBar.Strings.Item("IDS_18")
                MyToolBarControlTemp.HelpString = LoadToolBar.Strings.Item("IDS_18")

                MyToolBarControlTemp = TB.Add(espToolBarControl.espToolBarButtonPopup, LoadToolBar.Strings.Item("IDS_19"), MyCommand(3), TB.Count + 1)
                MyToolBarControlTemp.SetBitmap(tempo & "Images\TurningMode.bmp", tempo & "Images\TurningMode_Large.bmp")
                MyToolBarControlTemp.Enabled = True
                MyToolBarControlTemp.ScreenTip = LoadToolBar.Strings.Item("IDS_19")
                MyToolBarControlTemp.Name = LoadToolBar.Strings.Item("IDS_19")
                MyToolBarControlTemp.HelpString = LoadToolBar.Strings.Item("IDS_19")

                MyToolBarControlTemp = TB.Add(espToolBarControl.espToolBarButtonPopup, LoadToolBar.Strings.Item("IDS_20"), MyCommand(4), TB.Count + 1)
                MyToolBarControlTemp.SetBitmap(tempo & "Images\EDMMode.bmp", tempo & "Images\EDMMode_Large.bmp")
                MyToolBarControlTemp.Enabled = True
                MyToolBarControlTemp.ScreenTip = LoadToolBar.Strings.Item("IDS_20")
                MyToolBarControlTemp.Name = LoadToolBar.Strings.Item("IDS_20")
                MyToolBarControlTemp.HelpString = LoadToolBar.Strings.Item("IDS_20")

                TB.Add(espToolBarControl.espToolBarSeparator, "", 0, TB.Count + 1)

            End If
            'BadIdea To move!!!!
            If TB.Count = NbModeCmd Then TB.Add(espToolBarControl.espToolBarSeparator, "", 0, TB.Count + 1)

            ' An entry that is skipped for the current machining type still keeps its command
            ' position I + 1 + NbModeCmd, so the command-to-entry mapping used by ActivateButton
            ' is the same whichever buttons are shown.
            For I = 1 To mCollecTB.Count
                CreateThisTB = True

                ' With no open document every entry is shown. A MachineMode text not listed in the
                ' cases below also leaves the entry shown.
                If EspritApp.Document IsNot Nothing Then
                Select Case CStr(mCollecTB.Item(I).Item(4))
                    Case "SolidMill"
                        If EspritApp.Document.MachiningType <> espMachiningType.espMill Then
                            CreateThisTB = False
                        End If
                    Case "SolidTurn"
                        If EspritApp.Document.MachiningType <> espMachiningType.espTurn Then
                            CreateThisTB = False
                        End If
                    Case "SolidWire"
                        If EspritApp.Document.MachiningType <> espMachiningType.espWireEDM Then
                            CreateThisTB = False
                        End If
                    Case "SolidMill and SolidTurn"
                        If EspritApp.Document.MachiningType <> espMachiningType.espTurn And EspritApp.Document.MachiningType <> espMachiningType.espMill Then
                            CreateThisTB = False
                        End If
                End Select
                End If

                If CreateThisTB = True Then
                    ' Item(1) of -1 marks a separator entry, so no button and no command are
                    ' created for it.
                    If Val(mCollecTB.Item(I).Item(1)) = -1 Then
                        TB.Add(espToolBarControl.espToolBarSeparator, "", 0, TB.Count + 1)
                    Else
                        ' Example: entry I = 2 gets MyCommand(2 + 1 + 3) = MyCommand(6), and its
                        ' label comes from TBItemName(2).
                        MyToolBarControlTemp = TB.Add(espToolBarControl.espToolBarButtonPopup, TBItemName(I), MyCommand(I + 1 + NbModeCmd), TB.Count + 1)
                        Try
                            ' The large bitmap name is made by replacing ".bmp" with "_Large.bmp"
                            ' in the full path, e.g. "Images\imgMold.bmp" becomes
                            ' "Images\imgMold_Large.bmp". A failed SetBitmap leaves the button
                            ' without an image but still configured.
                            MyToolBarControlTemp.SetBitmap(tempo & mCollecTB.Item(I).Item(3), Replace(tempo & mCollecTB.Item(I).Item(3), ".bmp", "_Large.bmp"))
                        Catch ex As Exception
                        End Try
                        MyToolBarControlTemp.Enabled = True
                        MyToolBarControlTemp.ScreenTip = TBItemName(I)
                        MyToolBarControlTemp.Name = TBItemName(I)
                        ' ScreenTip is set to the same label that DeleteToolBar compares against
                        ' when it removes this button.
                        MyToolBarControlTemp.HelpString = TBItemName(I)

                    End If
                End If
            Next

            ToolBarExist = True
            ' Records the machining type just built for, so the early exits in this method and in
            ' CleanUpToolbar stay in effect until the type changes. With no document, 0 is stored.
            If EspritApp.Document IsNot Nothing Then
                LastMachineMode = EspritApp.Document.MachiningType
            Else
                LastMachineMode = CType(0, espMachiningType)
            End If
            ' The saved position and visibility are applied only to the add-in's own toolbar and
            ' only on a full build.
            If TBreference > NbExistingEspToolBar AndAlso UpdateOnly = False Then
                RestoreEspritToolbar(TB)

                EspritApp.RecalcLayout()
                TB.Visible = True
            End If

            ' Re-activates the entry the user last selected, if it still fits the document.
            RestoreLastActiveTB()

        Catch ex As Exception
            'nothing
        End Try
    End Sub

    'Setting related functions
    Friend Function GetLastEDMMode() As espMachiningMode
        Try
            ' With Option Strict Off, a zero stored mode counts as False and gives the two-sides
            ' default, as does any exception.
            If Settings.LastEDMMode Then
                GetLastEDMMode = Settings.LastEDMMode
            Else
                GetLastEDMMode = espMachiningMode.espWireEDMTwoSides
            End If
        Catch ex As Exception
            GetLastEDMMode = espMachiningMode.espWireEDMTwoSides
        End Try
    End Function

    ''' <summary>
    ''' Stores the toolbar's left, top, docking position and visibility in Settings and saves them.
    ''' It does nothing while ESPRITSavageExit is set.
    ''' </summary>
    Friend Sub SaveEspritToolbar(ByVal TBTemp As ToolBar)
        Try
            If ESPRITSavageExit Then Exit Sub
            Settings.ToolBarLeft = TBTemp.Left
            Settings.ToolBarPosition = TBTemp.Position
            Settings.ToolBarTop = TBTemp.Top
            Settings.ToolBarVisible = TBTemp.Visible
            Settings.Save()
        Catch ex As Exception
            'Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Applies the layout stored by SaveEspritToolbar. A stored position of 0 floats the toolbar at
    ''' the saved top and left, and any other position docks it on that side.
    ''' </summary>
    Friend Sub RestoreEspritToolbar(ByVal TempTB As ToolBar)
        Try
            TempTB.Visible = Settings.ToolBarVisible
            If Settings.ToolBarPosition = 0 Then
                TempTB.Float(Settings.ToolBarTop, Settings.ToolBarLeft)
            Else
                TempTB.Dock(Settings.ToolBarPosition)
                ' Moves the module-level TB, which is the same object as TempTB when CreateToolBar
                ' calls this. Side docks add 5 to the top, and top or bottom docks add 5 to the
                ' left.
                Select Case Settings.ToolBarPosition
                    Case espToolBarPosition.espToolBarPositionLeft
                        TB.Move(Settings.ToolBarLeft, Settings.ToolBarTop + 5)
                    Case espToolBarPosition.espToolBarPositionRight
                        TB.Move(Settings.ToolBarLeft, Settings.ToolBarTop + 5)
                    Case espToolBarPosition.espToolBarPositionBottom
                        TB.Move(Settings.ToolBarLeft + 5, Settings.ToolBarTop)
                    Case espToolBarPosition.espToolBarPositionTop
                        TB.Move(Settings.ToolBarLeft + 5, Settings.ToolBarTop)
                End Select
            End If

            ' Turning visibility off and then on leaves the toolbar visible even when the stored
            ' ToolBarVisible was False.
            TempTB.Visible = False
            TempTB.Visible = True
        Catch ex As Exception
            'nothing
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the entry index, the real name of its toolbar and the entry's MachineMode text in
    ''' Settings. Settings.Save is not called here, so they are written only when something else
    ''' saves Settings, such as SaveEspritToolbar.
    ''' </summary>
    Friend Sub SaveLastActiveTB(ByVal CurrentTBIndex As Integer, ByVal TBName As String)
        Try
            Settings.LastIndex = CurrentTBIndex
            Settings.LastName = TBName
            Settings.LastMode = mCollecTB.Item(CurrentTBIndex).Item(4)
        Catch ex As Exception
            'Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Reactivates the entry stored by SaveLastActiveTB, but only when the stored index still
    ''' exists, the ini name at that index equals the stored name, a mode was stored, and the
    ''' document's finer MachiningMode fits that entry.
    ''' </summary>
    Friend Sub RestoreLastActiveTB()
        Dim localindex As Integer
        Dim localtoolbarMode As String
        Dim localtoolbarName As String

        Try
            If mCollecTB Is Nothing Then Exit Sub
            If mCollecTB.Count = 0 Then Exit Sub
            'Retrieve values
            localindex = Settings.LastIndex
            ' An index of 0 means no entry was ever stored.
            If localindex = 0 Then Exit Sub
            If mCollecTB.Count < localindex Then Exit Sub
            localtoolbarName = Settings.LastName
            If localtoolbarName = "" Then Exit Sub
            ' The stored value is the ESPRIT toolbar's actual name, so it matches only when the
            ' ini Name= line holds that same name, as SaveModifToFile writes it.
            If mCollecTB.Item(localindex)(2) <> localtoolbarName Then Exit Sub
            localtoolbarMode = Settings.LastMode
            If localtoolbarMode = "" Then Exit Sub

            ' The entry's current MachineMode text is used here, not the stored LastMode. Mill and
            ' wire are matched by the enum member name containing "espMill" or "espWireEDM", while
            ' turn accepts only espTurnMilling. With no document these lookups throw and the Catch
            ' ends the method without activating anything.
            Select Case mCollecTB.Item(localindex).Item(4)
                Case "SolidMill"
                    If Not [Enum].GetName(GetType(espMachiningMode), EspritApp.Document.MachiningMode).Contains("espMill") Then
                        Exit Sub
                    End If
                Case "SolidTurn"
                    If EspritApp.Document.MachiningMode <> espMachiningMode.espTurnMilling Then
                        Exit Sub
                    End If
                Case "SolidWire"
                    If Not [Enum].GetName(GetType(espMachiningMode), EspritApp.Document.MachiningMode).Contains("espWireEDM") Then
                        Exit Sub
                    End If
                Case "SolidMill and SolidTurn"
                    If EspritApp.Document.MachiningMode <> espMachiningMode.espTurnMilling And EspritApp.Document.MachiningMode <> espMachiningMode.espFiveAxisMill And EspritApp.Document.MachiningMode <> espMachiningMode.espThreeAxisMill And EspritApp.Document.MachiningMode <> espMachiningMode.espLatheHSM Then
                        Exit Sub
                    End If
            End Select
            ' Converts the entry index back to its command position, e.g. entry 3 becomes 3 + 1 +
            ' 3 = 7.
            ActivateButton(localindex + 1 + NbModeCmd)

        Catch ex As Exception
            'nothing
        End Try

    End Sub

    'I must scan the collection and select the button ID link to mIndexCurrent
    Friend Sub ActivateButton(ByVal nCmdId As Long)
        Dim tempToolBarIndex As Integer
        Dim tempToolBarChildIndex As Integer
        Dim I As Integer
        ' nCmdId is compared with each entry's command position I + 1 + NbModeCmd, so at most one
        ' entry matches. That entry's main toolbar is placed next to the reference toolbar after
        ' all entry toolbars have been cleared away.
        Try
            If mCollecTB Is Nothing Then Exit Sub
            If mCollecTB.Count = 0 Then Exit Sub

            For I = 1 To mCollecTB.Count
                If nCmdId = I + 1 + NbModeCmd Then
                    tempToolBarIndex = mCollecTB.Item(I).Item(1)
                    mIndexCurrent = nCmdId
                    SaveLastActiveTB(I, EspritApp.ToolBars.Item(tempToolBarIndex).Name)
                    ClearPosition()
                    SetPosition(tempToolBarIndex, 0)

                    ' A child toolbar is placed with an offset equal to the main toolbar's width,
                    ' so it lands beyond the main one.
                    If mCollecTB.Item(I).Count > 4 Then 'Indicate a child toolbar is associate
                        tempToolBarChildIndex = mCollecTB.Item(I).Item(5)
                        SetPosition(tempToolBarChildIndex, EspritApp.ToolBars.Item(tempToolBarIndex).Width)
                    End If
                End If
            Next

        Catch ex As Exception
            'nothing
        End Try

    End Sub

    ''' <summary>
    ''' Removes the entry buttons from the toolbar at ToolBarIndex before a rebuild. It uses the
    ''' same unchanged-machining-type exit as CreateToolBar, so cleanup and rebuild happen together.
    ''' TBItemName must hold the same labels that CreateToolBar used.
    ''' </summary>
    Friend Sub CleanUpToolbar(ByVal ToolBarIndex As Long, ByVal TBItemName() As String)
        Dim I As Integer
        Try
            If ToolBarIndex = 0 Then Exit Sub
            If EspritApp.Document IsNot Nothing Then
                If LastMachineMode = EspritApp.Document.MachiningType Then
                    Exit Sub
                End If
            End If
            ClearPosition()
            ' DeleteToolBar removes at most one button per call, so it is called once for each
            ' entry label.
            For I = 1 To mCollecTB.Count
                DeleteToolBar(ToolBarIndex, TBItemName(I))
            Next

        Catch ex As Exception
            'nothing
        End Try


    End Sub

    ''' <summary>
    ''' Returns True only when neither mode is turn, mill or 0. For example, wire to wire gives
    ''' True, while wire to mill gives False.
    ''' </summary>
    Friend Function WasEDMMode(ByVal LastMode As espMachiningType, ByVal CurrentMode As espMachiningType) As Boolean
        Try
            If LastMode = espMachiningType.espTurn Or LastMode = espMachiningType.espMill Or LastMode = CType(0, espMachiningType) Then
                WasEDMMode = False
            ElseIf CurrentMode = espMachiningType.espTurn Or CurrentMode = espMachiningType.espMill Or CurrentMode = CType(0, espMachiningType) Then
                WasEDMMode = False
            Else
                WasEDMMode = True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Places the toolbar with index ToolBarName (an index, not a name) relative to the reference
    ''' toolbar at TBreference, based on how that toolbar is docked. mlong is an extra horizontal
    ''' offset that is used for floating, left and right docks and ignored for top and bottom docks.
    ''' </summary>
    Friend Sub SetPosition(ByVal ToolBarName As Integer, ByVal mlong As Integer)
        Try
            ' Top or bottom dock: the toolbar docks on the same side, directly below the reference
            ' toolbar, at the same left.
            If EspritApp.ToolBars.Item(TBreference).Position = espToolBarPosition.espToolBarPositionBottom Or EspritApp.ToolBars.Item(TBreference).Position = espToolBarPosition.espToolBarPositionTop Then
                ' compute and move the new toolbar under the first one in the x,y space.
                EspritApp.ToolBars.Item(ToolBarName).Dock(EspritApp.ToolBars.Item(TBreference).Position)
                EspritApp.ToolBars.Item(ToolBarName).Top = Math.Abs(EspritApp.ToolBars.Item(TBreference).Top) + EspritApp.ToolBars.Item(TBreference).Height
                EspritApp.ToolBars.Item(ToolBarName).Left = Math.Abs(EspritApp.ToolBars.Item(TBreference).Left)
            End If

            If EspritApp.ToolBars.Item(TBreference).Position = espToolBarPosition.espToolBarPositionFloating Then
                Dim temp As Integer

                ' Floating gap: 10 for a main toolbar and 20 for a child. Example: reference Left
                ' 100, Width 300, and main toolbar width 200 give a main left of 100 + 10 + 300 =
                ' 410 and a child left of 100 + 20 + 300 + 200 = 620.
                If mlong = 0 Then
                    temp = 10
                Else
                    temp = 20
                End If
                EspritApp.ToolBars.Item(ToolBarName).Float(Math.Abs(EspritApp.ToolBars.Item(TBreference).Top), Math.Abs(EspritApp.ToolBars.Item(TBreference).Left) + temp + EspritApp.ToolBars.Item(TBreference).Width + mlong)

            End If

            ' Left dock: below the reference toolbar's top plus its height, and to the right of
            ' its width plus mlong.
            If EspritApp.ToolBars.Item(TBreference).Position = espToolBarPosition.espToolBarPositionLeft Then
                EspritApp.ToolBars.Item(ToolBarName).Dock(EspritApp.ToolBars.Item(TBreference).Position)
                EspritApp.ToolBars.Item(ToolBarName).Top = Math.Abs(EspritApp.ToolBars.Item(TBreference).Top) + EspritApp.ToolBars.Item(TBreference).Height
                EspritApp.ToolBars.Item(ToolBarName).Left = Math.Abs(EspritApp.ToolBars.Item(TBreference).Left) + EspritApp.ToolBars.Item(TBreference).Width + mlong
            End If

            ' Right dock: the same as the left dock, but 2 units higher.
            If EspritApp.ToolBars.Item(TBreference).Position = espToolBarPosition.espToolBarPositionRight Then
                EspritApp.ToolBars.Item(ToolBarName).Dock(EspritApp.ToolBars.Item(TBreference).Position)
                EspritApp.ToolBars.Item(ToolBarName).Top = Math.Abs(EspritApp.ToolBars.Item(TBreference).Top) + EspritApp.ToolBars.Item(TBreference).Height - 2

                EspritApp.ToolBars.Item(ToolBarName).Left = Math.Abs(EspritApp.ToolBars.Item(TBreference).Left) + EspritApp.ToolBars.Item(TBreference).Width + mlong
            End If

            EspritApp.ToolBars.Item(ToolBarName).Visible = True
        Catch ex As Exception
            'nothing

        End Try

    End Sub
    ''' <summary>
    ''' Hides every entry toolbar and its child and floats each one at its own current absolute top
    ''' and left, undocking it in place. Separator entries (-1) and unresolved ones (0) are skipped.
    ''' A Nothing mCollecTB throws inside the Try and nothing happens.
    ''' </summary>
    Friend Sub ClearPosition()
        Dim I As Integer
        Dim ToolBarName As Integer

        Try
            If EspritApp Is Nothing Then Exit Sub

            For I = 1 To mCollecTB.Count
                ToolBarName = mCollecTB.Item(I).Item(1)
                If ToolBarName > 0 Then
                    EspritApp.ToolBars.Item(ToolBarName).Visible = False
                    EspritApp.ToolBars.Item(ToolBarName).Float(Math.Abs(EspritApp.ToolBars.Item(ToolBarName).Top), Math.Abs(EspritApp.ToolBars.Item(ToolBarName).Left))

                    If mCollecTB.Item(I).Count > 4 Then
                        Dim ToolBarNameChild As Integer
                        ToolBarNameChild = mCollecTB.Item(I).Item(5)
                        EspritApp.ToolBars.Item(ToolBarNameChild).Visible = False
                        EspritApp.ToolBars.Item(ToolBarNameChild).Float(Math.Abs(EspritApp.ToolBars.Item(ToolBarNameChild).Top), Math.Abs(EspritApp.ToolBars.Item(ToolBarNameChild).Left))
                    End If
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' For a machining type other than the document's own, hides one fixed built-in toolbar. It
    ''' then either saves that toolbar's position and floats it at 2000, 2000, or, with
    ''' RestoreToolBar True, floats it back to the saved position. A restore with no earlier save
    ''' uses 0, 0.
    ''' </summary>
    Friend Sub ClearPositionInfinite(ByVal MachineType As EspritConstants.espMachiningType, ByVal RestoreToolBar As Boolean)
        Try
            If EspritApp Is Nothing Then Exit Sub

            ' The call does nothing when MachineType is the document's current type.
            If mDocument.MachiningType = MachineType Then Exit Sub

            'WIRE
            If MachineType = espMachiningType.espWireEDM Then
                'Float to infinite ToolBar (21) in Wire (3)

                EspritApp.ToolBars.Item(21).Visible = False
                If (RestoreToolBar) Then
                    EspritApp.ToolBars.Item(21).Float(PreviousInfiniteTop, PreviousInfiniteLeft)
                Else
                    PreviousInfiniteLeft = (EspritApp.ToolBars.Item(21)).Left
                    PreviousInfiniteTop = (EspritApp.ToolBars.Item(21)).Top
                    EspritApp.ToolBars.Item(21).Float(2000, 2000)
                End If
            End If

            'TURN
            If MachineType = espMachiningType.espTurn Then
                'Float to infinite ToolBar (18) in Turn (2)

                EspritApp.ToolBars.Item(18).Visible = False

                If RestoreToolBar Then
                    EspritApp.ToolBars.Item(18).Float(PreviousInfiniteTop, PreviousInfiniteLeft)
                Else
                    PreviousInfiniteLeft = EspritApp.ToolBars.Item(18).Left
                    PreviousInfiniteTop = EspritApp.ToolBars.Item(18).Top
                    EspritApp.ToolBars.Item(18).Float(2000, 2000)
                End If
            End If

            'MILL
            If MachineType = espMachiningType.espMill Then
                'Float to infinite ToolBar (15) in Mill (1)

                EspritApp.ToolBars.Item(15).Visible = False

                If (RestoreToolBar) Then
                    EspritApp.ToolBars.Item(15).Float(PreviousInfiniteTop, PreviousInfiniteLeft)
                Else
                    PreviousInfiniteLeft = (EspritApp.ToolBars.Item(15)).Left
                    PreviousInfiniteTop = (EspritApp.ToolBars.Item(15)).Top
                    EspritApp.ToolBars.Item(15).Float(2000, 2000)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Searches the toolbar at ToolBarIndex from the last control towards the first for a button
    ''' whose ScreenTip equals TBItemName, skipping controls of type -1 and commands 0 and 6377, and
    ''' removes the first match found.
    ''' </summary>
    Private Sub DeleteToolBar(ByVal ToolBarIndex As Integer, ByVal TBItemName As String)
        Dim I As Integer
        Dim tempo As ToolBarControl = Nothing
        Try
            If mCollecTB Is Nothing Then Exit Sub
            If EspritApp Is Nothing Then Exit Sub
            TB = EspritApp.ToolBars.Item(ToolBarIndex)
            If TB Is Nothing Then Exit Sub

            ' A failed Item lookup leaves tempo Nothing because it is reset before each try, so
            ' that position is skipped.
            For I = TB.Count To 1 Step -1
                Try
                    tempo = Nothing
                    tempo = TB.Item(I)
                Catch ex As Exception
                    'Nothing
                End Try

                If tempo IsNot Nothing Then
                    If CInt(TB.Item(I).Type) <> -1 Then
                        If TB.Item(I).Command <> 0 And TB.Item(I).Command <> 6377 Then
                            Dim localString As String = ""

                            Try
                                localString = TB.Item(I).ScreenTip
                            Catch ex As Exception
                                'Nothing
                            End Try

                            ' Exit Sub returns before the trailing-separator step below, so that
                            ' step and ToolBarExist = False run only on a call that finds no
                            ' matching button.
                            If localString = TBItemName Then
                                TB.Remove(I)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            Next

            ' A separator left as the last control is removed, which is the case CreateToolBar
            ' handles when exactly NbModeCmd controls remain.
            If TB.Item(TB.Count).Type = espToolBarControl.espToolBarSeparator Then
                TB.Remove(TB.Count)
            End If
            ToolBarExist = False
        Catch ex As Exception
            'nothing
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Loads the ini into a new mCollecTB, builds one display label per entry in ToolbarItem, and
    ''' registers the add-in commands. It must run before CreateToolBar, which reads mCollecTB,
    ''' ToolbarName, TBreference and MyCommand.
    ''' </summary>
    Friend Sub CreateToolBarStructure()
        Dim temp As ToolBar = Nothing
        Dim tempChild As ToolBar = Nothing
        Dim I As Integer
        Dim tempIndex As Integer
        Dim tempIndexChild As Integer

        Try
            mCollecTB = New Collection
            ' ReadInitFile also sets TBreference, to 5 when the file is missing or names no
            ' reference, and may set ToolbarName.
            ReadInitFile(MainPath & "ToolBarAddin.ini", mCollecTB)
            If EspritApp Is Nothing Then Exit Sub
            If mCollecTB Is Nothing Then Exit Sub

            ' Both arrays are used from index 1. ToolbarItem(I) is entry I's label, and MyCommand
            ' covers the mode and entry command positions.
            ReDim ToolbarItem(mCollecTB.Count)
            ReDim MyCommand(mCollecTB.Count + NbModeCmd + 1)

            ' With no entries, only command 1 is registered, and no labels or view command are
            ' created.
            If mCollecTB.Count = 0 Then
                MyCommand(1) = MyAddIn.AddCommand(MyCookie, 1, "ToolBarAddin" & 1)
                Exit Sub
            End If
            ' When the reference index is nonzero, ToolbarName takes the name of the toolbar at
            ' that index. Example: with no ini file, TBreference is 5, so ToolbarName becomes the
            ' name of toolbar 5.
            If TBreference = 0 Then
                ToolbarName = ToolbarName
            Else
                ToolbarName = EspritApp.ToolBars.Item(TBreference).Name
            End If

            For I = 1 To mCollecTB.Count
                tempIndex = mCollecTB.Item(I).Item(1)
                If tempIndex <> -1 And tempIndex <> 0 Then
                    temp = Nothing
                    Try
                        temp = EspritApp.ToolBars.Item(tempIndex)
                    Catch ex As Exception
                        'nothing
                    End Try

                    If temp IsNot Nothing Then
                        ' A child toolbar is used in the label only when the entry has all six
                        ' items and Item(5) is neither -1 nor 0. Then the label is "Main - Child",
                        ' for example "Geometry - Dimension".
                        If mCollecTB.Item(I).Count = 6 Then
                            tempIndexChild = mCollecTB.Item(I).Item(5)
                            If tempIndexChild <> -1 And tempIndexChild <> 0 Then
                                tempChild = Nothing
                                Try
                                    tempChild = EspritApp.ToolBars.Item(tempIndexChild)
                                Catch ex As Exception
                                    'nothing
                                End Try
                                If tempChild IsNot Nothing Then
                                    ToolbarItem(I) = temp.Name & " - " & tempChild.Name
                                Else
                                    ToolbarItem(I) = temp.Name
                                End If
                            Else
                                ToolbarItem(I) = temp.Name
                            End If
                        Else
                            ToolbarItem(I) = temp.Name
                        End If
                    Else
                        ' When the index does not resolve to a toolbar, the Name= text from the
                        ' ini is used as the label.
                        ToolbarItem(I) = mCollecTB.Item(I).Item(2)
                    End If
                Else
                    ' Separator (-1) and unresolved (0) entries get the IDS_1 text.
                    ToolbarItem(I) = LoadToolBar.Strings.Item("IDS_1")
                End If
            Next

            ' Example with 4 entries: commands 1 to 8 are registered. Positions 2 to 4 go to the
            ' mode buttons, 5 to 8 to entries 1 to 4, and the view command then takes position 9.
            For I = 1 To mCollecTB.Count + NbModeCmd + 1
                MyCommand(I) = MyAddIn.AddCommand(MyCookie, I, "ToolBarAddin" & I)
            Next

            m_CmdViewToolBar = mCollecTB.Count + NbModeCmd + 2
            ReDim Preserve MyCommand(m_CmdViewToolBar)
            MyCommand(m_CmdViewToolBar) = MyAddIn.AddCommand(MyCookie, m_CmdViewToolBar, "CmdViewSmartToolbar")

        Catch ex As Exception
            'nothing
        End Try

    End Sub

    ''' <summary>
    ''' Parses the ini file into mCollec. Lines containing "##" anywhere are skipped, a blank line
    ''' closes the current section, and each "key=value" line inside [ToolBar] adds its value to
    ''' that section's collection in file order. Key names are not checked except for "index", so
    ''' the line order sets the meaning of Item(1) to Item(6).
    ''' </summary>
    Friend Sub ReadInitFile(ByVal FileName As String, ByRef mCollec As Collection)
        Dim tempMyArray As Object
        Dim MyCollecChild As Collection = Nothing
        Dim tempString As String
        Dim curLine As String
        Dim MySReader As System.IO.StreamReader = Nothing

        Try
            ' Default reference index used when the file is missing or has no [ReferenceToolBar]
            ' section.
            TBreference = 5 'Empty Configuration
            If Not System.IO.File.Exists(FileName) Then Exit Sub
            MySReader = System.IO.File.OpenText(FileName)
            If MySReader Is Nothing Then Exit Sub

            Dim mReferenceToolBar As Boolean = False
            Dim mToolBar As Boolean = False
            Dim mCount As Integer = 0                   'TB counter
            Dim mBypass As Boolean

            mCollec = New Collection
            mBypass = False

            ' Data lines are handled before the header checks, so a header line is never parsed as
            ' data as long as a blank line ended the previous section. A non-blank line without
            ' "=" throws on tempMyArray(1), and the Catch ends the parse with the sections read so
            ' far.
            Do While MySReader.EndOfStream = False
                curLine = MySReader.ReadLine

                If InStr(1, curLine, "##") = 0 Then     'ignored comment line
                    If curLine = "" Then
                        mReferenceToolBar = False
                        mToolBar = False
                    End If

                    '[ReferenceToolBar]
                    If mReferenceToolBar = True Then
                        tempMyArray = Split(curLine, "=")

                        tempMyArray(0) = Replace(tempMyArray(0), " ", "")

                        ' A numeric value is used as the index directly. Any other text is kept as
                        ' ToolbarName and resolved by name, giving 0 when no toolbar has that
                        ' name.
                        TBreference = Val(tempMyArray(1))

                        If TBreference = 0 Then
                            ToolbarName = tempMyArray(1)
                            TBreference = Val(FindIndexFromNAme(tempMyArray(1)))
                        End If
                    End If

                    '[ToolBar]
                    If mToolBar = True And mBypass = False Then
                        tempMyArray = Split(curLine, "=")
                        '_____________________________________________________________________________
                        'test if index is empty from the beginning, if yes protect the infinite loop,
                        'stop TestFirstCommand, search toolbarname
                        If UCase(Replace(tempMyArray(0), " ", "")) = UCase("index") Then
                            ' A non-numeric index is used as a key into LoadToolBar.Strings, and
                            ' the text found is resolved to a toolbar index. When that gives 0,
                            ' the whole section is dropped from mCollec and its remaining lines
                            ' are bypassed.
                            If Val(tempMyArray(1)) = 0 Then
                                tempString = tempMyArray(1)
                                tempString = LoadToolBar.Strings.Item(tempString)
                                tempMyArray(1) = Val(FindIndexFromNAme(tempString))

                                If tempMyArray(1) = 0 Then
                                    mBypass = True
                                    'must remove the toolbar
                                    mCollec.Remove(mCollec.Count)
                                End If
                            End If
                        End If

                        ' Values are stored as read, so Item(1) may be numeric text or a resolved
                        ' number, which is why callers apply Val or compare with -1 and 0.
                        MyCollecChild.Add((tempMyArray(1)))
                    End If

                    If curLine = "[ReferenceToolBar]" Then
                        mReferenceToolBar = True
                        mToolBar = False
                    End If

                    ' Each [ToolBar] header starts a new inner collection that is added to mCollec
                    ' at once, and it clears any bypass left from the previous section.
                    If curLine = "[ToolBar]" Then
                        mReferenceToolBar = False
                        mToolBar = True
                        mBypass = False
                        MyCollecChild = New Collection
                        mCollec.Add(MyCollecChild)

                    End If
                End If
            Loop

            MySReader.Close()

        Catch ex As Exception
            'Nothing
        Finally
            If MySReader IsNot Nothing Then MySReader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the 1-based index of the first toolbar whose name matches case-insensitively, or 0
    ''' when there is no match or no application.
    ''' </summary>
    Public Function FindIndexFromNAme(ByVal MyToolBarName As String) As Long
        Dim I As Integer
        Try
            If EspritApp Is Nothing Then Exit Function

            For I = 1 To EspritApp.ToolBars.Count
                If UCase(EspritApp.ToolBars.Item(I).Name) = UCase(MyToolBarName) Then
                    Return I
                End If
            Next

            I = 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Writes the entries back in the layout ReadInitFile expects. mAddinCollectChild must hold one
    ''' child name (or "None") per entry, at the same position as in FromCollec. File.Create
    ''' truncates an existing file.
    ''' </summary>
    Public Sub SaveModifToFile(ByVal FileName As String, ByVal FromCollec As Collection)
        Dim I As Integer
        Dim localTB As ToolBar = Nothing
        Dim sw As System.IO.StreamWriter = Nothing
        Try
            If EspritApp Is Nothing Then Exit Sub
            If FromCollec Is Nothing Then Exit Sub
            If FromCollec.Count = 0 Then Exit Sub
            If mAddinCollectChild Is Nothing Then Exit Sub
            If mAddinCollectChild.Count = 0 Then Exit Sub
            Dim fs As System.IO.FileStream = Nothing
            Try
                fs = System.IO.File.Create(FileName)
                sw = New System.IO.StreamWriter(fs)
            Catch ex As Exception
                Exit Sub
            End Try

            If sw Is Nothing Then Exit Sub

            Dim CollecTBTemp As Collection
            Dim IconeeTB As Integer
            CollecTBTemp = New Collection

            ' These header lines contain "##", so ReadInitFile skips them.
            sw.WriteLine("## Generated by ESPRIT Customize ToolBar")
            sw.WriteLine("## Do not modify")
            sw.WriteLine("")
            sw.WriteLine("[ReferenceToolBar]")

            ' Added toolbars are written by name so they can be found again by name on reload even
            ' if their index changes. Built-in toolbars are written by number.
            If TBreference > NbExistingEspToolBar Then
                Try
                    localTB = Nothing
                    localTB = EspritApp.ToolBars.Item(TBreference)
                Catch ex As Exception
                End Try

                If localTB IsNot Nothing Then
                    sw.WriteLine("Index=" & localTB.Name)
                Else
                    sw.WriteLine("Index=" & TBreference)
                End If
            Else
                sw.WriteLine("Index=" & TBreference)
            End If



            sw.WriteLine("")

            ' Entries that are Nothing or empty are left out. Each written section ends with a
            ' blank line, which the reader needs to close the section.
            For I = 1 To FromCollec.Count
                CollecTBTemp = FromCollec.Item(I)
                If CollecTBTemp IsNot Nothing AndAlso CollecTBTemp.Count <> 0 Then
                    sw.WriteLine(("[ToolBar]"))
                    ' A non-numeric Item(1) is resolved to an index by name before writing.
                    IconeeTB = Val(CollecTBTemp.Item(1))
                    If IconeeTB = 0 Then
                        IconeeTB = FindIndexFromNAme(CollecTBTemp.Item(1))
                    End If
                    localTB = Nothing
                    Try
                        localTB = EspritApp.ToolBars.Item(IconeeTB)
                    Catch ex As Exception
                    End Try
                    ' The same rule as the reference line applies: a name for added toolbars and a
                    ' number for built-in ones. An index that resolves to no toolbar is written as
                    ' a number, followed by Name=None.
                    If IconeeTB > NbExistingEspToolBar Then
                        If localTB IsNot Nothing Then
                            sw.WriteLine("Index=" & localTB.Name)
                        Else
                            sw.WriteLine("Index=" & IconeeTB)
                        End If
                    Else
                        sw.WriteLine("Index=" & IconeeTB)
                    End If

                    If localTB IsNot Nothing Then
                        sw.WriteLine("Name=" & localTB.Name)
                    Else
                        sw.WriteLine("Name=None")
                    End If
                    sw.WriteLine("Bmp=" & CollecTBTemp.Item(3))
                    sw.WriteLine("MachineMode=" & CollecTBTemp.Item(4))
                    ' Index2 and Name2 are written after MachineMode, so on reload they become
                    ' Item(5) and Item(6), which ActivateButton and CreateToolBarStructure read as
                    ' the child toolbar.
                    If mAddinCollectChild.Item(I) <> "None" Then
                        sw.WriteLine("Index2=" & FindIndexFromNAme(mAddinCollectChild.Item(I)))
                        sw.WriteLine("Name2=" & mAddinCollectChild.Item(I))
                    End If
                    sw.WriteLine("")
                End If
            Next
        Catch ex As Exception
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub

End Module
