''' <summary>
''' Event data recording how a dialog closed, OK as 1 or Cancel as 0, fixed at construction. It also
''' carries a Cancel flag that starts False and that handlers may set.
''' </summary>
Public Class NcOutputEventArgs
    Inherits EventArgs

    Public Enum DlgExitCode
        OK = 1
        Cancel = 0
    End Enum
    Private m_ExitCode As DlgExitCode
    Private m_Cancel As Boolean = False

    Public Sub New(ByVal ExitCode As DlgExitCode)
        m_ExitCode = ExitCode
    End Sub

    Public ReadOnly Property ExitCode() As DlgExitCode
        Get
            Return m_ExitCode
        End Get
    End Property
    Public Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
        Set(ByVal value As Boolean)
            m_Cancel = value
        End Set
    End Property

End Class
