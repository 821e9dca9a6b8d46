Namespace Collections.SpeedsFeeds
    ''' <summary>
    ''' Speed and feed standard record holding an Id and a Name; each setter marks the object
    ''' modified through SetModifiedState from DataObjectBase, and does so only when the value
    ''' actually changes.
    ''' </summary>
    Public Class Standard
        Inherits DataObjectBase

        ''' <summary>
        ''' Used for records created in the program: it chains to the public constructor with a new
        ''' Guid and a default name, so the state is Added, then keeps the add-new flag.
        ''' </summary>
        Friend Sub New(ByVal BindingListAddNew As Boolean)
            Me.New(Guid.NewGuid, "New Speed Feed Standard")
            Me.State = ObjectState.Added
            m_BindingListAddNew = BindingListAddNew
        End Sub

        Public Sub New(ByVal Id As Guid, ByVal Name As String)
            With Me
                .m_Name = Name
                .m_Id = Id
            End With
            Me.State = DataObjectBase.ObjectState.Added
        End Sub

        Private m_Name As String
        Public Property Name As String
            Get
                Return Me.m_Name
            End Get
            Set(ByVal value As String)
                ' Precondition: value must not be Nothing, since its Length is read first; a name
                ' over 500 characters goes to ThrowInvalidStringLengthError before any assignment.
                If value.Length > 500 Then
                    ThrowInvalidStringLengthError(Globals.Strings("String10"), 500)
                End If
                If Me.m_Name <> value Then
                    Me.m_Name = value
                    Me.SetModifiedState()
                End If
            End Set
        End Property

        Private m_Id As Guid
        Public Property Id As Guid
            Get
                Return Me.m_Id
            End Get
            Set(ByVal value As Guid)
                If Not (Me.m_Id = value) Then
                    Me.m_Id = value
                    Me.SetModifiedState()
                End If
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
    End Class
End Namespace
