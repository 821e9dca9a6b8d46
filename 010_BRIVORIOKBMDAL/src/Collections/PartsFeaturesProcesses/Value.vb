' Holds one named value under a key, with an optional recognition rule, as a change-tracked data
' object. The setters enforce length limits and mark the object modified through SetModifiedState,
' and a new object starts in the Added state. GetParentValues returns the owning Values list. The
' sorter and description provider at the end order and localize its properties in a property grid.
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.IxriRia

Namespace Collections.PartsFeaturesProcesses

<System.ComponentModel.TypeConverter(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ValuePropertySorter)), _
    System.ComponentModel.TypeDescriptionProvider(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ValueTypeDescriptionProvider))> _
Public Class Value
    Inherits DataObjectBase

    ''' <summary>
    ''' Always throws the localized String3 text, so objects must come from the public constructors.
    ''' </summary>
    Friend Sub New(ByVal BindingListAddNew As Boolean)

        'prevent normal Sub New instanciation
        Throw New Exception(Globals.Strings("String3"))

    End Sub

    ''' <summary>
    ''' Passes an empty recognition rule to the full constructor.
    ''' </summary>
    Public Sub New(ByVal Id As Guid, ByVal KeyId As Guid, ByVal Priority As Integer, ByVal Name As String)
        Me.New(Id, KeyId, Priority, Name, "")
    End Sub

    ''' <summary>
    ''' Fields are assigned directly, so the setters' length checks and modified marking do not
    ''' apply; the state is then set to Added.
    ''' </summary>
    Public Sub New(ByVal Id As Guid, ByVal KeyId As Guid, ByVal Priority As Integer, ByVal Name As String, ByVal RecognitionRule As String)

        Me.m_Name = Name
        Me.m_Id = Id
        Me.m_KeyId = KeyId
        Me.m_Priority = Priority
        Me.m_RecognitionRule = RecognitionRule

        Me.State = ObjectState.Added

    End Sub

    ''' <summary>
    ''' Returns the owning Values list, or Nothing while the value has no parent.
    ''' </summary>
    Public Function GetParentValues() As Values
        If Me.Parent IsNot Nothing Then
            Return CType(Me.Parent, Values)
        Else
            Return Nothing
        End If
    End Function

    Private m_Name As String
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("General")> _
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)

            ' The length check runs before the equality test. The value must therefore not be
            ' Nothing, and text over 500 characters is refused even when it equals the current
            ' name.
            If value.Length > 500 Then ThrowInvalidStringLengthError(Globals.Strings("String10"), 500)

            If m_Name = value Then Exit Property
            m_Name = value
            Me.SetModifiedState()
        End Set
    End Property

    Private m_Priority As Integer
    <System.ComponentModel.Browsable(False)> _
    Public Property Priority() As Integer
        Get
            Return m_Priority
        End Get
        Set(ByVal value As Integer)
            ' Every assignment marks the object modified, even with an equal value.
            m_Priority = value
            Me.SetModifiedState()
        End Set
    End Property

    Private m_RecognitionRule As String
    <System.ComponentModel.Editor(GetType(BRIVORIO.KBMDAL.PropertyGridSupport.RecognitionRuleEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("Advanced")> _
    Public Property RecognitionRule() As String
        Get
            Return m_RecognitionRule
        End Get
        Set(ByVal value As String)

            ' Follows the same order as Name, with a 250 character limit.
            If value.Length > 250 Then ThrowInvalidStringLengthError(Globals.Strings("String11"), 250)

            If m_RecognitionRule = value Then Exit Property
            m_RecognitionRule = value
            Me.SetModifiedState()
        End Set
    End Property

    ''' <summary>
    ''' Key this value belongs to; it is hidden from the grid.
    ''' </summary>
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

    Private m_Id As Guid
    <System.ComponentModel.Browsable(False)> _
    Public Property Id() As Guid
        Get
            Return m_Id
        End Get
        Set(ByVal value As Guid)
            If m_Id = value Then Exit Property
            m_Id = value
            Me.SetModifiedState()
        End Set
    End Property


    ''' <summary>
    ''' Lists and combo boxes show the Name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Name
    End Function

End Class

''' <summary>
''' Grid order is Name, then RecognitionRule.
''' </summary>
Public Class ValuePropertySorter
    Inherits PropertyGridSupport.PropertySorter

    Public Sub New()
        SortOrder = New String() {"Name", "RecognitionRule"}
    End Sub

End Class

''' <summary>
''' Wraps Value's default type descriptor with the localizing descriptor and the resource manager,
''' ignoring the instance argument.
''' </summary>
Public NotInheritable Class ValueTypeDescriptionProvider
    Inherits System.ComponentModel.TypeDescriptionProvider

    Private _baseProvider As System.ComponentModel.TypeDescriptionProvider

    Public Sub New()
        _baseProvider = System.ComponentModel.TypeDescriptor.GetProvider(GetType(Value))
    End Sub

    Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As System.ComponentModel.ICustomTypeDescriptor
        Return New PropertyGridSupport.LocalizedCustomTypeDescriptor(_baseProvider.GetTypeDescriptor(objectType), My.Resources.Resources.ResourceManager)
    End Function
End Class

End Namespace
