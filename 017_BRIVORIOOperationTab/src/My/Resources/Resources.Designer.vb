Namespace My.Resources

    '''<summary>
    '''  The add-in's strings; the column captions (Column_<key>) are read by name.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ESPRIT.OperationTab.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AreYouSure() As String
            Get
                Return ResourceManager.GetString("AreYouSure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Error_MinimumColumnReq() As String
            Get
                Return ResourceManager.GetString("Error_MinimumColumnReq", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Error_SaveFile() As String
            Get
                Return ResourceManager.GetString("Error_SaveFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GridSaveDlgFilterCSV() As String
            Get
                Return ResourceManager.GetString("GridSaveDlgFilterCSV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GridSaveDlgFilterTab() As String
            Get
                Return ResourceManager.GetString("GridSaveDlgFilterTab", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GridSaveDlgTtile() As String
            Get
                Return ResourceManager.GetString("GridSaveDlgTtile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OpTechError() As String
            Get
                Return ResourceManager.GetString("OpTechError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Operations() As String
            Get
                Return ResourceManager.GetString("Operations", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options_DragIndicator() As String
            Get
                Return ResourceManager.GetString("Options_DragIndicator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options_GridBackground() As String
            Get
                Return ResourceManager.GetString("Options_GridBackground", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options_GridBackground2() As String
            Get
                Return ResourceManager.GetString("Options_GridBackground2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options_GridLines() As String
            Get
                Return ResourceManager.GetString("Options_GridLines", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options_OperationRow() As String
            Get
                Return ResourceManager.GetString("Options_OperationRow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options_ResetDefaults() As String
            Get
                Return ResourceManager.GetString("Options_ResetDefaults", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options_SelectionRow() As String
            Get
                Return ResourceManager.GetString("Options_SelectionRow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options_SimulationIndicator() As String
            Get
                Return ResourceManager.GetString("Options_SimulationIndicator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options_ToolRow() As String
            Get
                Return ResourceManager.GetString("Options_ToolRow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRCSaveDlgFilter() As String
            Get
                Return ResourceManager.GetString("PRCSaveDlgFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRCSaveDlgTitle() As String
            Get
                Return ResourceManager.GetString("PRCSaveDlgTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetColumns() As String
            Get
                Return ResourceManager.GetString("ResetColumns", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SortAscending() As String
            Get
                Return ResourceManager.GetString("SortAscending", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SortBy() As String
            Get
                Return ResourceManager.GetString("SortBy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SortDescending() As String
            Get
                Return ResourceManager.GetString("SortDescending", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SortNone() As String
            Get
                Return ResourceManager.GetString("SortNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StockAutomation_Aborted() As String
            Get
                Return ResourceManager.GetString("StockAutomation_Aborted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StockAutomation_Complete() As String
            Get
                Return ResourceManager.GetString("StockAutomation_Complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StockAutomation_Error() As String
            Get
                Return ResourceManager.GetString("StockAutomation_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StockAutomation_Processing() As String
            Get
                Return ResourceManager.GetString("StockAutomation_Processing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StockAutomation_Waiting() As String
            Get
                Return ResourceManager.GetString("StockAutomation_Waiting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolSaveDlgFilter() As String
            Get
                Return ResourceManager.GetString("ToolSaveDlgFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolSaveDlgTitle() As String
            Get
                Return ResourceManager.GetString("ToolSaveDlgTitle", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
