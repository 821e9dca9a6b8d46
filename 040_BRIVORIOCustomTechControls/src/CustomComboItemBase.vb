' Holds the shared data for an entry in a combo list: a display caption, an arbitrary tag, and a
' font style and colours for each item. Subclasses add the actual value. A ComboBox holding
' objects shows each object's ToString, which returns the caption. Nothing here draws the item;
' the style and colours are only stored for whatever renders it.
Option Strict On
Option Explicit On

Friend MustInherit Class CustomComboItemBase

    Private m_Tag As Object
    Private m_FontStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
    ''' <summary>
    ''' The defaults are the system window colours, so an item with no styling looks like a normal
    ''' list entry until a subclass or caller changes it.
    ''' </summary>
    Private m_BackGroundColor As System.Drawing.Color = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
    Private m_ForeColor As System.Drawing.Color = Drawing.Color.FromKnownColor(Drawing.KnownColor.WindowText)
    Private m_Name As String

#Region " Constructor "

    ''' <summary>
    ''' The caption is stored as given. A Nothing name makes ToString return Nothing, so the combo
    ''' shows an empty entry.
    ''' </summary>
    Friend Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub

#End Region

#Region " Properties "

    Friend Property Tag() As Object
        Get
            Return m_Tag
        End Get
        Set(ByVal value As Object)
            m_Tag = value
        End Set
    End Property

    Friend Property FontStyle() As System.Drawing.FontStyle
        Get
            Return m_FontStyle
        End Get
        Set(ByVal value As System.Drawing.FontStyle)
            m_FontStyle = value
        End Set
    End Property

    Friend Property BackColor() As System.Drawing.Color
        Get
            Return m_BackGroundColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            m_BackGroundColor = value
        End Set
    End Property

    Friend Property ForeColor() As System.Drawing.Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            m_ForeColor = value
        End Set
    End Property

    Friend Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

#End Region

#Region " Overrides "

    ''' <summary>
    ''' The combo's displayed text comes from here, so renaming an item changes what the list shows.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

#End Region

End Class
