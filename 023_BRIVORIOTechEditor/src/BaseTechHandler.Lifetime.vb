Imports ValvaFen

''' <summary>
''' The handler's start and end: it takes the technology to edit, reads the page layout of its
''' type and follows the technology's events (a changed parameter, an expression, a tool asked for
''' by a sub-technology) until it is disposed.
''' </summary>
Partial Public MustInherit Class BaseTechHandler

    Public Sub New(ByRef Tech As ValvaFen.Technology, ByVal IsEdit As Boolean)
        m_EditTechnology = Tech
        m_IsEdit = IsEdit
        m_TechGUIInfo = GetTechGuiInfo(Tech)
        ' The layouts' folder, where the help-file command starts its choice of layouts.
        m_XMLTemplateFolder = Commands.XMLFolder()
        AddHandler Tech.OnModify, AddressOf m_EditTechnology_OnModify
        AddHandler Tech.OnExpression, AddressOf m_EditTechnology_OnExpression
        AddHandler Tech.OnGetTool, AddressOf m_EditTechnology_OnGetTool
    End Sub

    ''' <summary>
    ''' Lets go of the technology's events; Dispose() has released the helpers before.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso m_EditTechnology IsNot Nothing Then
            RemoveHandler m_EditTechnology.OnModify, AddressOf m_EditTechnology_OnModify
            RemoveHandler m_EditTechnology.OnExpression, AddressOf m_EditTechnology_OnExpression
            RemoveHandler m_EditTechnology.OnGetTool, AddressOf m_EditTechnology_OnGetTool
        End If
    End Sub
End Class
