' Declares the contract for a technology-editing component: loading assemblies, editing a
' technology object either modelessly or modally, finding per-technology XML files, building a
' tech page, applying defaults or modifications, and raising an event when a tech page is exited.
#Region " Imports "
Imports BRIVORIO.TechEditor.TechControls
Imports BRIVORIO.Brasalio
#End Region

Public Interface iCommands
#Region " Events "
    Event OnTechPageExit(ByVal Sender As Object, ByVal e As System.EventArgs)
#End Region

#Region " Public Methods "

    Sub LoadAssemblies()
    Sub Dispose()


    ''' <summary>
    ''' Tech is passed ByRef, so an implementation may replace the caller's object rather than only
    ''' change it.
    ''' </summary>
    Sub EditTech(ByVal App As Object, ByVal TechHandler As DefaultTechHandler, ByRef Tech As Object, ByVal TechEditType As EspritConstants.espTechEditType, ByVal bEdit As Boolean, ByVal OpNum As Integer)
    Function GetXMLFolder() As String
    Function GetXMLFileName(ByVal Tech As Integer) As String
    Function XMLFileExists(ByVal Tech As Integer) As Boolean

    ''' <summary>
    ''' Unlike EditTech, this takes a parent window handle as an Integer and returns an Integer
    ''' result.
    ''' </summary>
    Function EditTechModal(ByVal App As Object, ByVal TechHandler As DefaultTechHandler, ByRef Tech As Object, ByVal ParentHWND As Integer, ByVal TechEditType As EspritConstants.espTechEditType, ByVal bEdit As Boolean, ByVal OpNum As Integer) As Integer


    Function GetTechPage(ByVal App As Object, ByVal TechHandler As DefaultTechHandler) As TechPage

    ''' <summary>
    ''' Tech is ByRef here too, so callers should read back the variable they passed.
    ''' </summary>
    Sub SetDefaultTechnology(ByVal App As Object, ByRef Tech As Object, ByVal TechEditType As EspritConstants.espTechEditType)
    Sub UTechnoDoDefaults(ByVal App As Object, ByRef Tech As Object)
    Sub UtechnoDoModify(ByVal App As Object, ByRef Tech As Object, ByVal CLCode As Integer)

#End Region
End Interface
