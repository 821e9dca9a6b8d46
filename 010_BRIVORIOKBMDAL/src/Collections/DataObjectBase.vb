' Base class for editable data objects. It tracks each object's state, its parent collection and
' an edit snapshot. BeginEdit records every public property value in a hashtable. CancelEdit
' writes those values back, unless the object came from binding-list add-new, in which case it
' raises CancelAddNew with Remove True. EndEdit drops the snapshot and raises CancelAddNew with
' Remove False for such objects. Clone makes a shallow copy.
Imports System.ComponentModel
Namespace Collections
<Serializable()> _
Public MustInherit Class DataObjectBase
    Implements IEditableObject, ICloneable


#Region " Local variables "
    ''' <summary>
    ''' NonSerialized fields come back as defaults after deserialization. m_State returns as 0,
    ''' which is Modified.
    ''' </summary>
    <NonSerialized()> _
    Dim m_Modified As Boolean
    <NonSerialized()> _
    Dim m_State As ObjectState
    Protected Friend m_Editing As Boolean = False
    Protected Friend m_BindingListAddNew As Boolean = False
    <NonSerialized()> _
    Dim m_Tag As Object
    <NonSerialized()> _
    Dim m_OriginalData As Hashtable
    ''' <summary>
    ''' The parent link is serialized together with the object.
    ''' </summary>
    Protected m_Parent As DataObjectCollectionBase
#End Region

    <Serializable()> _
    Public Class DataObjectCancelEventArgs
        Inherits EventArgs

#Region " Local variables "
        <NonSerialized()> _
        Private m_Remove As Boolean
#End Region

#Region " Constructors "
        Public Sub New(ByVal Remove As Boolean)
            Me.Remove = Remove
        End Sub
#End Region

#Region " Properties "

        Public Property Remove() As Boolean
            Get
                Return m_Remove
            End Get
            Set(ByVal Value As Boolean)
                m_Remove = Value
            End Set
        End Property

#End Region

    End Class

    Public Event CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectCancelEventArgs)

    ''' <summary>
    ''' Modified is the first member, so it is the default value of m_State.
    ''' </summary>
    Public Enum ObjectState
        Modified
        Added
        Deleted
        Unchanged
        Removed
    End Enum

#Region " Properties "
    <Browsable(False)> _
    Public Property State() As ObjectState
        Get
            Return m_State
        End Get
        Set(ByVal Value As ObjectState)
            m_State = Value
        End Set
    End Property

    <Browsable(False)> _
    Friend Property Parent() As DataObjectCollectionBase
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As DataObjectCollectionBase)
            m_Parent = Value
        End Set
    End Property

    <Browsable(False)> _
    Public Property Tag() As Object
        Get
            Return m_Tag
        End Get
        Set(ByVal Value As Object)
            m_Tag = Value
        End Set
    End Property
#End Region


#Region " Internal functions "

    ''' <summary>
    ''' Changes the state of the data object to modified
    ''' </summary>
    ''' <remarks>If the object is in the state added, it would remain added</remarks>
    Friend Sub SetModifiedState()
        ' An Added object stays Added. Otherwise the state becomes Modified and the parent is told
        ' to raise ListChanged, which requires Parent to be set.
        If Me.State = ObjectState.Added Then Return
        Me.State = ObjectState.Modified
        Me.Parent.FireListChangedEvent(Me)
    End Sub

    Friend Sub ThrowInvalidStringLengthError(ByVal PropertyName As String, ByVal Length As Integer)
        Throw New DataObjectInvalidDataError(Globals.Strings("String1") & "  " & PropertyName & " " & Globals.Strings("String2") & " " & Length.ToString & ".")
    End Sub
#End Region

#Region " ICloneable "
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' MemberwiseClone is shallow, so the clone shares m_Parent, m_Tag and m_OriginalData with
        ' the original.
        Return MemberwiseClone()
    End Function
#End Region

#Region " IEditableObject functions "
    Public Sub BeginEdit() Implements IEditableObject.BeginEdit
        ' Repeated BeginEdit calls keep only the first snapshot. For example, if Name changes from
        ' "A" to "B" between two calls, a cancel still restores "A".
        If Not m_Editing Then
            m_Editing = True
            m_OriginalData = New Hashtable
            Dim Descriptors As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me)
            Dim Descriptor As PropertyDescriptor
            For Each Descriptor In Descriptors
                ' The snapshot includes every public property, read-only ones too, such as
                ' espCuttingCycle.ToolType.
                m_OriginalData.Add(Descriptor, Descriptor.GetValue(Me))
            Next
        End If
    End Sub

    Public Sub EndEdit() Implements IEditableObject.EndEdit
        If m_Editing Then
            If m_BindingListAddNew Then
                RaiseEvent CancelAddNew(Me, New DataObjectCancelEventArgs(False))
            End If
            m_OriginalData = Nothing
            m_Editing = False
        End If
    End Sub

    Public Sub CancelEdit() Implements IEditableObject.CancelEdit
        If m_Editing Then
            ' For an object from binding-list add-new, Remove True tells the handler to drop it
            ' rather than restore its values.
            If m_BindingListAddNew Then
                RaiseEvent CancelAddNew(Me, New DataObjectCancelEventArgs(True))
            Else
                Dim Ent As DictionaryEntry
                Dim Descriptor As PropertyDescriptor

                For Each Ent In m_OriginalData
                    Descriptor = CType(Ent.Key, PropertyDescriptor)
                    Try
                        ' Setting a read-only property throws. The exception is caught, so the
                        ' remaining properties are still restored.
                        Descriptor.SetValue(Me, Ent.Value)
                    Catch ex As Exception

                    End Try
                Next
                m_OriginalData = Nothing
                m_Editing = False
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
