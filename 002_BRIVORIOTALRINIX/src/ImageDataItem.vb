''' <summary>
''' A list item shown with a picture, such as a variocut or offset corner blend choice. The image
''' combo box (ImageComboBox) shows the pictures as tiles, with the description as tool tip, and
''' finds the clicked item by its value.
''' </summary>
Public Class ImageDataItem
    Inherits DataItem

    Private _itemValue As Integer
    Private _image As Image

    Public Sub New(ByVal description As String, ByVal itemValue As Integer, ByVal image As Image)
        Me.Description = description
        _itemValue = itemValue
        _image = image
    End Sub

    Public Property ItemValue() As Integer
        Get
            Return _itemValue
        End Get
        Set(value As Integer)
            _itemValue = value
        End Set
    End Property

    Public ReadOnly Property Image() As Image
        Get
            Return _image
        End Get
    End Property

    Public ReadOnly Property ToolTip() As String
        Get
            Return Description
        End Get
    End Property

    ''' <summary>The key the image combo box matches a clicked tile by.</summary>
    Friend ReadOnly Property Value() As Integer
        Get
            Return _itemValue
        End Get
    End Property
End Class
