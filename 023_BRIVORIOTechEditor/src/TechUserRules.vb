' Builds and serves a cascading Rules menu from the loaded rule modules and, when one of its leaf
' items is clicked, runs that item's code against the parameter of the edited technology that has
' the current CL code. The default indexed property builds the menu once and records the CL code
' on every read, so the click handler later acts on the code given by the most recent read. Rules
' are loaded on first access, and Dispose drops the rules and the handler reference.
Imports System.Windows.Forms
Imports BRIVORIO.CYBERIORuleProcessor
Imports BRIVORIO.CYBERIORuleProcessor.Rules
Imports BRIVORIO.CYBERIORuleProcessor.Rules.Constants
Imports BRIVORIO.CYBERIORuleProcessor.Rules.DocumentParser


#Region "UserRules Handling"
Public Class TechUserRules
    Implements IDisposable

    Default Public ReadOnly Property UserRulesMenu(ByVal CLCode As Int32) As ToolStripMenuItem
        Get

            ' The menu is built only once; later reads reuse it even if Rules has changed since,
            ' and only the stored CL code is updated.
            If m_UserRulesMenu Is Nothing Then
                m_UserRulesMenu = GetUserRulesMenuItem()
            End If
            m_clcode = CLCode
            Return m_UserRulesMenu
        End Get
    End Property

    Public ReadOnly Property TechHandler() As BaseTechHandler
        Get
            Return m_techHandler
        End Get
    End Property

#Region " Rules Support "
    Public Property Rules() As RuleModules
        Get
            ' Modules load on first read; assigning Nothing makes the next read load them again.
            If m_Rules Is Nothing Then
                m_Rules = New RuleModules
                m_Rules.LoadAllObjects()
            End If
            Return m_Rules
        End Get
        Set(ByVal value As RuleModules)
            m_Rules = value
        End Set
    End Property

    Private Function GetUserRulesMenuItem() As ToolStripMenuItem

        Dim UserRulesMenuItem As New ToolStripMenuItem("Rules")

        ' With no modules the item is still returned, but hidden and without entries.
        If Rules.Count = 0 Then
            UserRulesMenuItem.Visible = False
            Return UserRulesMenuItem
        Else
            UserRulesMenuItem.Visible = True
        End If

        UserRulesMenuItem.DropDownItems.Clear()

        Dim currentRuleModule As RuleModule
        Dim Rulemenuitem As ToolStripMenuItem
        Dim currentCodeModule As CodeModule
        Dim CodeModuleMenuitem As ToolStripMenuItem
        Dim imageKey As String
        Dim currentCodeItem As CodeItem
        Dim Codeitemmenuitem As ToolStripMenuItem
        Dim iType As String

        For Each currentRuleModule In Rules

            ' Modules whose ESPRITCodeModule flag is set get no menu entry.
            If Not currentRuleModule.ESPRITCodeModule Then
                ' Levels go rule module, code module, code item; icons come from the handler's
                ' TechPage image list by key, with "unknown" for any type not matched below.
                Rulemenuitem = CType(UserRulesMenuItem.DropDownItems.Add(currentRuleModule.Name, m_techHandler.TechPage.ImageList1.Images.Item("closedfolder")), ToolStripMenuItem)
                Rulemenuitem.Tag = currentRuleModule

                For Each currentCodeModule In currentRuleModule.CodeModules

                    imageKey = "unknown"
                    Select Case currentCodeModule.ModuleType
                        Case CodeModuleType.ClassModuleType
                            imageKey = "class"
                        Case CodeModuleType.EnumModuleType
                            imageKey = "enum"
                    End Select

                    CodeModuleMenuitem = CType(Rulemenuitem.DropDownItems.Add(currentCodeModule.Name, m_techHandler.TechPage.ImageList1.Images.Item(imageKey)), ToolStripMenuItem)

                    For Each currentCodeItem In currentCodeModule.CodeItems

                        imageKey = "unknown"
                        Select Case currentCodeItem.CodeItemType
                            Case CodeItemType.EnumItemCodeitem
                                imageKey = "enumitem"
                            Case CodeItemType.MethodCodeItem
                                imageKey = "method"
                            Case CodeItemType.PropertyCodeItem
                                imageKey = "property"
                        End Select

                        Codeitemmenuitem = CType(CodeModuleMenuitem.DropDownItems.Add(currentCodeItem.Name, m_techHandler.TechPage.ImageList1.Images.Item(imageKey), AddressOf CodeItemMenuItem_Click), ToolStripMenuItem)
                        ' Only leaf items get the click handler, and their Tag holds the item's
                        ' code text, which the handler passes to ProcessExpression.
                        Codeitemmenuitem.Tag = currentCodeItem.Code
                    Next
                Next
            End If
        Next

        Return UserRulesMenuItem
    End Function

    Friend ReadOnly Property CLCode() As Integer
        Get
            Return m_clcode
        End Get
    End Property

    Private Sub CodeItemMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Show As Boolean = False

        Dim name As String = CType(CType(sender, ToolStripMenuItem).Tag, String)
        ' let the code module process the statement

        Dim expr As String
        Dim val As Object

        ' Expression and Value come from the parameter keyed by the CL code as a string, the one
        ' recorded by the last read of the default property.
        expr = CType(m_techHandler.EditTechnology(CLCode.ToString), ValvaFen.IParameter).Expression
        val = CType(m_techHandler.EditTechnology(CLCode.ToString), ValvaFen.IParameter).Value

        ' Show starts False, so the parameter is written back only when ProcessExpression turns it
        ' True, using whatever expr and val then hold.
        TechHandler.ProcessExpression(CLCode, False, val, expr, name, Show)
        ' now transfer the modified statment back into the CAD part

        If Show Then
            CType(m_techHandler.EditTechnology(CLCode.ToString), ValvaFen.IParameter).Expression = expr
            CType(m_techHandler.EditTechnology(CLCode.ToString), ValvaFen.IParameter).Value = val
        End If

    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Repeat calls do nothing; disposing only drops references and leaves the built menu as it
        ' is.
        If Not Me.disposedValue Then
            If m_Rules IsNot Nothing Then
                m_Rules = Nothing
            End If

            If m_techHandler IsNot Nothing Then
                m_techHandler = Nothing

            End If
        End If
        Me.disposedValue = True
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose (Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


#End Region


    Public Sub New(ByRef TH As BaseTechHandler)
        m_techHandler = TH
    End Sub

    Private m_UserRulesMenu As ToolStripMenuItem
    Private m_techHandler As BaseTechHandler
    Private m_Rules As RuleModules
    Private m_clcode As Integer
End Class  'TechUserRules

#End Region
