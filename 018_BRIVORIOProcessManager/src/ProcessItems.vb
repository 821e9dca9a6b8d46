''' <summary>
''' The processes suggested for one feature item (its Parent), and the one chosen to be applied
''' to it (SelectedProcessItem).
''' </summary>
Public Class ProcessItems
    Inherits DataObjectCollectionBase

    Private m_Parent As FeatureItem
    Private m_SelectedProcessItem As ProcessItem

    ''' <summary>
    ''' Raised when another process is chosen, so the tree and the grid follow.
    ''' </summary>
    Public Event SelectedProcessItemChanged(ByVal Sender As Object, ByVal e As EventArgs)

    Public Sub New()
        MyBase.New(GetType(ProcessItem))
    End Sub

    Public Property Parent() As FeatureItem
        Get
            Return m_Parent
        End Get
        Set(ByVal value As FeatureItem)
            m_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' The chosen process; the feature item's Process column shows its name.
    ''' </summary>
    Public Property SelectedProcessItem() As ProcessItem
        Get
            Return m_SelectedProcessItem
        End Get
        Set(ByVal value As ProcessItem)
            If value Is m_SelectedProcessItem Then Exit Property
            m_SelectedProcessItem = value
            If m_Parent IsNot Nothing Then
                m_Parent.Process = If(value Is Nothing, String.Empty, value.Name)
            End If
            RaiseEvent SelectedProcessItemChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Function Add(ByVal PI As ProcessItem) As Integer
        PI.Parent = Me
        Return List.Add(PI)
    End Function

    Public Sub Remove(ByVal PI As ProcessItem)
        If PI Is m_SelectedProcessItem Then SelectedProcessItem = Nothing
        List.Remove(PI)
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As ProcessItem
        Get
            Return CType(List(index), ProcessItem)
        End Get
    End Property

    Protected Overrides Sub OnClear()
        SelectedProcessItem = Nothing
        MyBase.OnClear()
    End Sub

    Protected Overrides Function BindingListAddNew() As Object
        ' Processes come from the knowledge base or the process tree, never from a bound grid.
        Return Nothing
    End Function

    Public Overrides Sub Refresh()
    End Sub

End Class
