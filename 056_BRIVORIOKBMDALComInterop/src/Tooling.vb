Imports System.Runtime.InteropServices

''' <summary>
''' Tool lookups for the rule expressions that the rule processor turns into VBA: the generated code
''' creates one of these, hands it the document's tools (EspritTools) and rewrites the expression's
''' GetToolByGuid, GetToolById and NextToolNumber calls into calls on it.
''' </summary>
<ProgId("ESPRIT_KBMDALComInterop.Tooling")> _
<Guid("bdc6394d-40b3-43d0-af5d-41161e6e3f18")> _
<ClassInterface(ClassInterfaceType.None)> _
Public Class Tooling
    Implements _Tooling

    ''' <summary>
    ''' The tool number parameter of a tool technology.
    ''' </summary>
    Private Const ToolNumberClCode As String = "101"

    Private m_EspritTools As EspritTools.Tools

    ''' <summary>
    ''' COM activation needs this public parameterless constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Property EspritTools() As EspritTools.Tools Implements _Tooling.EspritTools
        Get
            Return m_EspritTools
        End Get
        Set(ByVal Value As EspritTools.Tools)
            m_EspritTools = Value
        End Set
    End Property

    ''' <summary>
    ''' The document tool that carries the knowledge base id ToolGuid (braced or not), or Nothing.
    ''' </summary>
    Public Function GetToolByGuid(ByVal ToolGuid As String) As ValvaFen.Technology Implements _Tooling.GetToolByGuid
        Dim Id As New Guid(ToolGuid)
        For Each Tool As ValvaFen.Technology In m_EspritTools
            If KBMDAL.TechnologyUtilities.Tooling.GetToolDatabaseId(Tool).Equals(Id) Then
                Return Tool
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The document tool whose tool ID is ToolId, or Nothing when the document has none.
    ''' </summary>
    Public Function GetToolById(ByVal ToolId As String) As ValvaFen.Technology Implements _Tooling.GetToolById
        For Each Tool As ValvaFen.Technology In m_EspritTools
            If String.Compare(CType(Tool, ValvaFen.Tool).ToolID, ToolId, True) = 0 Then
                Return Tool
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' One more than the highest tool number of the document's tools; 1 for a document without.
    ''' </summary>
    Public Function NextToolNumber() As Integer Implements _Tooling.NextToolNumber
        Dim Highest As Integer = 0
        For Each Tool As ValvaFen.Technology In m_EspritTools
            Highest = Math.Max(Highest, CInt(Tool(ToolNumberClCode).Value))
        Next
        Return Highest + 1
    End Function
End Class
