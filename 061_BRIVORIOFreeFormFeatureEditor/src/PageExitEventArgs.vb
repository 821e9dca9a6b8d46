''' <summary>
''' Carries the outcome of an edit tab to OnPageExit handlers: the feature, whether it was newly
''' created, and whether the dialog ended with OK or Cancel. The only constructor overwrites every
''' field initializer. All three properties are read-only, so handlers see exactly what the raiser
''' passed in.
''' </summary>
Public Class PageExitEventArgs
    Inherits EventArgs
    Enum DlgExitCode
        OK = &H1
        Cancel = &H0
    End Enum

    Private m_Feature As Esprit.FreeFormFeature = Nothing
    Private m_ExitCode As DlgExitCode = DlgExitCode.Cancel
    Private m_IsNewObject As Boolean = False
    Public Sub New(ByVal fea As Esprit.FreeFormFeature, ByVal bNew As Boolean, ByVal ExitCode As DlgExitCode)
        MyBase.New()
        m_Feature = fea
        m_ExitCode = ExitCode
        m_IsNewObject = bNew
    End Sub

    ReadOnly Property CurrentObject() As Esprit.FreeFormFeature
        Get
            Return m_Feature
        End Get
    End Property

    ReadOnly Property ExitCode() As DlgExitCode
        Get
            Return m_ExitCode
        End Get
    End Property

    ReadOnly Property IsNewObject() As Boolean
        Get
            Return m_IsNewObject
        End Get
    End Property
End Class
