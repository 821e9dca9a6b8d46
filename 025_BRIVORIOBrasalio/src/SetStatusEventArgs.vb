''' <summary>
''' Event data holding a Hidden flag and a string Key. It identifies its target by Key, unlike the
''' other arguments in these files, which use an integer CLCode.
''' </summary>
Public Class SetStatusEventArgs
    Inherits EventArgs
    Public Sub New(ByVal Hidden As Boolean, ByVal Key As String)
        MyBase.New()
        m_Hidden = Hidden
        m_Key = Key
    End Sub
    Public ReadOnly Property Key() As String
        Get
            Return m_Key
        End Get
    End Property
    Public ReadOnly Property Hidden() As Boolean
        Get
            Return m_Hidden
        End Get
    End Property


    Private m_Key As String
    Private m_Hidden As Boolean
End Class
