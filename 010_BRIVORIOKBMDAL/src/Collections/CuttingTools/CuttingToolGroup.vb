Option Explicit On
Imports System.ComponentModel

Namespace Collections.CuttingTools
    ''' <summary>
    ''' A cutting-tool group record with an Id, a name and a description. Changes are tracked
    ''' through the state kept by DataObjectBase.
    ''' </summary>
    Public Class CuttingToolGroup
        Inherits DataObjectBase

        ''' <summary>
        ''' Copy the CuttingToolGroup with same name. 
        ''' </summary>
        ''' <param name="NewId">If True, create a new Id for the new copy.  If false, use the same ID for the new copy.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Duplicate(ByVal NewId As Boolean) As CuttingToolGroup
            ' Keeps the current name, so only the Id choice differs from the two-argument
            ' overload.
            Return Duplicate(NewId, Name)
        End Function

        ''' <summary>
        ''' Copy the CuttingToolGroup
        ''' </summary>
        ''' <param name="NewId">If True, create a new Id for the new copy.  If false, use the same ID for the new copy.</param>
        ''' <param name="NewName">The name to use for copied tool.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Duplicate(ByVal NewId As Boolean, ByVal NewName As String) As CuttingToolGroup
            Dim cid As Guid
            ' When NewId is False the copy shares this group's Id, so both objects carry the same
            ' row key.
            If NewId = True Then
                cid = Guid.NewGuid
            Else
                cid = Id
            End If
            ' The copy goes through the three-argument constructor, so its state is always Added,
            ' whatever the state of this object.
            Return New CuttingToolGroup(cid, NewName, Description)
        End Function

        ''' <summary>
        ''' Used for a row added through a binding list. It gets a fresh Id and the default name
        ''' from the string table.
        ''' </summary>
        Friend Sub New(ByVal BindingListAddNew As Boolean)
            MyClass.New(Guid.NewGuid, Globals.Strings("String8"))
            MyBase.State = ObjectState.Added
            Me.m_BindingListAddNew = BindingListAddNew
        End Sub
        Sub New(ByVal Id As Guid, ByVal Name As String)
            MyClass.New(Id, Name, "")
        End Sub
        ''' <summary>
        ''' Fields are set directly rather than through the properties. Construction therefore never
        ''' calls SetModifiedState, and the state ends as Added.
        ''' </summary>
        Sub New(ByVal Id As Guid, ByVal Name As String, ByVal Description As String)
            With Me
                .m_Name = Name
                .m_Id = Id
                .m_Description = Description
            End With
            MyBase.State = ObjectState.Added
        End Sub

        Private m_Description As String
        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal value As String)
                ' Values longer than 500 characters go to ThrowInvalidStringLengthError before
                ' anything is stored. A Nothing value fails on Length first.
                If value.Length > 500 Then
                    ThrowInvalidStringLengthError(Globals.Strings("String9"), 500)
                End If
                ' An equal value returns early, so the object is not marked modified.
                If m_Description = value Then Exit Property
                m_Description = value
                SetModifiedState()
            End Set
        End Property

        Private m_Name As String
        <System.ComponentModel.Browsable(True), _
        System.ComponentModel.Category("General")> _
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                If value.Length > 500 Then
                    ThrowInvalidStringLengthError(Globals.Strings("String10"), 500)
                End If
                If m_Name = value Then Exit Property
                m_Name = value
                SetModifiedState()
            End Set
        End Property

        Private m_Id As Guid
        Public Property Id() As Guid
            Get
                Return m_Id
            End Get
            Set(ByVal value As Guid)
                ' Setting the same Id leaves the state untouched, as with Name and Description.
                If m_Id = value Then Exit Property
                m_Id = value
                SetModifiedState()
            End Set
        End Property

        ''' <summary>
        ''' Controls that list objects by ToString show the group name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
End Namespace
