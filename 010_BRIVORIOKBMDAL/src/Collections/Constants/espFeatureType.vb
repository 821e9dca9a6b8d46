' Holds a feature type as a data object, made of an integer id and a display name. Each setter
' flags the object as modified only when the value actually changes. ToString returns the name, so
' list controls show the name. Creating one through binding-list add-new always throws.
Imports System.ComponentModel

Namespace Collections.Constants
    Public Class espFeatureType
        Inherits DataObjectBase

#Region " Local variables "
        Private m_Name As String
        Private m_Id As Integer
#End Region

#Region " Constructors "
        ''' <summary>
        ''' This constructor always throws, so a bound list cannot add a new feature type.
        ''' </summary>
        Friend Sub New(ByVal BindingListAddNew As Boolean)
            Throw New Exception(Globals.Strings("String3"))
        End Sub

        Public Sub New(ByVal Id As Integer, ByVal Name As String)
            With Me
                .m_Name = Name
                .m_Id = Id
            End With
            ' Starting as Added means the setters below leave the state Added.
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

#Region " Overriden functions "
        ''' <summary>
        ''' List and combo controls display this value. It is Nothing when the name is Nothing.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

#End Region


    End Class
End Namespace
