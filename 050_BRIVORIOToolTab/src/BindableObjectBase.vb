Option Strict On
Option Explicit On

Imports System.ComponentModel

''' <summary>
''' The state, parent, tag and edit snapshot are NonSerialized and come back as defaults after
''' deserialization.
''' </summary>
<Serializable()> _
Public MustInherit Class BindableObjectBase

    Implements IEditableObject, ICloneable

    '********************************************************************************************
    '
    '   The class Bindableobjektbase for the 
    '   BindableObjektlist class
    '
    '   Functionality:
    '   
    '   IEditableObject methods will  allow as to 
    '    
    '         EndEdit: Save Data and inform Parent that datachangd
    '         (  BindableObjekt.EndEdit(Manager) )
    '
    '         BeginEdit: Starts the editing of the dtaa object
    '    CancelEdit: Rolls back changes from BeginEdit to the original value
    '
    '********************************************************************************************

    '********************************************************************************************
    '
    '   Change state of the Object. Every addition, removal, or change
    '   sets the state of a BindableObjektBase content. The code in 
    '   BindableObjektlist checks these tags to see what record changes
    '   it has to make when the Datasource is updated. The OnListChanged
    '   event can also be derived from these tags.
    '
    ' The Bindableobjektlist's Parent tag
    ' allows us to call the Bindableobjektlist's FireListChanged from a property setter
    ' in the Bindableobjekt, so that real-time changes can be
    ' sent to the databinding client. This couldn't be done
    ' using IBindingList because Bindableobjektlist doesn't inherit
    ' the BindingList class (.NET 2.0 does implemnt this one)
    '
    '********************************************************************************************
    <NonSerialized()> Private m_Modified As Boolean

    '********************************************************************************************
    '
    ' Original copy of data used during EndEdit.
    ' Part of IEditableObject Implementation. Allows
    ' caller to execute a BeginEdit, EndEdit, and CancelEdit
    ' block. On CancelEdit, original version is restored.
    '
    '********************************************************************************************
    <NonSerialized()> Private m_OriginalData As Hashtable


    '********************************************************************************************
    '
    ' Changed Object state
    '
    '********************************************************************************************
    Friend Enum ObjectState
        ''' <summary>
        ''' Modified is the first member and so has the value 0, which means a new or deserialized
        ''' object reports Modified until State is set.
        ''' </summary>
        Modified
        Added
        Deleted
        Unchanged
        Removed
    End Enum


    <Browsable(False)> _
    Friend Property State() As ObjectState
        Get
            Return m_State
        End Get
        Set(ByVal Value As ObjectState)
            m_State = Value
        End Set
    End Property

    <Browsable(False)> _
    Friend Property Parent() As BindableObjectCollectionBase
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As BindableObjectCollectionBase)
            m_Parent = Value
        End Set
    End Property


    <Browsable(False)> _
    Friend Property Tag() As Object
        Get
            Return m_Tag
        End Get
        Set(ByVal Value As Object)
            m_Tag = Value
        End Set
    End Property




    <NonSerialized()> Private m_State As ObjectState
    <NonSerialized()> Private m_Tag As Object
    <NonSerialized()> Private m_Parent As BindableObjectCollectionBase


    ''' <summary>
    ''' Added objects stay Added when changed. Every other object becomes Modified and notifies
    ''' Parent each time, even if already Modified. Parent must be set, otherwise this throws.
    ''' </summary>
    Friend Sub SetModifiedState()
        If Me.State <> ObjectState.Added Then
            Me.State = ObjectState.Modified
            Me.Parent.FireListChangedEvent(Me)
        End If
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' The copy is shallow: Parent, Tag, the edit snapshot, the edit flags and CancelAddNew
        ' subscribers are shared with the original.
        Return Me.MemberwiseClone()
    End Function

    Public Sub BeginEdit() Implements System.ComponentModel.IEditableObject.BeginEdit
        '********************************************************************************************
        '
        ' Persitval a for this object copy the status of
        ' all property values into OriginalData HashTable.
        ' There is no need for this to be done more than once
        ' for each BeginEdit.
        '
        '********************************************************************************************

        If Not m_Editing Then
            ' Repeat BeginEdit calls are ignored while editing, so the snapshot keeps the values
            ' from the first call.
            m_Editing = True
            m_OriginalData = New Hashtable()
            ' Every TypeDescriptor property is stored, including read-only ones. Reference values
            ' are kept as references, not copies.
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me)
            For Each pd As PropertyDescriptor In pdc
                m_OriginalData.Add(pd, pd.GetValue(Me))
            Next
        End If
    End Sub

    Public Sub EndEdit() Implements System.ComponentModel.IEditableObject.EndEdit
        If m_Editing Then
            ' A row added through the binding list is confirmed here: Remove=False tells the
            ' handler to keep it.
            If m_BindingListAddNew Then
                RaiseEvent CancelAddNew(Me, New DataObjectCancelEventArgs(False))
            End If

            ' Once the snapshot is dropped, a later CancelEdit finds m_Editing False and does
            ' nothing.
            m_OriginalData = Nothing
            m_Editing = False
        End If
    End Sub

    Public Sub CancelEdit() Implements System.ComponentModel.IEditableObject.CancelEdit
        '********************************************************************************************
        '
        ' Cancel Editing by restoring value from the original data
        ' EndEdit is not called
        '
        '********************************************************************************************
        If m_Editing Then
            If m_BindingListAddNew Then
                ' For a newly added row, property values are not restored. The handler gets
                ' Remove=True and decides what happens to the row.
                RaiseEvent CancelAddNew(Me, New DataObjectCancelEventArgs(True))
            Else
                Dim de As DictionaryEntry
                For Each de In m_OriginalData
                    Dim pd As PropertyDescriptor = DirectCast(de.Key, PropertyDescriptor)
                    Try
                        ' Hashtable order is not fixed, so setters with side effects run in no set
                        ' order. Failures such as writing a read-only property are skipped so the
                        ' remaining properties are still restored.
                        pd.SetValue(Me, de.Value)
                    Catch ex As Exception
                        ' ignore undo failures
                    End Try
                Next
                m_OriginalData = Nothing
                m_Editing = False
            End If
        End If
    End Sub


#Region "BindableObject internal events"

    Friend Event CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectCancelEventArgs)

    <Serializable()> _
    Friend Class DataObjectCancelEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' NonSerialized, so a serialized copy of these args always carries Remove=False.
        ''' </summary>
        <NonSerialized()> Private m_Remove As Boolean

        Friend Sub New(ByVal Remove As Boolean)
            MyBase.New()
            Me.Remove = Remove
        End Sub

        Friend Property Remove() As Boolean
            Get
                Return m_Remove
            End Get
            Set(ByVal Value As Boolean)
                m_Remove = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' These flags decide which branch EndEdit and CancelEdit take; they are Protected Friend so
    ''' code outside the class can set them.
    ''' </summary>
    Protected Friend m_Editing As Boolean = False
    Protected Friend m_BindingListAddNew As Boolean = False


#End Region

End Class
