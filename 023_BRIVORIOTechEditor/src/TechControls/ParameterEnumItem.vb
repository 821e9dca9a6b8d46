' Holds one selectable value, made of its caption, integer value and optional picture, and also
' the event data that carries such an item from the popup to the combo box. The tooltip is set to
' the caption, and ToString returns the caption, so list controls that show an object's text
' display it.
Imports ValvaFen
Namespace TechControls
    Friend Class ParameterEnumItem

        Private m_ToolTip As String
        Private m_Caption As String
        Private m_Value As Integer
        Private m_Image As Image
        Friend Sub New(ByVal Caption As String, ByVal Value As Integer, ByVal img As Image)
            m_Value = Value
            m_Caption = Caption
            m_Image = img
            m_ToolTip = Caption
        End Sub

        Public ReadOnly Property ToolTip() As String
            Get
                Return m_ToolTip
            End Get
        End Property
        Public ReadOnly Property Caption() As String
            Get
                Return m_Caption
            End Get
        End Property
        Friend ReadOnly Property Value() As Integer
            Get
                Return m_Value
            End Get
        End Property
        Friend ReadOnly Property Image() As System.Drawing.Image
            Get
                Return m_Image
            End Get
        End Property

        ''' <summary>
        ''' The combo box draws Caption itself, but any default text rendering of the item shows the
        ''' same caption.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class
    ''' <summary>
    ''' Event data for a tile click, carrying the item that was clicked.
    ''' </summary>
    Friend Class ParameterEnumItemEventArgs
        Inherits EventArgs

        Private m_ParameterEnumItem As ParameterEnumItem

        Public Sub New(ByVal PMI As ParameterEnumItem)
            m_ParameterEnumItem = PMI
        End Sub

        Public ReadOnly Property ParameterEnumItem() As ParameterEnumItem
            Get
                Return m_ParameterEnumItem
            End Get
        End Property

    End Class
End Namespace
