' A named rule module that owns the CodeModules collection and sits inside a RuleModules
' collection. Its Parent is the RuleModules that code modules and code items climb to when raising
' add and delete notifications, so it must be set before their Add, Insert or removal calls.
' SaveFiles hands the folder to CodeModules, which writes each module as Name.txt.
Imports System
Imports BRIVORIO.CYBERIORuleProcessor.IxriRia
Imports System.Windows.Forms

Namespace Rules
    Public Class RuleModule
        ''' <summary>
        ''' Backs Parent; the field has the same name as the RuleModules type.
        ''' </summary>
        Private RuleModules As RuleModules
        Public Sub New(ByVal Name As String)
            m_Name = Name
        End Sub

        Public Sub SaveFiles(ByVal Folder As String)
            CodeModules.SaveFiles(Folder)
        End Sub
        Public Property Parent() As RuleModules
            Get
                Return RuleModules
            End Get
            Friend Set(ByVal Value As RuleModules)
                RuleModules = Value
            End Set
        End Property
        Private m_Tag As Object
        Public Property Tag() As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal Value As Object)
                m_Tag = Value
            End Set
        End Property
        Private m_ESPRITCodeModule As Boolean
        Public Property ESPRITCodeModule() As Boolean
            Get
                Return m_ESPRITCodeModule
            End Get
            Friend Set(ByVal Value As Boolean)
                m_ESPRITCodeModule = Value
            End Set
        End Property
        Private m_Name As String
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property
        Private m_CodeModules As CodeModules

        Public Property CodeModules() As CodeModules
            Get
                ' Created on first read, and Parent is pointed back at this module on every read,
                ' so CodeModules.Add and OnRemoveComplete can reach RuleModules through
                ' Parent.Parent.
                If m_CodeModules Is Nothing Then
                    m_CodeModules = New CodeModules
                End If
                m_CodeModules.Parent = Me
                Return m_CodeModules
            End Get
            Friend Set(ByVal Value As CodeModules)
                m_CodeModules = Value
            End Set
        End Property
    End Class

End Namespace
