' Holds the identity, name, description and unit of one default technology group. Every
' constructor chains into the four-argument one, which fills the fields and marks the object
' Added. Each property setter changes its field and calls SetModifiedState only when the new value
' differs from the old one.
Namespace Collections.DefaultTechnology

''' <summary>
'''     A default technology group consists of a collection of default technology techsteps
''' </summary>
Public Class DefaultTechGroup
    Inherits DataObjectBase

    ''' <summary>
    '''     Construtor called when creating a new technology from the binding list
    ''' </summary>
    Friend Sub New(ByVal BindingListAddNew As Boolean)
        ' Chains through the two-argument constructor, so a binding-list row gets a fresh Guid,
        ' the Neutral unit and an empty description before the flag is stored.
        Me.New(Guid.NewGuid(), "New Technology Group")
        State = ObjectState.Added
        m_BindingListAddNew = BindingListAddNew
    End Sub

    Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal Description As String, ByVal Unit As Database.DataBaseConstants.SysUnit)
        'Used to fill objects from unit.
        With Me
            m_Id = Id
            m_Name = Name
            m_Unit = Unit
            m_Description = Description
        End With
        ' Objects filled from stored data also start in the Added state, because every
        ' construction path ends here.
        State = ObjectState.Added
    End Sub

    Public Sub New(ByVal Id As Guid, ByVal Name As String)
        Me.New(Id, Name, "", Database.DataBaseConstants.SysUnit.Neutral)
    End Sub

    Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal Unit As Database.DataBaseConstants.SysUnit)
        Me.New(Id, Name, "", Unit)
    End Sub

    Public Sub New(ByVal Name As String, ByVal Unit As Database.DataBaseConstants.SysUnit)
        Me.New(Guid.NewGuid, Name, "", Unit)
    End Sub
    Public Sub New(ByVal Name As String)
        Me.New(Guid.NewGuid, Name, "", Database.DataBaseConstants.SysUnit.Neutral)
    End Sub

    <ComponentModel.Category("General")>
    <ComponentModel.Browsable(True)>
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            ' A 501-character name throws and keeps the old name. A Nothing value fails on Length
            ' before this check can run.
            If Value.Length > 500 Then
                Throw New Exception("Name exceeds character length of 500")
            Else
                ' Assigning the current name again leaves the state unchanged, so only a real edit
                ' marks the group modified.
                If m_Name <> Value Then
                    m_Name = Value
                    SetModifiedState()
                End If
            End If
        End Set
    End Property

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            ' Descriptions follow the same pattern as Name, with a limit of 1000 characters
            ' instead of 500.
            If Value.Length > 1000 Then
                Throw New Exception("Description exceeds character length of 1000")
            Else
                If m_Description <> Value Then
                    m_Description = Value
                    SetModifiedState()
                End If
            End If

        End Set
    End Property

    Public Property Id() As Guid
        Get
            Return m_Id
        End Get
        Set(ByVal Value As Guid)
            If m_Id <> Value Then
                m_Id = Value
                SetModifiedState()
            End If
        End Set
    End Property

    Public Property Unit() As Database.DataBaseConstants.SysUnit
        Get
            Try
                Return m_Unit
            Catch ex As Exception
                Return CType(Nothing, Database.DataBaseConstants.SysUnit)
            End Try
        End Get
        Set(ByVal Value As Database.DataBaseConstants.SysUnit)
            If m_Unit <> Value Then
                m_Unit = Value
                SetModifiedState()
            End If
        End Set
    End Property
    ''' <summary>
    ''' The group appears as its name wherever it is converted to text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function


#Region "Private Declarations"

    Private m_Name As String
    Private m_Description As String
    Private m_Id As Guid
    Private m_Unit As Database.DataBaseConstants.SysUnit

#End Region

End Class

End Namespace
