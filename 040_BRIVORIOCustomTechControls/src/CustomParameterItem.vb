' Represents one combo entry built from a flyout item. The flyout caption becomes the name, the
' flyout value becomes an integer, and the flyout bitmap becomes a System.Drawing.Image for the
' icon grid. Setting BaseValue to False marks the entry with a red fore colour.
Option Strict On
Option Explicit On

Friend Class CustomParameterItem
    Inherits CustomComboItemBase

#Region " Private Variables "

    Private m_CLCode As Integer
    Private m_Value As Integer
    Private m_FlyoutImage As System.Drawing.Image
    Private m_BaseValue As Boolean

#End Region

#Region " Constructors "

    Friend Sub New(ByVal CLCode As Integer, ByRef Flyout As ValvaFen.FLYOUTITEM)
        MyBase.New(Flyout.Caption)
        ' CInt rounds fractional values to the nearest integer, ties to even, and throws if the
        ' value cannot be converted.
        m_Value = CInt(Flyout.Value)
        m_CLCode = CLCode
        If Not Flyout.Bitmap Is Nothing Then
            ' When there is no bitmap, FlyoutImage is Nothing, and the matching grid button shows
            ' no picture.
            m_FlyoutImage = BRIVORIO.CustomTechControls.Utilities.IpictureBMPtoImage(CType(Flyout.Bitmap, stdole.IPictureDisp))
        Else
            m_FlyoutImage = Nothing
        End If
    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
    End Property

    Friend ReadOnly Property Value() As Integer
        Get
            Return m_Value
        End Get
    End Property

    Friend ReadOnly Property FlyoutImage() As System.Drawing.Image
        Get
            Return m_FlyoutImage
        End Get
    End Property

    Public Property BaseValue() As Boolean
        Get
            Return m_BaseValue
        End Get
        Set(ByVal value As Boolean)
            m_BaseValue = value

            ' Setting True afterwards does not restore the earlier fore colour.
            If Not value = True Then
                Me.ForeColor = Drawing.Color.Red
            End If

        End Set
    End Property

#End Region

End Class
