Namespace My.Resources

    '''<summary>
    '''  The add-in's strings.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ESPRIT.ToolTab.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property Add() As String
            Get
                Return ResourceManager.GetString("Add", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AlternatingTurretColor() As String
            Get
                Return ResourceManager.GetString("AlternatingTurretColor", resourceCulture)
            End Get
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

        Friend ReadOnly Property BackgroundColor() As String
            Get
                Return ResourceManager.GetString("BackgroundColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotRemove() As String
            Get
                Return ResourceManager.GetString("CannotRemove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column() As String
            Get
                Return ResourceManager.GetString("Column", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column_StationName() As String
            Get
                Return ResourceManager.GetString("Column_StationName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column_ToolComment() As String
            Get
                Return ResourceManager.GetString("Column_ToolComment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column_ToolDatabaseStatus() As String
            Get
                Return ResourceManager.GetString("Column_ToolDatabaseStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column_ToolDiameter() As String
            Get
                Return ResourceManager.GetString("Column_ToolDiameter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column_ToolId() As String
            Get
                Return ResourceManager.GetString("Column_ToolId", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column_ToolLengthComp() As String
            Get
                Return ResourceManager.GetString("Column_ToolLengthComp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column_ToolNumber() As String
            Get
                Return ResourceManager.GetString("Column_ToolNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column_ToolStyle() As String
            Get
                Return ResourceManager.GetString("Column_ToolStyle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Column_TurretName() As String
            Get
                Return ResourceManager.GetString("Column_TurretName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DragIndicator() As String
            Get
                Return ResourceManager.GetString("DragIndicator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ESPRITToolList() As String
            Get
                Return ResourceManager.GetString("ESPRITToolList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorSavingfile() As String
            Get
                Return ResourceManager.GetString("ErrorSavingfile", resourceCulture)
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

        Friend ReadOnly Property ForegroundColor() As String
            Get
                Return ResourceManager.GetString("ForegroundColor", resourceCulture)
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

        Friend ReadOnly Property GridWhitespace() As String
            Get
                Return ResourceManager.GetString("GridWhitespace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GridWhitespace2() As String
            Get
                Return ResourceManager.GetString("GridWhitespace2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupByitems() As String
            Get
                Return ResourceManager.GetString("GroupByitems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Head() As String
            Get
                Return ResourceManager.GetString("Head", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MillHead() As String
            Get
                Return ResourceManager.GetString("MillHead", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_Applicable() As String
            Get
                Return ResourceManager.GetString("Non_Applicable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PermenatelyDeleteSelectedTools() As String
            Get
                Return ResourceManager.GetString("PermenatelyDeleteSelectedTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RenameToolExists() As String
            Get
                Return ResourceManager.GetString("RenameToolExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RenumberTools() As String
            Get
                Return ResourceManager.GetString("RenumberTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetColumns() As String
            Get
                Return ResourceManager.GetString("ResetColumns", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetDefaults1() As String
            Get
                Return ResourceManager.GetString("ResetDefaults1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetDefaults2() As String
            Get
                Return ResourceManager.GetString("ResetDefaults2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveToolList() As String
            Get
                Return ResourceManager.GetString("SaveToolList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectToolLibraryFile() As String
            Get
                Return ResourceManager.GetString("SelectToolLibraryFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectionRow() As String
            Get
                Return ResourceManager.GetString("SelectionRow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SimulationRowBorderColor() As String
            Get
                Return ResourceManager.GetString("SimulationRowBorderColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName101() As String
            Get
                Return ResourceManager.GetString("TechName101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName137() As String
            Get
                Return ResourceManager.GetString("TechName137", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName155() As String
            Get
                Return ResourceManager.GetString("TechName155", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName156() As String
            Get
                Return ResourceManager.GetString("TechName156", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName157() As String
            Get
                Return ResourceManager.GetString("TechName157", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName158() As String
            Get
                Return ResourceManager.GetString("TechName158", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName159() As String
            Get
                Return ResourceManager.GetString("TechName159", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName160() As String
            Get
                Return ResourceManager.GetString("TechName160", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName161() As String
            Get
                Return ResourceManager.GetString("TechName161", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName162() As String
            Get
                Return ResourceManager.GetString("TechName162", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName163() As String
            Get
                Return ResourceManager.GetString("TechName163", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName164() As String
            Get
                Return ResourceManager.GetString("TechName164", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName166() As String
            Get
                Return ResourceManager.GetString("TechName166", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName167() As String
            Get
                Return ResourceManager.GetString("TechName167", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName239() As String
            Get
                Return ResourceManager.GetString("TechName239", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName260() As String
            Get
                Return ResourceManager.GetString("TechName260", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName261() As String
            Get
                Return ResourceManager.GetString("TechName261", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName264() As String
            Get
                Return ResourceManager.GetString("TechName264", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName265() As String
            Get
                Return ResourceManager.GetString("TechName265", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName266() As String
            Get
                Return ResourceManager.GetString("TechName266", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName267() As String
            Get
                Return ResourceManager.GetString("TechName267", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName268() As String
            Get
                Return ResourceManager.GetString("TechName268", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName269() As String
            Get
                Return ResourceManager.GetString("TechName269", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName280() As String
            Get
                Return ResourceManager.GetString("TechName280", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName281() As String
            Get
                Return ResourceManager.GetString("TechName281", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName282() As String
            Get
                Return ResourceManager.GetString("TechName282", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName393() As String
            Get
                Return ResourceManager.GetString("TechName393", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechName501() As String
            Get
                Return ResourceManager.GetString("TechName501", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tool() As String
            Get
                Return ResourceManager.GetString("Tool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolRow() As String
            Get
                Return ResourceManager.GetString("ToolRow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tools() As String
            Get
                Return ResourceManager.GetString("Tools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolsInUse() As String
            Get
                Return ResourceManager.GetString("ToolsInUse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unassigned() As String
            Get
                Return ResourceManager.GetString("Unassigned", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
