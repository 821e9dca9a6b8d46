Imports System.Runtime.InteropServices

''' <summary>
''' The COM interfaces through which VBA and scripts reach the classes of this part (their classes
''' expose no class interface of their own). The members are those the classes implement.
''' </summary>
<Guid("31a5c445-7ff0-4748-a84c-11d241e19f70"), InterfaceType(ComInterfaceType.InterfaceIsDual)> _
Public Interface _Database
    Function IsValidConnection() As Boolean
    Function GetDatabaseName() As String
    Function GetServerName() As String
End Interface

<Guid("13c1cad2-1a00-4cad-b93a-485bd0065f77"), InterfaceType(ComInterfaceType.InterfaceIsDual)> _
Public Interface _FeatureType
    Property Id() As String
    Property Name() As String
    Property RecognitionRule() As String
End Interface

<Guid("358d09ba-bff4-431a-a8a6-7f8532a07453"), InterfaceType(ComInterfaceType.InterfaceIsDual)> _
Public Interface _Key
    Property Id() As String
    Property Name() As String
    Property Priority() As Integer
    Property Caption() As String
End Interface

<Guid("1ff157b2-d32f-479e-9322-4e6b023850e9"), InterfaceType(ComInterfaceType.InterfaceIsDual)> _
Public Interface _Tooling
    Property EspritTools() As EspritTools.Tools
    Function GetToolByGuid(ByVal ToolGuid As String) As ValvaFen.Technology
    Function GetToolById(ByVal ToolId As String) As ValvaFen.Technology
    Function NextToolNumber() As Integer
End Interface
