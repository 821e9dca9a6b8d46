' Supports edit transactions on data objects through IEditableObject. BeginEdit snapshots every
' property value that TypeDescriptor reports into a hashtable, CancelEdit writes those values
' back, and EndEdit drops the snapshot and calls the parent collection's FireListChangedEvent.
' When an object is marked as a binding list's pending new item, EndEdit and CancelEdit raise
' CancelAddNew instead, with Remove set to False on commit and True on cancel. DataObjectComparer
' orders these objects by a single property value, in either direction.
Imports System.ComponentModel

Partial Public MustInherit Class DataObjectBase
    Implements IEditableObject
    Implements ICloneable

    ''' <summary>
    ''' Protected, so only derived data classes can create instances.
    ''' </summary>
    Protected Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' EndEdit calls FireListChangedEvent on this collection, so it must be assigned before any
    ''' edit is committed.
    ''' </summary>
    Friend Property Parent() As DataObjectCollectionBase
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As DataObjectCollectionBase)
            m_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' Raised for a pending add-new object in place of the normal commit or restore; e.Remove is
    ''' True when the edit is cancelled and False when it is committed.
    ''' </summary>
    Public Event CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectCancelEventArgs)

    Private m_Modified As Boolean
    ''' <summary>
    ''' Keys are PropertyDescriptors and values are the property values captured at BeginEdit;
    ''' Nothing outside an edit.
    ''' </summary>
    Private m_OriginalData As Hashtable
    Protected Friend m_Editing As Boolean = False
    ''' <summary>
    ''' Marks the object as a binding list's not-yet-committed new item; EndEdit and CancelEdit
    ''' check it to choose the CancelAddNew path.
    ''' </summary>
    Protected Friend m_BindingListAddNew As Boolean = False

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Shallow copy: reference fields such as the parent collection and the snapshot table are
        ' shared by the clone and the original.
        Return MyBase.MemberwiseClone()
    End Function

    Public Sub BeginEdit() Implements System.ComponentModel.IEditableObject.BeginEdit
        ' Further BeginEdit calls during an edit are ignored, so the snapshot keeps the values
        ' from the first call.
        If Not m_Editing Then
            m_Editing = True
            m_OriginalData = New Hashtable
            Dim Properties As PropertyDescriptorCollection
            Dim Property_ As PropertyDescriptor
            Properties = TypeDescriptor.GetProperties(Me)
            For Each Property_ In Properties
                m_OriginalData.Add(Property_, Property_.GetValue(Me))
            Next
        End If
    End Sub

    Public Sub EndEdit() Implements System.ComponentModel.IEditableObject.EndEdit
        If m_Editing Then
            If m_BindingListAddNew Then
                RaiseEvent CancelAddNew(Me, New DataObjectCancelEventArgs(False))
            End If
            m_OriginalData = Nothing
            m_Editing = False
            Me.Parent.FireListChangedEvent(Me)
        End If
    End Sub

    Public Sub CancelEdit() Implements System.ComponentModel.IEditableObject.CancelEdit
        If m_Editing Then
            If m_BindingListAddNew Then
                RaiseEvent CancelAddNew(Me, New DataObjectCancelEventArgs(True))
            Else
                Dim Property_ As PropertyDescriptor
                Dim OriginalDataItem As DictionaryEntry
                ' Each recorded value is written back through its own descriptor, which undoes
                ' every change made since BeginEdit.
                For Each OriginalDataItem In m_OriginalData
                    Property_ = CType(OriginalDataItem.Key, PropertyDescriptor)
                    Property_.SetValue(Me, OriginalDataItem.Value)
                Next
                m_OriginalData = Nothing
                m_Editing = False
            End If
        End If
    End Sub

    Public Class DataObjectCancelEventArgs
        Inherits System.EventArgs

        Private m_Remove As Boolean

        Public Sub New(ByVal Remove As Boolean)
            Me.Remove = Remove
        End Sub

        Public Property Remove() As Boolean
            Get
                Return m_Remove
            End Get
            Set(ByVal Value As Boolean)
                m_Remove = Value
            End Set
        End Property

    End Class
End Class

''' <summary>
''' IComparer that sorts data objects by one PropertyDescriptor's value, applying direction by
''' multiplying the result by +1 or -1.
''' </summary>
Public Class DataObjectComparer
    Implements System.Collections.IComparer

    Dim m_SortProperty As System.ComponentModel.PropertyDescriptor
    Dim m_SortDirection As ListSortDirection

    Sub New(ByVal SortProperty As System.ComponentModel.PropertyDescriptor, ByVal direction As ListSortDirection)
        Me.m_SortProperty = SortProperty
        Me.m_SortDirection = direction
    End Sub

    ''' <summary>
    ''' Nothing sorts first in ascending order and last in descending order. Values are compared
    ''' with late-bound &lt; and &gt;, so property values must support those operators. Example:
    ''' values 3 and 5 in descending order give -1 * -1 = 1, so 5 sorts before 3.
    ''' </summary>
    Private Function CompareProperties(ByVal x As Object, ByVal y As Object) As Integer
        Dim ReturnValue As Integer = 0
        Dim ReverseOrder As Integer

        If m_SortDirection = ListSortDirection.Ascending Then
            ReverseOrder = 1
        Else
            ReverseOrder = -1
        End If

        Try
            If x Is Nothing AndAlso y Is Nothing Then
                ReturnValue = 0

            ElseIf x Is Nothing Then
                ReturnValue = -1 * ReverseOrder

            ElseIf y Is Nothing Then
                ReturnValue = 1 * ReverseOrder

            ElseIf Me.m_SortProperty.GetValue(x) < Me.m_SortProperty.GetValue(y) Then
                ReturnValue = -1 * ReverseOrder

            ElseIf Me.m_SortProperty.GetValue(x) > Me.m_SortProperty.GetValue(y) Then
                ReturnValue = 1 * ReverseOrder

            Else
                ReturnValue = 0

            End If
        Catch ex As Exception
            ' Exceptions from the comparison reach the sort caller unchanged.
            Throw
        End Try
        Return ReturnValue
    End Function

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Compare = CompareProperties(x, y)

    End Function

End Class
