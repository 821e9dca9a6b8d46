' Connects the add-in to the host as an IDTExtensibility2 add-in and keeps its toolbar in step
' with the open document. OnConnection stores the application, the add-in and the cookie in shared
' fields and subscribes to the host's events, then builds the toolbar; each document open rebuilds
' it, and machining-mode changes can rebuild it too. The command-state handler checks or enables
' buttons 2, 3 and 4 by the document's machining type, and the command handler switches that type.
' The shared fields are read from other parts of this partial class.
Imports System
Imports EspritConstants 
Imports Esprit 
Imports System.Runtime.InteropServices
Imports EspritCommands 
Imports EspritMenus 
Imports System.Windows.Forms
Imports AddInDesignerObjects

Imports BRIVORIO.SmartToolBar.IxriRia

<System.Runtime.InteropServices.Guid("C4FD497E-56E4-4440-B8BC-AC0284C9623D"), System.Runtime.InteropServices.ProgId("ESPRIT.SmartToolBar.LoadToolBar"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Partial Public Class LoadToolBar
    Implements IDTExtensibility2, IDisposable

    Friend Shared EspritApp As Esprit.Application
    Friend Shared MyAddIn As EspritCommands.AddIn
    Friend Shared Strings As IxriRia.ResourceHelper
    Friend Shared mDocument As Esprit.Document
    Private EspritMenu As EspritMenus.Menu
    Private ItemName As String
    Private FirstInit As Boolean
    Private CloseESPRIT As Boolean = False
    Private Const CONST_VIEW_MENU As Integer = 3
    Private Const CONST_TOOLS_MENU As Integer = 7
    Dim m_CmdViewToolBar_Caption As String = "Smart Toolbar"

    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnAddInsUpdate
    End Sub

    ''' <summary>
    ''' The host connects the add-in: it keeps the application, its command registry and cookie,
    ''' the add-in's folder (where ToolBarAddin.ini lies) and strings, follows the host's events,
    ''' registers the commands, adds the View menu entry and builds the toolbar.
    ''' </summary>
    Public Sub OnConnection(ByVal Application As Object, ByVal ConnectMode As AddInDesignerObjects.ext_ConnectMode, ByVal AddInInst As Object, ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnConnection
        EspritApp = CType(Application, Esprit.Application)
        MyAddIn = EspritApp.AddIn
        MyCookie = MyAddIn.GetCookie()
        MainPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\"
        Strings = New IxriRia.ResourceHelper(IxriRia.ResourceHelper.CultureSource.CurrentBrivorioCulture, "Resources")
        FirstInit = True
        ' Stays -1 until CreateToolBarInstance runs with FirstInit still True and copies the
        ' document's machining mode into it.
        LastMachineMode = CType(-1, espMachiningType)

        AddHandler MyAddIn.OnCommand, AddressOf OnCommand
        AddHandler MyAddIn.OnCommandUI, AddressOf OnCommandUI
        AddHandler EspritApp.AfterDocumentOpen, AddressOf EspritApp_AfterDocumentOpen
        AddHandler EspritApp.AfterNewDocumentOpen, AddressOf EspritApp_AfterNewDocumentOpen
        AddHandler EspritApp.AfterTemplateOpen, AddressOf EspritApp_AfterTemplateOpen
        AddHandler EspritApp.BeforeQuit, AddressOf EspritApp_BeforeQuit
        ' Hooks the document already open at connection time, if there is one; the After*Open
        ' handlers only cover documents opened later.
        NewDoc()

        CreateToolBarStructure()
        AddMenuItems()
        CreateToolBar(ToolbarItem, False)
    End Sub

    ''' <summary>
    ''' The host disconnects the add-in: the layout is kept, the events, the menu entry, the
    ''' commands and the add-in's own toolbar go.
    ''' </summary>
    Public Sub OnDisconnection(ByVal RemoveMode As AddInDesignerObjects.ext_DisconnectMode, ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnDisconnection
        ' Runs before the toolbar is removed below, so the layout is saved while TBreference still
        ' points at it; a failure here is swallowed so the rest of the teardown still runs.
        Try
            UpdateReference()
            SaveEspritToolbar(EspritApp.ToolBars(TBreference))
        Catch ex As Exception
        End Try
        KillDoc()
        RemoveHandler MyAddIn.OnCommand, AddressOf OnCommand
        RemoveHandler MyAddIn.OnCommandUI, AddressOf OnCommandUI
        RemoveHandler EspritApp.AfterDocumentOpen, AddressOf EspritApp_AfterDocumentOpen
        RemoveHandler EspritApp.AfterNewDocumentOpen, AddressOf EspritApp_AfterNewDocumentOpen
        RemoveHandler EspritApp.AfterTemplateOpen, AddressOf EspritApp_AfterTemplateOpen
        RemoveHandler EspritApp.BeforeQuit, AddressOf EspritApp_BeforeQuit
        CleanMenu()
        ' Entries equal to 0 are skipped, so DeleteCommand only receives nonzero command ids.
        For Each Command As Integer In MyCommand
            If Command <> 0 Then MyAddIn.DeleteCommand(Command)
        Next
        ' Removal only happens when the index is above NbExistingEspToolBar, so a TBreference at
        ' or below that count is left in the host's collection.
        If TBreference > NbExistingEspToolBar Then
            Try
                EspritApp.ToolBars.Remove(TBreference)
            Catch ex As Exception
            End Try
        End If
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the active document: its machining-mode changes and its closing.
    ''' </summary>
    Private Sub NewDoc()
        mDocument = EspritApp.Document
        If mDocument Is Nothing Then Exit Sub
        AddHandler mDocument.OnMachineModeChange, AddressOf OnMachineModeChange
        AddHandler mDocument.BeforeDocumentClose, AddressOf BeforeDocumentClose
    End Sub

    Private Sub KillDoc()
        If mDocument Is Nothing Then Exit Sub
        RemoveHandler mDocument.OnMachineModeChange, AddressOf OnMachineModeChange
        RemoveHandler mDocument.BeforeDocumentClose, AddressOf BeforeDocumentClose
        ' Clearing the field makes a second KillDoc a no-op, e.g. BeforeDocumentClose followed by
        ' an After*Open handler for the next file.
        mDocument = Nothing
    End Sub

    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnBeginShutdown
    End Sub

    Private Sub BeforeDocumentClose()
        KillDoc()
    End Sub

    ' Add Menu item: 
    Private Sub AddMenuItems()
        ' Declare menu objects corresponding to ESPRIT menus and submenus.

        Dim Menus As EspritMenus.Menus

        Dim MenuItem As EspritMenus.Menu
        Dim ColMenuItems As EspritMenus.Menu = Nothing

        ' Without the menu collection no View entry is added, and the rest of OnConnection still
        ' builds the toolbar.
        Try
            Menus = EspritApp.Menus
        Catch e1 As Exception
            Return
        End Try


        '  Add to ESPRIT's View menu.
        ColMenuItems = Menus(CONST_VIEW_MENU)
        Dim i As Integer
        MenuItem = Nothing
        ' Walks the View menu backwards and takes the submenu of the last popup item; CleanMenu
        ' repeats the same search, so it finds the same submenu when it removes the entry.
        For i = ColMenuItems.Count To 1 Step -1
            If ColMenuItems(i).Type = espMenuItemType.espMenuPopup Then
                MenuItem = ColMenuItems(i).SubMenu
                Exit For
            End If
        Next

        ' This menu item precedes the last item of the submenu.
        MenuItem.Add(espMenuItemType.espMenuItem, m_CmdViewToolBar_Caption, MyCommand(m_CmdViewToolBar), MenuItem.Count - 1)


        If Not Menus Is Nothing Then
            Menus = Nothing
        End If

        If Not ColMenuItems Is Nothing Then
            ColMenuItems = Nothing
        End If

    End Sub

    Private Sub CleanMenu()
        Try

            EspritMenu = EspritApp.Menus.Item(CONST_TOOLS_MENU)
            Call EspritMenu.Remove(ItemName)

        Catch ex As Exception

        End Try

        Dim i As Integer
        ' Both removals sit in their own Try blocks, so a missing Tools item or View entry does
        ' not stop the command and toolbar cleanup in OnDisconnection.
        Try
            For i = EspritApp.Menus(CONST_VIEW_MENU).Count To 1 Step -1
                If EspritApp.Menus(CONST_VIEW_MENU).Item(i).Type = espMenuItemType.espMenuPopup Then
                    Try
                        EspritApp.Menus(CONST_VIEW_MENU).Item(i).SubMenu.Remove(m_CmdViewToolBar_Caption)
                    Catch ex As Exception

                    End Try
                    Exit For
                End If
            Next i

        Catch ex As Exception

        End Try

    End Sub

    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnStartupComplete

    End Sub

    Private Sub OnCommand(ByVal Cookie As Integer, _
    ByVal UserId As Integer)
        Try
            ' Every add-in registered with the host shares these command events, so ids are only
            ' acted on when they carry this add-in's cookie.
            If Cookie <> MyCookie Then Return

            ' No command is acted on until mCollecTB exists.
            If mCollecTB Is Nothing Then
                Return
            End If

            UpdateReference()

            If UserId = m_CmdViewToolBar Then
                EspritApp.ToolBars(TBreference).Visible = Not (EspritApp.ToolBars(TBreference).Visible)
            End If

            If UserId = 1 Then
                Dim F As CustomizeAddin = Nothing
                ' The dialog is modal; Finally disposes it even on the Exit Sub path.
                Try
                    F = New CustomizeAddin()
                    F.ShowDialog()
                    Exit Sub
                Catch ex As Exception
                Finally
                    F.Dispose()
                End Try

            End If

            ' Ids 2, 3 and 4 switch the document to mill, turn or EDM, and only while it has no
            ' operations; OnCommandUI disables the same buttons in that case.
            If UserId = 2 Then
                If EspritApp.Document.Operations.Count > 0 Then Exit Sub
                EspritApp.Document.MachiningMode = espMachiningMode.espMill
                EspritApp.Document.Refresh()
                Exit Sub
            End If

            If UserId = 3 Then
                If EspritApp.Document.Operations.Count > 0 Then Exit Sub
                EspritApp.Document.MachiningMode = espMachiningMode.espTurn
                EspritApp.Document.Refresh()
                Exit Sub
            End If


            If UserId = 4 Then
                If EspritApp.Document.Operations.Count > 0 Then Exit Sub
                ' EDM uses the mode that OnMachineModeChange last stored in Settings.LastEDMMode.
                EspritApp.Document.MachiningMode = GetLastEDMMode()
                EspritApp.Document.Refresh()
                Exit Sub
            End If


            ActivateButton(UserId)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnCommandUI(ByVal Cookie As Integer, _
        ByVal UserId As Integer, _
        ByRef Enabled As Boolean, _
        ByRef Checked As Boolean)

        Try

            If Cookie <> MyCookie Then Return

            ' Without an open document every button of this add-in is disabled and its checked
            ' state is left untouched.
            If EspritApp.Document Is Nothing Then
                Enabled = False
                Return
            Else
                Enabled = True
            End If
            '----------------------------------------------------
            If EspritApp.Document.MachiningType = espMachiningType.espMachiningMill Then

                If UserId = 2 Then
                    Checked = True
                End If
                If UserId = 3 Then
                    Checked = False
                End If
                If UserId = 4 Then
                    Checked = False
                End If

                If EspritApp.Document.Operations.Count > 0 Then
                    If UserId = 3 Then
                        Enabled = False
                    End If

                    If UserId = 4 Then
                        Enabled = False
                    End If
                End If

            End If

            If EspritApp.Document.MachiningType = espMachiningType.espMachiningTurn Then

                If UserId = 2 Then
                    Checked = False
                End If
                If UserId = 3 Then
                    Checked = True
                End If
                If UserId = 4 Then
                    Checked = False
                End If

                If EspritApp.Document.Operations.Count > 0 Then

                    If UserId = 2 Then
                        Enabled = False
                    End If


                    If UserId = 4 Then
                        Enabled = False
                    End If
                End If

            End If

            If EspritApp.Document.MachiningType = espMachiningType.espMachiningEDM Then

                If UserId = 2 Then
                    Checked = False
                End If
                If UserId = 3 Then
                    Checked = False
                End If
                If UserId = 4 Then
                    Checked = True
                End If

                If EspritApp.Document.Operations.Count > 0 Then

                    If UserId = 2 Then
                        Enabled = False
                    End If

                    If UserId = 3 Then
                        Enabled = False
                    End If

                End If

            End If
            '----------------------------------------------------

            If UserId > 4 Then
                ' Ids above 4 are the toolbar's own buttons; only the one equal to mIndexCurrent
                ' shows as checked.
                If mIndexCurrent = UserId Then
                    Checked = True
                Else
                    Checked = False
                End If
            End If

            ' Checked on the View command mirrors the toolbar's visibility. This is tested after
            ' the id > 4 rule, so it decides the state if that id is also above 4.
            If UserId = m_CmdViewToolBar Then
                If EspritApp.ToolBars(TBreference).Visible Then
                    Checked = True
                Else
                    Checked = False
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CreateToolBarInstance()
        Try
            AlreadyClose = False
            UpdateReference()

            ' Only the first document seen after connection sets LastMachineMode; later opens keep
            ' the stored value.
            If (FirstInit) Then
                FirstInit = False
                LastMachineMode = EspritApp.Document.MachiningMode
            End If

            ' The old toolbar content is cleared before the rebuild.
            CleanUpToolbar(TBreference, ToolbarItem)
            CreateToolBar(ToolbarItem, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each open handler moves the document subscriptions to the new active document before the
    ''' toolbar is rebuilt.
    ''' </summary>
    Private Sub EspritApp_AfterDocumentOpen(ByVal FileName As String)
        KillDoc()
        NewDoc()
        CreateToolBarInstance()
    End Sub

    Private Sub EspritApp_AfterNewDocumentOpen()
        KillDoc()
        NewDoc()
        CreateToolBarInstance()
    End Sub

    Private Sub EspritApp_AfterTemplateOpen(ByVal FileName As String)
        KillDoc()
        NewDoc()
        CreateToolBarInstance()
    End Sub

    Private Sub OnMachineModeChange(ByVal MachineMode As EspritConstants.espMachiningMode)
        Try
            ' Mode changes are ignored while the toolbar is hidden, including the EDM mode that is
            ' otherwise stored below.
            If EspritApp.ToolBars(TBreference).Visible = False Then
                Exit Sub
            End If

            AlreadyClose = False

            ' Positions are cleared in both cases. When WasEDMMode is True, the last active
            ' toolbar is also restored, and the rebuild below is skipped for that same case.
            If WasEDMMode(LastMachineMode, EspritApp.Document.MachiningType) = False Then
                ClearPosition()
            Else
                ClearPosition()
                RestoreLastActiveTB()
            End If

            If EspritApp.Document.MachiningType = espMachiningType.espMachiningEDM Then
                ' Settings.Save writes this value to the registry right away, so GetLastEDMMode
                ' can offer it again in a later session.
                GeneralModule.Settings.LastEDMMode = MachineMode
                GeneralModule.Settings.Save()
            End If


            If Not WasEDMMode(LastMachineMode, EspritApp.Document.MachiningType) Then
                UpdateReference()
                CleanUpToolbar(TBreference, ToolbarItem)
                CreateToolBar(ToolbarItem, True)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue lets Strings be disposed only once, even if Dispose is called again.
        If Not Me.disposedValue Then

            Strings.Dispose()
            GC.Collect()
        End If
        Me.disposedValue = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Dim disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Saves the layout at quit time and sets ESPRITSavageExit; OnDisconnection saves it again
    ''' through its own guarded call.
    ''' </summary>
    Private Sub EspritApp_BeforeQuit()
        Try

            SaveEspritToolbar(EspritApp.ToolBars(TBreference))

            ESPRITSavageExit = True

        Catch ex As Exception

        End Try
    End Sub

End Class
