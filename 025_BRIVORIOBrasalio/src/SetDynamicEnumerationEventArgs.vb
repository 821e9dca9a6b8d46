' Event data that couples a CLCode with an array of NameValuePair entries and an optional root
' Type. The CLCode-and-values constructor forwards to the full one, so all three fields are
' assigned in one place.
Imports ValvaFen

Public Class SetDynamicEnumerationEventArgs
    Inherits EventArgs

    Public Sub New(ByVal RootEnumType As Type, ByVal CLCode As Integer, ByVal Values As NameValuePair())
        MyBase.New()
        m_CLCode = CLCode
        m_values = Values
        m_RootEnumType = RootEnumType
    End Sub
    ''' <summary>
    ''' RootEnumType is Nothing whenever this overload is used, so readers of RootEnumType must
    ''' allow for Nothing.
    ''' </summary>
    Public Sub New(ByVal CLCode As Integer, ByVal Values As NameValuePair())
        Me.New(Nothing, CLCode, Values)
    End Sub

    Public ReadOnly Property RootEnumType() As Type
        Get
            Return m_RootEnumType
        End Get
    End Property
    Public ReadOnly Property Values() As NameValuePair()
        Get
            Return m_Values
        End Get
    End Property
    Public ReadOnly Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
    End Property


    Private m_RootEnumType As Type
    Private m_Values As NameValuePair()
    Private m_CLCode As Integer
End Class
