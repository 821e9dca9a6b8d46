' Holds a unit as a data object, made of an id and a name. Unlike the other constants types, it
' supports binding-list add-new. That constructor builds a unit with Id 0 and a default name and
' marks it as added through the list, so the EndEdit and CancelEdit of DataObjectBase raise
' CancelAddNew for it.
Imports System.ComponentModel
Namespace Collections.Constants
    Public Class espunit
        Inherits DataObjectBase
#Region " Local variables "
        Private m_Name As String
        Private m_Id As Integer
#End Region

#Region " Constructors "

        ''' <summary>
        ''' A grid's add-new row calls this constructor. It chains to the main constructor with Id 0
        ''' and a localized default name.
        ''' </summary>
        Friend Sub New(ByVal BindingListAddNew As Boolean)
            Me.New(0, Globals.Strings("String4"))
            MyBase.State = ObjectState.Added
            ' With this flag set, CancelEdit raises CancelAddNew with Remove True instead of
            ' restoring values.
            MyBase.m_BindingListAddNew = BindingListAddNew
        End Sub

        Public Sub New(ByVal Id As Integer, ByVal Name As String)
            With Me
                .m_Name = Name
                .m_Id = Id
            End With
            MyBase.State = ObjectState.Added

        End Sub
#End Region

#Region " Properties "
        <Browsable(True)> _
        <Category("General")> _
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                If Not m_Name = Value Then SetModifiedState()
                m_Name = Value
            End Set
        End Property

        Public Property Id() As Integer
            Get
                Return m_Id
            End Get
            Set(ByVal Value As Integer)
                If m_Id <> Value Then SetModifiedState()
                m_Id = Value
            End Set
        End Property
#End Region


    End Class
End Namespace
