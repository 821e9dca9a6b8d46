' Holds a caption, an optional tooltip, an integer Value and an image, with Tag as the only member
' that can be changed after construction. ImageComboBox matches popup clicks to its Items by
' Value, and ImageComboViewer shows Image and ToolTip on each panel. ToString returns Caption, so
' the combo box displays the caption text.
Imports System.Drawing

Public Class ImageComboItem
    Private m_ToolTip As String = ""
    ''' <summary>
    ''' An empty tooltip falls back to the caption. Because VB compares Nothing equal to "", a
    ''' Nothing tooltip falls back too, as does any item built with the three-argument constructor.
    ''' </summary>
    Public ReadOnly Property ToolTip() As String
        Get
            If m_ToolTip = "" Then
                Return m_Caption
            Else
                Return m_ToolTip
            End If

        End Get

    End Property
    Private m_Caption As String
    Public ReadOnly Property Caption() As String
        Get
            Return m_Caption
        End Get
    End Property
    Private m_Value As Integer
    Friend ReadOnly Property Value() As Integer
        Get
            Return m_Value
        End Get
    End Property
    Private m_Tag As Object
    Public Property Tag() As Object
        Get
            Return m_Tag
        End Get
        Set(ByVal value As Object)
            m_Tag = value
        End Set
    End Property

    Private m_Image As Image
    Friend ReadOnly Property Image() As Image
        Get
            Return m_Image
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Caption
    End Function

    ''' <summary>
    ''' Chains to the three-argument constructor and then replaces the default empty tooltip.
    ''' </summary>
    Friend Sub New(ByVal Caption As String, ByVal ToolTip As String, ByVal Value As Integer, ByVal img As Image)
        MyClass.New(Caption, Value, img)
        m_ToolTip = ToolTip
    End Sub
    Friend Sub New(ByVal Caption As String, ByVal Value As Integer, ByVal img As Image)
        MyBase.New()
        m_Value = Value
        m_Caption = Caption
        m_Image = img
    End Sub
End Class
