''' <summary>
''' Event data that pairs a CLCode with an integer array of allowed values.
''' </summary>
Public Class SetEnumerationEventArgs
    Inherits EventArgs
    Public Sub New(ByVal CLCode As Integer, ByVal AllowedValues As Integer())
        MyBase.New()
        m_CLCode = CLCode
        ' The array reference is stored as given with no null or empty check, so AllowedValues may
        ' return Nothing.
        m_allowedvalues = AllowedValues
    End Sub
    Public ReadOnly Property AllowedValues() As Integer()
        Get
            Return m_AllowedValues
        End Get
    End Property
    Public ReadOnly Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
    End Property


    Private m_AllowedValues As Integer()
    Private m_CLCode As Integer
End Class
