' Holds one key as an editable object with a name, caption, description, priority and Guid
' identity. Each setter that changes a value calls SetModifiedState, so DataObjectBase can track
' the key's state. KeyPropertySorter and KeyTypeDescriptionProvider, attached as attributes,
' control the order and the localized text of the properties in a property grid. IsShared asks the
' database how many feature types use the key.
Imports BRIVORIO.KBMDAL.DataSets.PartsFeaturesProcesses
Imports BRIVORIO.KBMDAL.DataSets.StatusTypes
Imports BRIVORIO.KBMDAL.Database.DataBaseConstants
Imports System.ComponentModel


Namespace Collections.PartsFeaturesProcesses

    <TypeDescriptionProvider(GetType(KeyTypeDescriptionProvider))> _
    <TypeConverter(GetType(KeyPropertySorter))> _
    Public Class Key

        Inherits DataObjectBase

#Region "Private Member"

        Private m_Name As String
        Private m_Description As String
        Private m_Caption As String
        Private m_Id As Guid

#End Region

#Region "Public Events"

#End Region

#Region "Construktor"

        ''' <summary>
        ''' This constructor always throws with resource String3, so a key can never be created
        ''' through this path; the Id constructors must be used.
        ''' </summary>
        Friend Sub New(ByVal BindingListAddNew As Boolean)
            Throw New Exception(Globals.Strings("String3"))
        End Sub

        Public Sub New(ByVal Id As Guid, ByVal Name As String)
            ' With only a name given, the caption repeats the name and the description is empty.
            Me.New(Id, Name, Name, "")
        End Sub

        Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal Caption As String, ByVal Description As String)
            With Me
                .m_Name = Name
                .m_Id = Id
                .m_Description = Description
                .m_Caption = Caption
            End With
            ' A key built from values starts as Added, whether or not the Id already exists in the
            ' database.
            State = ObjectState.Added
        End Sub

#End Region

#Region "Funktionen"

        ''' <summary>
        ''' The CType fails if the key sits in a parent that is not a Keys collection. The method
        ''' returns Nothing for a key with no parent.
        ''' </summary>
        Public Function GetParentKeys() As Keys
            If Not Me.Parent Is Nothing Then
                Return CType(Me.Parent, Keys)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Loads all feature types linked to this key's Id. Two or more count as shared, so a key
        ''' used by exactly one feature type, or by none, returns False.
        ''' </summary>
        Public Function IsShared() As Boolean
            Using oFeatureTypes As New FeatureTypes
                oFeatureTypes.FillByKey(Id)
                Return oFeatureTypes.Count > 1
            End Using
        End Function

#End Region

#Region "Public Properties"

        <Browsable(False)> _
        Public Property Priority() As Integer
            Get
                ' Unlike the other setters, this one marks the key modified even when the same
                ' value is assigned again.
                Return m_Priority
            End Get
            Set(ByVal value As Integer)
                m_Priority = value
                SetModifiedState()
            End Set
        End Property
        Private m_Priority As Integer

        <Browsable(True)> _
        <Category("General")> _
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                ' The limit is checked before the comparison, so an overlong value throws even if
                ' it equals the stored name.
                If value.Length > 500 Then ThrowInvalidStringLengthError(Globals.Strings("String10"), 500)
                If Not m_Name = value Then
                    m_Name = value
                    SetModifiedState()
                End If
            End Set
        End Property

        ''' <summary>
        ''' The editor limit of 1000 characters matches the setter check below.
        ''' </summary>
        <Browsable(True)> _
        <Category("General")> _
        <PropertyGridSupport.MultiLineMaxCharacters(1000)> _
        <Editor(GetType(PropertyGridSupport.MultiLineStringEditor), GetType(Drawing.Design.UITypeEditor))> _
        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal value As String)
                If value.Length > 1000 Then ThrowInvalidStringLengthError(Globals.Strings("String11"), 1000)
                If Not m_Description = value Then
                    m_Description = value
                    SetModifiedState()
                End If
            End Set
        End Property

        <Browsable(True)> _
        <Category("General")> _
        Public Property Caption() As String
            Get
                Return m_Caption
            End Get
            Set(ByVal value As String)
                If value.Length > 500 Then ThrowInvalidStringLengthError(Globals.Strings("String12"), 500)
                If Not m_Caption = value Then
                    m_Caption = value
                    SetModifiedState()
                End If
            End Set
        End Property

        <Browsable(False)> _
        Public Property Id() As Guid
            Get
                Return m_Id
            End Get
            Set(ByVal value As Guid)
                ' Changing the Id marks the key modified; assigning the same Id leaves the state
                ' untouched.
                If m_Id <> value Then
                    m_Id = value
                    SetModifiedState()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Property grids and list controls show the key by its Name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

#End Region

    End Class

    Public Class KeyPropertySorter
        Inherits PropertyGridSupport.PropertySorter

        Public Sub New()
            MyBase.New()
            ' Names the properties in the order the property grid lists them.
            SortOrder = New String() {"Name", "Caption", "Description"}
        End Sub
    End Class

    Public NotInheritable Class KeyTypeDescriptionProvider
        Inherits TypeDescriptionProvider

        Private _baseProvider As TypeDescriptionProvider

        Public Sub New()
            Me._baseProvider = TypeDescriptor.GetProvider(GetType(Key))
        End Sub

        Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As ICustomTypeDescriptor
            ' Wraps the descriptor of the default provider, captured in the constructor, in a
            ' LocalizedCustomTypeDescriptor that takes its text from the assembly's resources.
            Return New PropertyGridSupport.LocalizedCustomTypeDescriptor(Me._baseProvider.GetTypeDescriptor(objectType), My.Resources.Resources.ResourceManager)
        End Function
    End Class

End Namespace
