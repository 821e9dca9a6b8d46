Imports System.ComponentModel

''' <summary>
''' The text box of one technology parameter, named by its CL code: 005's ValidatedTextBox (in the
''' Numeric style a number shown with TrailingDigits decimals, "," or "." as the point; the Text
''' style as typed; OnValidateValue when a value is set or committed) with the parameter's code.
''' </summary>
Public Class CustomTextBox
    Inherits BRIVORIO.Controls.ValidatedTextBox

    Private m_CLCode As Integer

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    <Category("ParameterData")> Public Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
        Set(ByVal Value As Integer)
            m_CLCode = Value
        End Set
    End Property

End Class
