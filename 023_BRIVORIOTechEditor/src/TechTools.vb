' Gives the tech editor access to the tools of the handler's current document: a cached tool
' collection, a unit conversion factor for a technology, lookup of a tool or one of its parameters
' by ID, and a collection of the tools valid for a given CL code. Each query first checks the
' handler's document and falls back to a fixed result (25.4, False, 0 or an empty collection) when
' there is none. Dispose only drops the references to the handler and to the cached collection.
#Region "Tools Handling"


Friend Class TechTools
    Implements IDisposable

    Public ReadOnly Property EspritTools() As EspritTools.Tools
        Get
            ' Fetched on first access and then cached; if the handler or its document is missing,
            ' Nothing is returned and the fetch is tried again on the next read.
            If m_EspritTools Is Nothing Then
                If m_TechHandler IsNot Nothing AndAlso m_TechHandler.espDocument IsNot Nothing Then
                    Dim Doc As Esprit.Document = m_TechHandler.espDocument
                    m_EspritTools = Doc.Tools
                End If
            End If
            Return m_EspritTools
        End Get
    End Property

    Friend ReadOnly Property TechHandler() As BaseTechHandler
        Get
            Return m_TechHandler
        End Get
    End Property

    Friend Function ToolDocFactor(ByRef Tech As ValvaFen.Technology) As Double
        If TechHandler.espDocument Is Nothing Then
            Return 25.4
        End If

        Dim techActSystemUnit As EspritConstants.espUnitType
        ' A technology carrying CL code 813 brings its own unit; otherwise it is taken to be in
        ' the document's unit, which makes the factor 1.
        If Tech.HasClCode(813) Then
            techActSystemUnit = CType(Tech(CStr(813)).Value, EspritConstants.espUnitType)
        Else
            Dim Doc As Esprit.IDualDocument = TechHandler.espDocument
            techActSystemUnit = Doc.SystemUnit
        End If

        Dim docfactor As Double
        Dim Doc2 As Esprit.IDualDocument = TechHandler.espDocument
        ' Example: a technology unit of value 70 in a document whose unit differs gives 25.4; any
        ' other mismatched unit gives 1/25.4, about 0.03937.
        If techActSystemUnit <> Doc2.SystemUnit Then
            If techActSystemUnit = CType(70, EspritConstants.espUnitType) Then
                docfactor = 25.4
            Else
                docfactor = 1 / 25.4
            End If
        Else
            docfactor = 1.0
        End If

        Return docfactor
    End Function


    Friend Function ToolExistsInEsprit(ByVal ToolId As String) As Boolean
        If TechHandler.espDocument Is Nothing Then
            Return False
        End If

        With TechHandler.espDocument.Tools
            Return .Contains(ToolId)
        End With
    End Function

    ''' <summary>
    ''' The value of one parameter of the document's tool with that ID, as a number; 0 when there
    ''' is no document, no such tool or the tool lacks the parameter.
    ''' </summary>
    Friend Function GetParamValue(ByVal ToolId As String, ByVal Param As String) As Double
        If Not ToolExistsInEsprit(ToolId) Then Return 0
        Dim Tool As ValvaFen.Technology = CType(TechHandler.espDocument.Tools.Item(ToolId), ValvaFen.Technology)
        If Not Tool.HasClCode(Param) Then Return 0
        Return CDbl(Tool(Param).Value)
    End Function

    Private Sub AddTools(ByVal ClCode As Int32, ByVal tls As EspritTools.Tools)

    End Sub

    Private Sub RemoveTools(ByVal ClCode As Int32, ByVal tls As EspritTools.Tools)

    End Sub

    Public Function GetToolValidTools(ByVal CLCode As Integer) As EspritTools.Tools
        Dim tls As EspritTools.Tools = New EspritTools.Tools
        If TechHandler.espDocument Is Nothing Then
            Return tls
        End If

        With TechHandler.espDocument.Tools
            ' The document's tool collection is walked 1-based, from 1 to Count inclusive.
            For idx As Integer = 1 To .Count
                Dim Tool As ValvaFen.Technology = .Item(idx)
                ' Validity is decided by the handler's TechUtils against the technology currently
                ' being edited.
                If TechHandler.TechUtils.IsToolValid(Tool, TechHandler.EditTechnology, CLCode) Then
                    tls.Add(Tool)
                End If
            Next
        End With

        Return tls
    End Function


#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If m_TechHandler IsNot Nothing Then
                m_TechHandler = Nothing
            End If
            If Me.EspritTools IsNot Nothing Then
                m_EspritTools = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose (Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


    Friend Sub New(ByRef TH As BaseTechHandler)
        m_TechHandler = TH
        ' Reading the property here fills the cache at once when the handler already has a
        ' document.
        Dim dummy = Me.EspritTools
    End Sub

    Private m_EspritTools As EspritTools.Tools
    Private m_TechHandler As BaseTechHandler
End Class
#End Region
