Imports System.Drawing

#Region "Class: OwnerDrawComboItem"

''' <summary>
''' One entry of OwnerDrawCombo: display name, optional picture, numeric Id and a free Tag.
''' </summary>
Public Class OwnerDrawComboItem

#Region " Members "

    Private m_Image As Image
    Private m_Name As String
    Private m_Id As Integer
    Private m_Tag As Object

#End Region


#Region " Constructor(s) "

    ''' <summary>
    ''' Creates a new OwnerDrawComboItem with a generic tag
    ''' </summary>
    ''' <param name="Name">The text associated with the item</param>
    ''' <param name="Img">The image associated with the item</param>
    ''' <param name="Id">The Id associated with the tag (generally database Id)</param>
    ''' <param name="Tag">A generic tag associated with this item</param>
    Public Sub New(ByVal Name As String, ByVal Img As Image, ByVal Id As Integer, ByVal Tag As Object)
        m_Name = Name
        m_Image = Img
        m_Tag = Tag
        m_Id = Id
    End Sub


    ''' <summary>
    ''' Entries from this overload have no image and Id -1.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Tag As Object)
        Me.New(Name, Nothing, -1, Tag)
    End Sub


    ''' <summary>
    ''' Entries from this overload have Id -1 and no Tag.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Img As Image)
        Me.New(Name, Img, -1, Nothing)
    End Sub

#End Region


#Region " Properties "

    ''' <summary>
    ''' Read-only, so the image can only be set through a constructor.
    ''' </summary>
    Public ReadOnly Property Image() As Image
        Get
            Return Me.m_Image
        End Get
    End Property


    Public Property Name() As String
        Get
            Return Me.m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property


    Public Property Id() As Integer
        Get
            Return Me.m_Id
        End Get
        Set(ByVal Value As Integer)
            m_Id = Value
        End Set
    End Property


    Public Property Tag() As Object
        Get
            Return Me.m_Tag
        End Get
        Set(ByVal Value As Object)
            m_Tag = Value
        End Set
    End Property

#End Region


#Region " Methods "

    ''' <summary>
    ''' Wherever the combo box shows an entry as text rather than drawing it, it uses this, so that
    ''' text always matches Name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Name
    End Function

#End Region

End Class

#End Region
