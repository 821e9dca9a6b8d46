''' <summary>
''' Event data bundling a CLCode with feedback display state: visibility, message text, an error
''' flag and an icon type from Provider.FeedbackIconType. The constructor assigns all five fields,
''' and the read-only properties return them unchanged.
''' </summary>
Public Class SetFeedbackStatusEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Message is stored without validation, so it may be Nothing. Visible and IsError are
    ''' independent flags, so the constructor does not enforce any combination of them.
    ''' </summary>
    Public Sub New(ByVal CLCode As Integer, ByVal Visible As Boolean, ByVal Message As String, ByVal IsError As Boolean, ByVal IconType As Provider.FeedbackIconType)
        MyBase.New()
        m_Visible = Visible
        m_Message = Message
        m_CLCode = CLCode
        m_IsError = IsError
        m_IconType = IconType
    End Sub

    Public ReadOnly Property IconType() As Provider.FeedbackIconType
        Get
            Return m_IconType
        End Get
    End Property
    Public ReadOnly Property IsError() As Boolean
        Get
            Return m_IsError
        End Get
    End Property
    Public ReadOnly Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
    End Property
    Public ReadOnly Property Message() As String
        Get
            Return m_Message
        End Get
    End Property
    Public ReadOnly Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
    End Property

    Private m_IconType As Provider.FeedbackIconType
    Private m_IsError As Boolean
    Private m_CLCode As Integer
    Private m_Message As String
    Private m_Visible As Boolean
End Class
