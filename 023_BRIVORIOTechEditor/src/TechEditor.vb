' Entry point through which the host edits technology objects. EditTech sets the resource culture
' and prepares a DefaultTechHandler, then fires FireOnEdit so an outside editor can take over.
' Only if none does is the tech page form built. EditTechModal shows that form as a dialog placed
' from saved settings, and on accept copies the edited technology back into the caller's object.
' The last exit code is kept in m_Exit, which the override path, the page's exit event and the
' modal dialog all write. AddInApp is Shared, so it is common to every instance.
Imports BRIVORIO.TechEditor.IxriRia
Imports ValvaFen
Imports System.Runtime.InteropServices

Public Class Commands
    Implements iCommands

    ''' <summary>
    ''' Raised both for pages the host shows and for edits taken over by an outside editor.
    ''' </summary>
    Public Event OnTechPageExit As iCommands.OnTechPageExitEventHandler Implements iCommands.OnTechPageExit

    ''' <summary>
    ''' Shared field: each EditTech replaces it, and Dispose on any instance disposes and clears it
    ''' for all.
    ''' </summary>
    Friend Shared AddInApp As AddInApplication

    Private m_TechPageTab As frmTechPage
    Private WithEvents m_TechPage As BRIVORIO.TechEditor.TechControls.TechPage
    Private m_TechHandler As DefaultTechHandler

    Friend Shared m_ModalEdit As Boolean

    ''' <summary>
    ''' COM-visible contract for the FireOnEdit call in EditTech: setting Override to True skips the
    ''' page, and resultCode 2 is read as cancel.
    ''' </summary>
    <Guid("01D66736-28B1-44a9-B649-BEA91628EABF")> _
    Public Interface ITechnologyUtilityFireEvent

        Sub FireOnEdit(<MarshalAs(UnmanagedType.IDispatch)> ByVal Tech As Object, ByVal TechEditMode As EspritConstants.espTechEditType, ByRef Override As Boolean, ByRef resultCode As Integer)
    End Interface

    ''' <summary>
    ''' Each step checks for Nothing and the fields are cleared at the end, so a second call finds
    ''' nothing left to dispose.
    ''' </summary>
    Public Sub Dispose() Implements iCommands.Dispose
        If Commands.AddInApp IsNot Nothing Then Commands.AddInApp.Dispose()
        If m_TechPageTab IsNot Nothing Then m_TechPageTab.DisposeTab()
        If m_TechHandler IsNot Nothing Then m_TechHandler.Dispose()

        If Commands.AddInApp IsNot Nothing Then Commands.AddInApp = Nothing
        If m_TechPage IsNot Nothing Then m_TechPage.DisposePage()
        m_TechPage = Nothing
        m_TechPageTab = Nothing
        m_TechHandler = Nothing
    End Sub

    Public Property TechHandler() As DefaultTechHandler
        Get
            Return m_TechHandler
        End Get
        Set(ByVal Value As DefaultTechHandler)
            ' The old handler is disposed only when a different object, or Nothing, replaces it.
            ' Assigning the same handler again keeps it alive.
            If (m_TechHandler IsNot Nothing) AndAlso (Not m_TechHandler.Equals(Value)) Then
                m_TechHandler.Dispose()
                m_TechHandler = Nothing
            End If
            m_TechHandler = Value
        End Set
    End Property
    Private Property TechPageTab() As frmTechPage
        Get
            Return m_TechPageTab
        End Get
        Set(ByVal Value As frmTechPage)
            m_TechPageTab = Value
        End Set
    End Property
    ''' <summary>
    ''' 0 (Cancel) until an exit code is recorded. 1 means accepted.
    ''' </summary>
    Private m_Exit As Integer = 0

    Public Function EditTechModal(ByVal App As Object, ByVal TechHandler As DefaultTechHandler, ByRef Tech As Object, ByVal ParentHWND As Integer, ByVal TechEditType As EspritConstants.espTechEditType, ByVal bEdit As Boolean, ByVal OpNum As Integer) As Integer Implements iCommands.EditTechModal
        m_Exit = 0
        ' Cleared so that Nothing after EditTech means no form was built, because the technology
        ' was null or an outside editor took over.
        TechPageTab = Nothing
        EditTech(App, TechHandler, Tech, TechEditType, False, bEdit, OpNum)
        ' Here m_Exit is 0 for a null technology, or whatever code the override path set.
        If TechPageTab Is Nothing Then Return m_Exit
        ' The dialog is placed and sized from saved settings, not by Windows.
        Dim s As New Settings
        TechPageTab.StartPosition = FormStartPosition.Manual
        TechPageTab.Top = s.Top
        TechPageTab.Left = s.Left
        TechPageTab.Width = s.Width
        TechPageTab.Height = s.Height
        TechPageTab.TechPage.ModalEdit = True
        TechPageTab.TopLevel = True
        TechPageTab.TopMost = True
        TechPageTab.ShowDialog()
        m_Exit = TechPageTab.TechPage.ModalExitCode
        ' Only an accepted dialog (code 1) writes the edited copy into the caller's Tech and saves
        ' the window geometry. Cancel leaves both untouched.
        If TechPageTab.TechPage.ModalExitCode = 1 Then
            CType(Me.TechHandler.EditTechnology, ValvaFen.ITechnology).CopyTo(CType(Tech, ValvaFen.ITechnology), False)
            s.Width = TechPageTab.Width
            s.Height = TechPageTab.Height
            s.Top = TechPageTab.Top
            s.Left = TechPageTab.Left
            s.Save()
        End If
        TechPageTab.DisposeTab()
        Me.TechHandler.Dispose()

        Return m_Exit
    End Function
    Private Sub EditTech(ByVal App As Object, ByVal TechHandler As DefaultTechHandler, ByRef Tech As Object, ByVal TechEditType As EspritConstants.espTechEditType, ByVal Intab As Boolean, ByVal bEdit As Boolean, ByVal OpNum As Integer)
        ' add this code for translating to the current user language. Otherwise the Add-On uses English language for the translation.
        Commands.AddInApp = New AddInApplication(CType(App, Esprit.Application))
        If Commands.AddInApp.espApplication IsNot Nothing Then
            My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(Commands.AddInApp.espApplication.Configuration.Language)
        End If

        ' On a null technology an error is shown and no form is built, so TechPageTab stays
        ' Nothing.
        If Tech Is Nothing Then
            Utilities.ShowError("Technology is null")
            Exit Sub
        End If
        ' A caller's handler is reused as given. Otherwise a new one wraps Tech and is marked as a
        ' new technology. Either way, IsEdit is then overwritten with bEdit.
        If TechHandler IsNot Nothing Then
            Me.TechHandler = TechHandler
        Else
            Me.TechHandler = New DefaultTechHandler(CType(Tech, ValvaFen.Technology), bEdit)
            Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espNewtech
        End If
        Me.TechHandler.IsEdit = bEdit


        If Commands.AddInApp.espApplication Is Nothing Then
            Me.TechHandler.espDocument = Nothing
        Else
            Me.TechHandler.espDocument = Commands.AddInApp.espApplication.Document
        End If


        ' GetTechPage passes -1 here.
        Me.TechHandler.UTechnoProvider.OpNumber = OpNum
        Me.TechHandler.Operation = Nothing
        Me.TechHandler.Initialize()

        Dim bOverride As Boolean = False
        Dim ExitCode As Integer = 0
        Dim t As ValvaFen.TechnologyUtility = Nothing
        ' A failure to get the utility is swallowed and treated like no utility, so the page is
        ' built as usual.
        Try
            t = Me.TechHandler.TechUtils
        Catch ex As Exception

        End Try
        ' The TechEditType the caller gave is passed on here.
        If t IsNot Nothing Then t.FireOnEdit(Me.TechHandler.EditTechnology, TechEditType, bOverride, ExitCode)

        ' An outside editor took over. Result 2 maps to Cancel (m_Exit 0); any other result maps
        ' to OK (m_Exit 1). For example, Override True with result 5 still counts as accepted. The
        ' event carries no sender, and no form is built.
        If bOverride Then
            If (ExitCode = 2) Then
                Dim e As New TechPageExitEventArgs(m_TechHandler.EditTechnology, TechPageExitEventArgs.DlgExitCode.Cancel, True)
                m_Exit = e.ExitCode

                RaiseEvent OnTechPageExit(Nothing, e)
            Else
                Dim e As New TechPageExitEventArgs(m_TechHandler.EditTechnology, TechPageExitEventArgs.DlgExitCode.OK, True)
                m_Exit = e.ExitCode

                RaiseEvent OnTechPageExit(Nothing, e)
            End If

            Exit Sub
        End If

        TechPageTab = New frmTechPage(Me.TechHandler, Intab)

        ' m_TechPage is declared WithEvents, so the page's exit events reach
        ' m_TechPage_OnTechPageExit from here on.
        m_TechPage = TechPageTab.TechPage

    End Sub

    Public Function GetTechPage(ByVal App As Object, ByVal TechHandler As DefaultTechHandler) As BRIVORIO.TechEditor.TechControls.TechPage Implements iCommands.GetTechPage
        ' EditTech runs first with no tab and operation -1. It normally builds the form, so the
        ' page returned below is the one from that form.
        EditTech(App, TechHandler, TechHandler.EditTechnology, TechHandler.TechEditType, False, TechHandler.IsEdit, -1)

        ' add this code for translating to the current user language. Otherwise the Add-On uses English language for the translation.
        Commands.AddInApp = New AddInApplication(CType(App, Esprit.Application))
        If Commands.AddInApp.espApplication IsNot Nothing Then
            My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(Commands.AddInApp.espApplication.Configuration.Language)
        End If

        If TechHandler.EditTechnology Is Nothing Then
            Utilities.ShowError("Technology is null")
            Return Nothing
        End If
        If TechHandler IsNot Nothing Then
            Me.TechHandler = TechHandler
        End If
        If Commands.AddInApp.espApplication Is Nothing Then
            TechHandler.espDocument = Nothing
        Else
            TechHandler.espDocument = Commands.AddInApp.espApplication.Document
        End If

        Try
            If m_TechPage IsNot Nothing Then Return m_TechPage
            ' Only used when EditTech built no form. Any exception is swallowed, and the function
            ' then returns Nothing.
            Return Me.TechHandler.GetTechPage(True, True, True)
        Catch ex As Exception

        End Try

    End Function
    Public Sub EditTech(ByVal App As Object, ByVal TechHandler As DefaultTechHandler, ByRef Tech As Object, ByVal TechEditType As EspritConstants.espTechEditType, ByVal bEdit As Boolean, ByVal OpNum As Integer) Implements iCommands.EditTech
        ' A host application means the page is shown in a tab. Without one it stands alone.
        Dim bInTab As Boolean = If((App Is Nothing), False, True)
        EditTech(App, TechHandler, Tech, TechEditType, bInTab, bEdit, OpNum)

    End Sub
    Private Sub m_TechPage_OnTechPageExit(ByVal Sender As Object, ByVal e As TechPageExitEventArgs) Handles m_TechPage.OnTechPageExit
        ' The code is recorded before forwarding, so EditTechModal and listeners see the same
        ' value.
        m_Exit = e.ExitCode
        RaiseEvent OnTechPageExit(Sender, e)
    End Sub

    ''' <summary>
    ''' Creating a throwaway pocket technology and its page with no host makes the runtime load the
    ''' assemblies these types need. Everything is then disposed.
    ''' </summary>
    Public Sub LoadAssemblies() Implements iCommands.LoadAssemblies
        Dim tech As New ValvaFen.TechMillPocket2Class
        Dim handlr As New DefaultTechHandler(CType(tech, ValvaFen.Technology), False)


        Dim Comm As New Commands()

        Comm.GetTechPage(Nothing, handlr)

        Comm.Dispose()
        tech = Nothing
        Comm = Nothing

    End Sub


    Public Sub SetDefaultTechnology(ByVal App As Object, ByRef Tech As Object, ByVal TechEditType As EspritConstants.espTechEditType) Implements iCommands.SetDefaultTechnology
        ' A fresh handler over the caller's Tech, tied to the host's open document, applies its
        ' defaults to that technology.
        Dim tHndlr As New DefaultTechHandler(CType(Tech, ValvaFen.Technology), False)
        tHndlr.espDocument = CType(App, Esprit.Application).Document
        tHndlr.SetDefaults()
        Dim TechUtils As New ValvaFen.TechnologyUtilityClass
    End Sub


    Public Sub UTechnoDoDefaults(ByVal App As Object, ByRef Tech As Object) Implements iCommands.UTechnoDoDefaults
        Dim tHndlr As New DefaultTechHandler(CType(Tech, ValvaFen.Technology), False)
        tHndlr.espDocument = CType(App, Esprit.Application).Document
        ' Hands the defaults step to the handler's UTechno provider for this technology.
        tHndlr.UTechnoProvider.DoDefaults()
    End Sub

    Public Sub UtechnoDoModify(ByVal App As Object, ByRef Tech As Object, ByVal CLCode As Integer) Implements iCommands.UtechnoDoModify
        Dim tHndlr As New DefaultTechHandler(CType(Tech, ValvaFen.Technology), False)
        tHndlr.espDocument = CType(App, Esprit.Application).Document
        ' Same as UTechnoDoDefaults, but runs the provider's modify step with the given CLCode.
        tHndlr.UTechnoProvider.DoModify(CLCode)
    End Sub

    Public Shared Function XMLFolder() As String
        ' TechPageGUI subfolder of the host's technology data folder.
        Return EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder) & "\TechPageGUI"
    End Function
    Public Shared Function XMLFileName(ByVal TechType As Integer) As String
        ' The name is the enum member name, an underscore and the number. A value with no matching
        ' member prints as its number twice, e.g. 999 gives 999_999.xml.
        Return Commands.XMLFolder() & "\" & CType(TechType, EspritConstants.espTechnologyType).ToString & "_" & TechType.ToString & ".xml"
    End Function
    Public Shared Function XMLFileExistsOnDrive(ByVal TechType As Integer) As Boolean
        Return IO.File.Exists(XMLFileName(TechType))
    End Function

    Public Function GetXMLFileName(ByVal Tech As Integer) As String Implements iCommands.GetXMLFileName
        Return XMLFileName(Tech)
    End Function

    Public Function GetXMLFolder() As String Implements iCommands.GetXMLFolder
        Return XMLFolder()
    End Function

    Public Function XMLFileExists(ByVal Tech As Integer) As Boolean Implements iCommands.XMLFileExists
        Return XMLFileExistsOnDrive(Tech)
    End Function
End Class

''' <summary>
''' Carries the technology, the exit code and whether an outside editor handled the edit to
''' OnTechPageExit listeners.
''' </summary>
Public Class TechPageExitEventArgs
    Inherits System.EventArgs

    Private m_UsedCustomEditor As Boolean = False
    Private m_Technology As ValvaFen.Technology
    Private m_ExitCode As DlgExitCode
    Private m_Cancel As Boolean = False

    Public Sub New(ByVal oTech As ValvaFen.Technology, ByVal ExitCode As DlgExitCode, ByVal UsedCustomEditor As Boolean)
        m_Technology = oTech
        m_ExitCode = ExitCode
        m_UsedCustomEditor = UsedCustomEditor
    End Sub

    Public Property UsedCustomEditor() As Boolean
        Get
            Return m_UsedCustomEditor
        End Get
        Set(ByVal value As Boolean)
            m_UsedCustomEditor = value
        End Set
    End Property

    Public ReadOnly Property Technology() As ValvaFen.Technology
        Get
            Return m_Technology
        End Get
    End Property

    Public ReadOnly Property ExitCode() As DlgExitCode
        Get
            Return m_ExitCode
        End Get
    End Property

    Public Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
        Set(ByVal value As Boolean)
            m_Cancel = value
        End Set
    End Property

    ''' <summary>
    ''' Converted to Integer for m_Exit and the modal result: OK is 1 and Cancel is 0, matching the
    ''' ModalExitCode test in EditTechModal.
    ''' </summary>
    Public Enum DlgExitCode As Integer
        OK = 1
        Cancel = 0
        ' The names the knowledge-base manager (012) tests for an accepted page: the page raises OK.
        espDLGOK = OK
        espNext = OK
    End Enum
End Class
