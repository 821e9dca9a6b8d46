' Event data for an import that lists the incoming tools as ToolInfo entries and lets a handler
' set Cancel. Each ToolInfo starts out as AddNew. Its DatabaseOperation setter accepts LinkToGroup
' only for entries created with ExistsInDB True. The constructor takes no arguments, so entries
' are added through the Tools list.
Namespace Collections.CuttingTools
    Public Class CuttingToolsImportEventArgs
        Inherits EventArgs

        Public Sub New()
        End Sub

        Private m_Tools As List(Of ToolInfo)
        ''' <summary>
        ''' The list is created on first access and never replaced, so every caller adds to and
        ''' reads the same list.
        ''' </summary>
        Public ReadOnly Property Tools() As List(Of ToolInfo)
            Get
                If m_Tools Is Nothing Then m_Tools = New List(Of ToolInfo)
                Return m_Tools
            End Get
        End Property

        Private m_cancel As Boolean
        Public Property Cancel() As Boolean
            Get
                Return m_cancel
            End Get
            Set(ByVal value As Boolean)
                m_cancel = value
            End Set
        End Property

        Public Enum DBOperation
            LinkToGroup = 1
            AddNew = 2
        End Enum
        Public Class ToolInfo

            ''' <summary>
            ''' ValvaFen is kept as given and exposed as Technology. The operation is set through
            ''' the property, where AddNew always passes the check.
            ''' </summary>
            Public Sub New(ByVal Id As Guid, ByVal ToolId As String, ByVal ValvaFen As Object, ByVal ExistsInDB As Boolean)
                m_Id = Id
                m_ToolId = ToolId
                m_ExistsInDatabase = ExistsInDB
                m_Technology = ValvaFen
                Me.DatabaseOperation = DBOperation.AddNew
            End Sub

            Private m_Technology As Object
            Public ReadOnly Property Technology() As Object
                Get
                    Return m_Technology
                End Get
            End Property

            Private m_ExistsInDatabase As Boolean
            Public ReadOnly Property ExistsInDatabase() As Boolean
                Get
                    Return m_ExistsInDatabase
                End Get
            End Property

            Private m_Id As Guid
            Public ReadOnly Property Id() As Guid
                Get
                    Return m_Id
                End Get
            End Property

            Private m_ToolId As String
            Public ReadOnly Property ToolId() As String
                Get
                    Return m_ToolId
                End Get
            End Property

            Private m_DatabaseOperation As DBOperation
            Public Property DatabaseOperation() As DBOperation
                Get
                    Return m_DatabaseOperation
                End Get
                Set(ByVal value As DBOperation)
                    ' With ExistsInDB False, assigning LinkToGroup throws with message String16
                    ' and keeps the old value. With ExistsInDB True, or for AddNew, the value is
                    ' stored.
                    If m_ExistsInDatabase = False And value = DBOperation.LinkToGroup Then
                        Throw New Exception(Globals.Strings("String16"))
                    Else
                        m_DatabaseOperation = value
                    End If
                End Set
            End Property
        End Class

    End Class
End Namespace
