' Holds a named variable with a text value under a key and a value id, change-tracked through
' DataObjectBase. The setters check lengths and call SetModifiedState, and a new object starts as
' Added. OriginalName keeps the name given at construction, so it is still available after Name
' changes, and changing it is never counted as a modification. The classes at the end sort and
' localize its properties in a property grid.
Imports BRIVORIO.KBMDAL.IxriRia
Imports System.Data.SqlClient

Namespace Collections.PartsFeaturesProcesses

<System.ComponentModel.TypeDescriptionProvider(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.VariableTypeDescriptionProvider)), _
    System.ComponentModel.TypeConverter(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.VariablePropertySorter))> _
Public Class Variable
    Inherits Collections.DataObjectBase

    ''' <summary>
    ''' Always throws the localized String3 text, so variables come only from the public
    ''' constructor.
    ''' </summary>
    Friend Sub New(ByVal BindingListAddNew As Boolean)

        'prevent normal Sub New instanciation
        Throw New Exception(Globals.Strings("String3"))

    End Sub

    ''' <summary>
    ''' OriginalName and Name both start from the same argument. Fields are set directly, so no
    ''' length check applies here.
    ''' </summary>
    Public Sub New(ByVal KeyId As Guid, ByVal ValueId As Guid, ByVal Name As String, ByVal Value As String)

        Me.m_OriginalName = Name
        Me.m_Name = Name
        Me.m_KeyId = KeyId
        Me.m_ValueId = ValueId
        Me.m_Value = Value

        Me.State = ObjectState.Added

    End Sub

    ''' <summary>
    ''' Returns the owning Variables list, or Nothing while the variable has no parent.
    ''' </summary>
    Function GetParentVariables() As Variables
        If Me.Parent IsNot Nothing Then
            Return CType(Me.Parent, Variables)
        Else
            Return Nothing
        End If
    End Function

    Private m_OriginalName As String
    <System.ComponentModel.Browsable(False)> _
    Friend Property OriginalName() As String
        Get
            Return m_OriginalName
        End Get
        Set(ByVal value As String)
            ' Only the field changes here, so editing OriginalName leaves the object's state as it
            ' was.
            If m_OriginalName = value Then Exit Property
            m_OriginalName = value
            'no need for SetModifiedState
        End Set
    End Property

    Private m_Name As String
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("General")> _
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)

            ' Checked before the equality test, so Nothing fails here, and a name over 50
            ' characters is refused even when it equals the current one.
            If value.Length > 50 Then ThrowInvalidStringLengthError(Globals.Strings("String10"), 50)

            If m_Name = value Then Exit Property
            m_Name = value
            Me.SetModifiedState()
        End Set
    End Property

    Private m_Value As String
    <System.ComponentModel.Category("General")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property Value() As String
        Get
            Return m_Value
        End Get
        Set(ByVal value As String)

            ' Same rule for the value text, with a limit of 250 characters.
            If value.Length > 250 Then ThrowInvalidStringLengthError(Globals.Strings("String13"), 250)

            If m_Value = value Then Exit Property
            m_Value = value
            Me.SetModifiedState()
        End Set
    End Property

    Private m_ValueId As Guid
    <System.ComponentModel.Browsable(False)> _
    Public Property ValueId() As Guid
        Get
            Return m_ValueId
        End Get
        Set(ByVal value As Guid)
            ' An equal id is ignored; a different one marks the variable modified.
            If m_ValueId = value Then Exit Property
            m_ValueId = value
            Me.SetModifiedState()
        End Set
    End Property

    Private m_KeyId As Guid
    <System.ComponentModel.Browsable(False)> _
    Public Property KeyId() As Guid
        Get
            Return m_KeyId
        End Get
        Set(ByVal value As Guid)
            If m_KeyId = value Then Exit Property
            m_KeyId = value
            Me.SetModifiedState()
        End Set
    End Property

    ''' <summary>
    ''' Lists show the Name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Name
    End Function

End Class

''' <summary>
''' Grid order is Name, then Value.
''' </summary>
Public Class VariablePropertySorter
    Inherits PropertyGridSupport.PropertySorter

    Public Sub New()
        SortOrder = New String() {"Name", "Value"}
    End Sub

End Class

''' <summary>
''' Same localizing wrapper as for Value, built on Variable's default provider, which is taken when
''' the provider is constructed.
''' </summary>
Public NotInheritable Class VariableTypeDescriptionProvider
    Inherits System.ComponentModel.TypeDescriptionProvider

    Private _baseProvider As System.ComponentModel.TypeDescriptionProvider

    Public Sub New()
        _baseProvider = System.ComponentModel.TypeDescriptor.GetProvider(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Variable))
    End Sub

    Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As System.ComponentModel.ICustomTypeDescriptor
        Return New PropertyGridSupport.LocalizedCustomTypeDescriptor(_baseProvider.GetTypeDescriptor(objectType), My.Resources.Resources.ResourceManager)
    End Function
End Class
End Namespace
