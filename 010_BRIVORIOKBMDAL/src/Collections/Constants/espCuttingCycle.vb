' Holds one cutting cycle as a data object. It keeps a name, an id, a category and a tool type,
' and derives the tool type once, from the technology type passed to the constructor. New
' instances start in the Added state, so later changes through the setters leave them Added,
' because SetModifiedState returns early for that state. The constructor used by binding-list
' add-new always throws, so a grid cannot create one.
Imports System.ComponentModel

Namespace Collections.Constants
    Public Class espCuttingCycle
        Inherits DataObjectBase

#Region " Local variables "
        Private m_Name As String
        Private m_Id As Integer
        Private m_Category As Integer
        Private m_ToolType As Integer
#End Region

#Region " Constructors "
        ''' <summary>
        ''' This constructor always throws, which blocks creating an instance through binding-list
        ''' add-new.
        ''' </summary>
        Friend Sub New(ByVal BindingListAddNew As Boolean)
            Throw New Exception(Globals.Strings("String3"))
        End Sub

        Public Sub New(ByVal int_espTechnologyType As Integer, ByVal Name As String, ByVal Category As Integer)
            Dim ToolType As Integer
            Dim objTechUtility As New ValvaFen.TechnologyUtility
            ' A lookup result of 0 is stored as -1. For example, a technology type with no tool
            ' type gets ToolType -1.
            ToolType = objTechUtility.ToolTypeFromTechnologyType(int_espTechnologyType)
            If ToolType = 0 Then ToolType = -1 'NONE
            objTechUtility = Nothing
            With Me
                .m_Name = Name
                .m_Id = int_espTechnologyType
                .m_Category = Category
                .m_ToolType = ToolType
            End With
            ' Because the state is Added, later setter changes do not switch it to Modified.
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
                ' VB string "=" treats Nothing and "" as equal, so setting "" on an unnamed cycle
                ' does not mark it as modified.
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

        Public Property Category() As Integer
            Get
                Return m_Category
            End Get
            Set(ByVal Value As Integer)
                If m_Category <> Value Then SetModifiedState()
                m_Category = Value
            End Set
        End Property

        ''' <summary>
        ''' ToolType is only set in the constructor. Changing Id later does not recompute it.
        ''' </summary>
        Public ReadOnly Property ToolType() As Integer
            Get
                Return m_ToolType
            End Get
        End Property

#End Region


    End Class
End Namespace
