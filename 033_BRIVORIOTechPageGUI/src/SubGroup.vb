''' <summary>
''' One named section of a technology page that holds its GuiItems, an ID and an expanded flag. The
''' ID, the resource ID and the item list are each filled in on first read rather than at
''' construction.
''' </summary>
<Serializable()> _
Public Class SubGroup
    Private m_GuiItems As GuiItems
    Private m_ID As Guid = Guid.Empty
    Private m_ResourceId As String = ""
    Private m_Name As String
    Private m_Expanded As Boolean = True

    ''' <summary>
    ''' The first read of an unset ID creates a new Guid and keeps it, so ID never returns
    ''' Guid.Empty. PageStateInfo stores this value's string form to remember collapsed subgroups.
    ''' </summary>
    <System.ComponentModel.ReadOnly(True)> _
    Public Property ID() As Guid
        Get
            If m_ID.Equals(Guid.Empty) Then
                m_ID = Guid.NewGuid
            End If
            Return m_ID
        End Get
        Set(ByVal value As Guid)
            m_ID = value
        End Set
    End Property

    Public Property ResourceId() As String
        Get
            ' Derived from m_Name once and then cached, so a later Name change does not update it
            ' unless ResourceId is cleared.
            If m_ResourceId = "" Then
                m_ResourceId = Utilities.GetResourceIdFromName(m_Name)
            End If
            Return m_ResourceId
        End Get
        Set(ByVal value As String)
            m_ResourceId = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property GuiItems() As GuiItems
        Get
            If m_GuiItems Is Nothing Then m_GuiItems = New GuiItems
            Return m_GuiItems
        End Get
        Set(ByVal value As GuiItems)
            m_GuiItems = value
        End Set
    End Property

    Public Property Expanded() As Boolean
        Get
            Return m_Expanded
        End Get
        Set(ByVal value As Boolean)
            m_Expanded = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
