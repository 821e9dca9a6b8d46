' Gives data objects edit transactions for data binding. BeginEdit snapshots every public property
' through TypeDescriptor. CancelEdit writes that snapshot back, and EndEdit drops it and has the
' parent collection raise a list-changed notification. For a pending add-new item, both EndEdit
' and CancelEdit raise CancelAddNew instead, with Remove False on commit and True on cancel.
' m_Editing makes repeated BeginEdit calls harmless and makes EndEdit and CancelEdit do nothing
' outside an edit.
Imports System
Imports System.ComponentModel
Imports System.Reflection
Imports System.Collections

Partial Friend MustInherit Class DataObjectBase
    Implements IEditableObject, ICloneable

    Protected Friend m_Editing As Boolean = False
    ''' <summary>
    ''' When True, EndEdit and CancelEdit raise CancelAddNew.
    ''' </summary>
    Protected Friend m_BindingListAddNew As Boolean = False
    Private m_Modified As Boolean
    Private m_OriginalData As Hashtable


#Region " Events "
    Public Event CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectCancelEventArgs)
#End Region

#Region " Classes "
    Public Class DataObjectCancelEventArgs
        Inherits System.EventArgs

        Public Sub New(ByVal Remove As Boolean)
            Me.Remove = Remove
        End Sub

        Private m_Remove As Boolean
        Public Property Remove() As Boolean
            Get
                Return m_Remove
            End Get
            Set(ByVal Value As Boolean)
                m_Remove = Value
            End Set
        End Property
    End Class
#End Region

    Friend Property Parent() As DataObjectCollectionBase
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As DataObjectCollectionBase)
            m_Parent = Value
        End Set
    End Property


    ''' <summary>
    ''' MemberwiseClone makes a shallow copy: the clone shares the same Parent and, if taken
    ''' mid-edit, the same snapshot Hashtable and editing flags.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function

    Public Sub BeginEdit() Implements System.ComponentModel.IEditableObject.BeginEdit
        If Not m_Editing Then
            m_Editing = True

            'capture the original values of all the public properties
            m_OriginalData = New Hashtable
            Dim PropertyDescriptors As PropertyDescriptorCollection
            ' Only public properties are returned, so the Friend Parent property is not in the
            ' snapshot; each descriptor is the key through which its value is later restored.
            PropertyDescriptors = TypeDescriptor.GetProperties(Me)
            For Each PropertyDescriptor As PropertyDescriptor In PropertyDescriptors
                m_OriginalData.Add(PropertyDescriptor, PropertyDescriptor.GetValue(Me))
            Next
        End If
    End Sub

    Public Sub EndEdit() Implements System.ComponentModel.IEditableObject.EndEdit
        If m_Editing Then
            If m_BindingListAddNew Then
                RaiseEvent CancelAddNew(Me, New DataObjectCancelEventArgs(False))
            End If
            ' Dropping the snapshot makes the edited values the new baseline; the notification
            ' after it needs Parent to be set.
            m_OriginalData = Nothing
            m_Editing = False

            'fire the list changed events
            Parent.FireListChangedEvent(Me)
        End If
    End Sub

    Public Sub CancelEdit() Implements System.ComponentModel.IEditableObject.CancelEdit
        If m_Editing Then
            If m_BindingListAddNew Then
                ' No values are restored in this branch; the event carries Remove True, where
                ' EndEdit passes False.
                RaiseEvent CancelAddNew(Me, New DataObjectCancelEventArgs(True))
                'dont fire list changed events - this will be done by the parent
            Else
                For Each KVP As DictionaryEntry In m_OriginalData

                    'revert to the original value
                    Dim PropertyDescriptor As PropertyDescriptor
                    PropertyDescriptor = CType(KVP.Key, PropertyDescriptor)
                    ' Each property changed since BeginEdit gets back the value it had at that
                    ' call.
                    PropertyDescriptor.SetValue(Me, KVP.Value)
                Next

                m_OriginalData = Nothing
                m_Editing = False
            End If
        End If
    End Sub
End Class
