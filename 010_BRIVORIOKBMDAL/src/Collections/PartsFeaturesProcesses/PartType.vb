' Holds one part type, the root of the parts, features and processes data, as an editable object
' with a name, description and Guid identity. Setters enforce length limits and mark the object
' modified through DataObjectBase only when the value changes. Unlike Key and Process, a part type
' can be created blank through the BindingListAddNew constructor. The sorter and description
' provider classes set the property grid order and load localized text.
Imports System.ComponentModel


Namespace Collections.PartsFeaturesProcesses

    <TypeDescriptionProvider(GetType(PartTypeTypeDescriptionProvider))> _
    <TypeConverter(GetType(PartTypePropertySorter))> _
    Public Class PartType


        Inherits DataObjectBase

#Region "Private Member"

        Private m_Name As String
        Private m_Description As String
        Private m_Id As Guid

#End Region

#Region "Public Events"


#End Region

#Region "Construktor"

        ''' <summary>
        ''' Creates a blank part type with a fresh Guid and the default name from resource String19.
        ''' It records in m_BindingListAddNew whether the object came from a binding list's AddNew.
        ''' </summary>
        Friend Sub New(ByVal BindingListAddNew As Boolean)
            Me.New(Guid.NewGuid, Globals.Strings("String19"))
            State = ObjectState.Added

            m_BindingListAddNew = BindingListAddNew
        End Sub

        Public Sub New(ByVal Id As Guid, ByVal Name As String)
            ' With only an Id and a name, the description starts empty.
            Me.New(Id, Name, "")
        End Sub

        Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal Description As String)
            With Me
                .m_Name = Name
                .m_Id = Id
                .m_Description = Description
            End With
            State = ObjectState.Added
        End Sub

#End Region

#Region "Funktionen"

        ''' <summary>
        ''' Returns Nothing when there is no parent; if the parent is not a PartTypes collection,
        ''' the CType throws.
        ''' </summary>
        Public Function GetParentPartTypes() As PartTypes
            If Not Me.Parent Is Nothing Then
                Return CType(Me.Parent, PartTypes)
            Else
                Return Nothing
            End If
        End Function

#End Region

#Region "Public Properties"

        <Browsable(True)> _
        <Category("General")> _
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                ' Names longer than 500 characters throw through ThrowInvalidStringLengthError
                ' before the value is compared with the stored name.
                If value.Length > 500 Then ThrowInvalidStringLengthError(Globals.Strings("String10"), 500)
                If Not m_Name = value Then
                    m_Name = value
                    SetModifiedState()
                End If
            End Set
        End Property

        <Browsable(True)> _
        <Category("General")> _
        <Editor(GetType(PropertyGridSupport.MultiLineStringEditor), GetType(Drawing.Design.UITypeEditor))> _
        <PropertyGridSupport.MultiLineMaxCharacters(500)> _
        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal value As String)
                ' The description is limited to 500 characters, the same limit the multi-line
                ' editor attribute above sets.
                If value.Length > 500 Then ThrowInvalidStringLengthError(Globals.Strings("String9"), 500)
                If Not m_Description = value Then
                    m_Description = value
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
                ' Assigning the current Id again does not mark the part type modified.
                If m_Id <> value Then
                    m_Id = value
                    SetModifiedState()
                End If
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function

#End Region


    End Class


    Public Class PartTypePropertySorter
        Inherits PropertyGridSupport.PropertySorter

        Public Sub New()
            MyBase.New()
            ' Makes the property grid list Name first and Description second.
            SortOrder = New String() {"Name", "Description"}
        End Sub
    End Class

    Public NotInheritable Class PartTypeTypeDescriptionProvider
        Inherits TypeDescriptionProvider


        Private _baseProvider As TypeDescriptionProvider

        Public Sub New()
            Me._baseProvider = TypeDescriptor.GetProvider(GetType(PartType))
        End Sub

        Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As ICustomTypeDescriptor
            ' Passes the base descriptor through LocalizedCustomTypeDescriptor so the grid's
            ' captions come from the assembly resources.
            Return New PropertyGridSupport.LocalizedCustomTypeDescriptor(Me._baseProvider.GetTypeDescriptor(objectType), My.Resources.Resources.ResourceManager)

        End Function
    End Class

End Namespace
