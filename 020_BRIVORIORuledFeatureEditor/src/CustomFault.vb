Imports EspritComBase

''' <summary>
''' A fault of the editor's own checks, or one the host's feature recognition reported, as the
''' faults dialog lists it.
''' </summary>
Public Class CustomFault
    Private ReadOnly m_Description As String
    Private ReadOnly m_Severity As espFaultSeverity

    Public Sub New(ByVal Description As String, ByVal Severity As espFaultSeverity)
        m_Description = Description
        m_Severity = Severity
    End Sub

    Public Sub New(ByVal Fault As ComFault)
        MyClass.New(Fault.Description, Fault.Severity)
    End Sub

    Public ReadOnly Property Description() As String
        Get
            Return m_Description
        End Get
    End Property

    Public ReadOnly Property Severity() As espFaultSeverity
        Get
            Return m_Severity
        End Get
    End Property
End Class
