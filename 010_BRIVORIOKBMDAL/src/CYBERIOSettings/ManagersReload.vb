' The Reload half of the four window settings groups whose Save and Reset stand in their own files.
Imports System.Collections.Specialized

Namespace CYBERIOSettings

    Partial Public Class CYBERIOCuttingToolManager
        ''' <summary>
        ''' Reads back what Save wrote under the "CYBERIOCuttingToolManager" key set; a value never saved keeps
        ''' the one the field holds (the default, when Reset ran first).
        ''' </summary>
        Public Sub Reload()
            ' The window state is passed to GetRegSetting as its Integer value and the result is
            ' cast back to FormWindowState, so the setting is kept as a number. A number outside
            ' the enum's members still casts without error.
            m_WindowState = CType(GetRegSetting("CYBERIOCuttingToolManager", "WindowState", CInt(m_WindowState)), FormWindowState)
            ' Each call passes the field itself as the default, so the field changes only when a
            ' value was stored. That value must convert to Integer. If it does not, CType throws,
            ' and every field after this line keeps its old value.
            m_Left = CType(GetRegSetting("CYBERIOCuttingToolManager", "Left", m_Left), Integer)
            m_Top = CType(GetRegSetting("CYBERIOCuttingToolManager", "Top", m_Top), Integer)
            m_Width = CType(GetRegSetting("CYBERIOCuttingToolManager", "Width", m_Width), Integer)
            m_Height = CType(GetRegSetting("CYBERIOCuttingToolManager", "Height", m_Height), Integer)
            ' The Guid travels as text in both directions: the default is the field's ToString
            ' form, and the result is parsed with New Guid. A stored string that is not in a Guid
            ' format makes this line throw before ToolGroupId and the rest are read.
            m_ToolId = New Guid(CStr(GetRegSetting("CYBERIOCuttingToolManager", "ToolId", m_ToolId.ToString)))
            m_ToolGroupId = New Guid(CStr(GetRegSetting("CYBERIOCuttingToolManager", "ToolGroupId", m_ToolGroupId.ToString)))
            ' ViewStyle is a plain Integer here, not an enum, so any stored number is taken as it
            ' stands.
            m_ViewStyle = CType(GetRegSetting("CYBERIOCuttingToolManager", "ViewStyle", m_ViewStyle), Integer)
            ' These four values place a second dialog. They are read separately from the main
            ' window's Left, Top, Width and Height above, so neither group depends on the other.
            m_TechnologySelectToolDialogLeft = CType(GetRegSetting("CYBERIOCuttingToolManager", "TechnologySelectToolDialogLeft", m_TechnologySelectToolDialogLeft), Integer)
            m_TechnologySelectToolDialogTop = CType(GetRegSetting("CYBERIOCuttingToolManager", "TechnologySelectToolDialogTop", m_TechnologySelectToolDialogTop), Integer)
            m_TechnologySelectToolDialogWidth = CType(GetRegSetting("CYBERIOCuttingToolManager", "TechnologySelectToolDialogWidth", m_TechnologySelectToolDialogWidth), Integer)
            m_TechnologySelectToolDialogHeight = CType(GetRegSetting("CYBERIOCuttingToolManager", "TechnologySelectToolDialogHeight", m_TechnologySelectToolDialogHeight), Integer)
        End Sub
    End Class

    Partial Public Class CYBERIODefaultsManager
        ''' <summary>
        ''' Reads back what Save wrote under the "CYBERIODefaultsManager" key set; a value never saved keeps
        ''' the one the field holds (the default, when Reset ran first).
        ''' </summary>
        Public Sub Reload()
            ' Same window-state rule as the other managers: the state is stored as a number and
            ' cast back to FormWindowState.
            m_WindowState = CType(GetRegSetting("CYBERIODefaultsManager", "WindowState", CInt(m_WindowState)), FormWindowState)
            m_Left = CType(GetRegSetting("CYBERIODefaultsManager", "Left", m_Left), Integer)
            m_Top = CType(GetRegSetting("CYBERIODefaultsManager", "Top", m_Top), Integer)
            m_Width = CType(GetRegSetting("CYBERIODefaultsManager", "Width", m_Width), Integer)
            m_Height = CType(GetRegSetting("CYBERIODefaultsManager", "Height", m_Height), Integer)
            ' GroupFilterUnit is read before the two Guid ids. It is therefore already updated if
            ' one of the Guid parses below throws.
            m_GroupFilterUnit = CType(GetRegSetting("CYBERIODefaultsManager", "GroupFilterUnit", m_GroupFilterUnit), Integer)
            ' DefaultId and DefaultGroupId are read independently. A saved default id can come
            ' back next to a group id that was never saved, which keeps the field's earlier value.
            m_DefaultId = New Guid(CStr(GetRegSetting("CYBERIODefaultsManager", "DefaultId", m_DefaultId.ToString)))
            m_DefaultGroupId = New Guid(CStr(GetRegSetting("CYBERIODefaultsManager", "DefaultGroupId", m_DefaultGroupId.ToString)))
        End Sub
    End Class

    Partial Public Class CYBERIOPartFeaturesProcessesManager
        ''' <summary>
        ''' Reads back what Save wrote under the "CYBERIOPartFeaturesProcessesManager" key set; a value never saved keeps
        ''' the one the field holds (the default, when Reset ran first).
        ''' </summary>
        Public Sub Reload()
            ' Beyond the window frame, this group restores five Boolean flags, three Guid
            ' selections, three Integer filters and a list of strings, in that order.
            m_WindowState = CType(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "WindowState", CInt(m_WindowState)), FormWindowState)
            m_Left = CType(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "Left", m_Left), Integer)
            m_Top = CType(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "Top", m_Top), Integer)
            m_Width = CType(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "Width", m_Width), Integer)
            m_Height = CType(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "Height", m_Height), Integer)
            ' CBool accepts a stored Boolean, text such as "True", or a number, where any nonzero
            ' value becomes True. Anything else throws.
            m_PropertyGridHelpVisible = CBool(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "PropertyGridHelpVisible", m_PropertyGridHelpVisible))
            m_PropertyGridToolbarVisible = CBool(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "PropertyGridToolbarVisible", m_PropertyGridToolbarVisible))
            m_VariablesVisible = CBool(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "VariablesVisible", m_VariablesVisible))
            m_PropertiesVisible = CBool(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "PropertiesVisible", m_PropertiesVisible))
            m_VariableCardView = CBool(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "VariableCardView", m_VariableCardView))
            ' FeatureTypeId, KeyId and PartId are parsed one after another. A bad string in
            ' FeatureTypeId leaves KeyId and PartId at their earlier values.
            m_FeatureTypeId = New Guid(CStr(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "FeatureTypeId", m_FeatureTypeId.ToString)))
            m_KeyId = New Guid(CStr(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "KeyId", m_KeyId.ToString)))
            m_PartId = New Guid(CStr(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "PartId", m_PartId.ToString)))
            m_UnitFilter = CType(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "UnitFilter", m_UnitFilter), Integer)
            m_espFeatureTypeFilter = CType(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "espFeatureTypeFilter", m_espFeatureTypeFilter), Integer)
            m_FeatureViewFilter = CType(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "FeatureViewFilter", m_FeatureViewFilter), Integer)
            ' Unlike the fields above, m_Values does not keep its earlier content when nothing was
            ' saved. It is replaced by a new, empty collection before the read.
            m_Values = New StringCollection
            ' The list is kept as one comma-joined string, for example "A,B,C", and is read with
            ' an empty string as its default.
            Dim values As String = CStr(GetRegSetting("CYBERIOPartFeaturesProcessesManager", "Values", ""))
            ' The check matters because "".Split(","c) yields one empty item, which would add a
            ' single blank entry. With "A,B,C" three items are added, and an item that itself held
            ' a comma would come back as two.
            If values <> "" Then m_Values.AddRange(values.Split(","c))
        End Sub
    End Class

    Partial Public Class CYBERIOSpeedFeedManager
        ''' <summary>
        ''' Reads back what Save wrote under the "CYBERIOSpeedFeedManager" key set; a value never saved keeps
        ''' the one the field holds (the default, when Reset ran first).
        ''' </summary>
        Public Sub Reload()
            ' This group holds the most values: the main window frame, the calculator and graph
            ' window positions, five Guid selections, units and styles, calculator inputs, and
            ' separate inch and metric cutting values.
            m_WindowState = CType(GetRegSetting("CYBERIOSpeedFeedManager", "WindowState", CInt(m_WindowState)), FormWindowState)
            m_Left = CType(GetRegSetting("CYBERIOSpeedFeedManager", "Left", m_Left), Integer)
            m_Top = CType(GetRegSetting("CYBERIOSpeedFeedManager", "Top", m_Top), Integer)
            m_Width = CType(GetRegSetting("CYBERIOSpeedFeedManager", "Width", m_Width), Integer)
            m_Height = CType(GetRegSetting("CYBERIOSpeedFeedManager", "Height", m_Height), Integer)
            ' The calculator window stores only Left and Top, while the graph window below also
            ' stores Width and Height.
            m_CalculatorLeft = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorLeft", m_CalculatorLeft), Integer)
            m_CalculatorTop = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorTop", m_CalculatorTop), Integer)
            m_GraphLeft = CType(GetRegSetting("CYBERIOSpeedFeedManager", "GraphLeft", m_GraphLeft), Integer)
            m_GraphTop = CType(GetRegSetting("CYBERIOSpeedFeedManager", "GraphTop", m_GraphTop), Integer)
            m_GraphWidth = CType(GetRegSetting("CYBERIOSpeedFeedManager", "GraphWidth", m_GraphWidth), Integer)
            m_GraphHeight = CType(GetRegSetting("CYBERIOSpeedFeedManager", "GraphHeight", m_GraphHeight), Integer)
            ' Five Guid parses in a row. The first stored string that is not a valid Guid throws
            ' and leaves that field and every later one in this method unchanged.
            m_StandardId = New Guid(CStr(GetRegSetting("CYBERIOSpeedFeedManager", "StandardId", m_StandardId.ToString)))
            m_ClassId = New Guid(CStr(GetRegSetting("CYBERIOSpeedFeedManager", "ClassId", m_ClassId.ToString)))
            m_ConditionId = New Guid(CStr(GetRegSetting("CYBERIOSpeedFeedManager", "ConditionId", m_ConditionId.ToString)))
            m_CutterMaterialId = New Guid(CStr(GetRegSetting("CYBERIOSpeedFeedManager", "CutterMaterialId", m_CutterMaterialId.ToString)))
            m_OperationId = New Guid(CStr(GetRegSetting("CYBERIOSpeedFeedManager", "OperationId", m_OperationId.ToString)))
            m_Unit = CType(GetRegSetting("CYBERIOSpeedFeedManager", "Unit", m_Unit), Integer)
            m_GraphStyle = CType(GetRegSetting("CYBERIOSpeedFeedManager", "GraphStyle", m_GraphStyle), Integer)
            m_GraphUnit = CType(GetRegSetting("CYBERIOSpeedFeedManager", "GraphUnit", m_GraphUnit), Integer)
            ' ShowFilters and AllowInlineEditing are on/off flags converted with CBool, under the
            ' same rules as the other Boolean reads.
            m_ShowFilters = CBool(GetRegSetting("CYBERIOSpeedFeedManager", "ShowFilters", m_ShowFilters))
            m_AllowInlineEditing = CBool(GetRegSetting("CYBERIOSpeedFeedManager", "AllowInlineEditing", m_AllowInlineEditing))
            m_CalculatorFlutes = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorFlutes", m_CalculatorFlutes), Integer)
            m_CalculatorMaxRPM = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorMaxRPM", m_CalculatorMaxRPM), Integer)
            m_CalculatorStyle = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorStyle", m_CalculatorStyle), Integer)
            m_CalculatorUnit = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorUnit", m_CalculatorUnit), Integer)
            ' The three calculator measures convert to Double, so a fractional size such as 0.25
            ' comes back as stored, where an Integer field would round it.
            m_CalculatorCutDepth = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorCutDepth", m_CalculatorCutDepth), Double)
            m_CalculatorToolDiameter = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorToolDiameter", m_CalculatorToolDiameter), Double)
            m_CalculatorPitch = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorPitch", m_CalculatorPitch), Double)
            m_CalculatorUseMaxRPM = CBool(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorUseMaxRPM", m_CalculatorUseMaxRPM))
            ' Note is free text. CType to String turns a stored non-string value, such as a
            ' number, into its text form.
            m_Note = CType(GetRegSetting("CYBERIOSpeedFeedManager", "Note", m_Note), String)
            ' Each unit system has its own four fields (speed as Integer; cut depth, tool diameter
            ' and feed as Double), so reading the inch values never touches the metric ones.
            m_SpeedInch = CType(GetRegSetting("CYBERIOSpeedFeedManager", "SpeedInch", m_SpeedInch), Integer)
            m_CutDepthInch = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CutDepthInch", m_CutDepthInch), Double)
            m_ToolDiameterInch = CType(GetRegSetting("CYBERIOSpeedFeedManager", "ToolDiameterInch", m_ToolDiameterInch), Double)
            m_FeedInch = CType(GetRegSetting("CYBERIOSpeedFeedManager", "FeedInch", m_FeedInch), Double)
            m_SpeedMetric = CType(GetRegSetting("CYBERIOSpeedFeedManager", "SpeedMetric", m_SpeedMetric), Integer)
            m_CutDepthMetric = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CutDepthMetric", m_CutDepthMetric), Double)
            m_ToolDiameterMetric = CType(GetRegSetting("CYBERIOSpeedFeedManager", "ToolDiameterMetric", m_ToolDiameterMetric), Double)
            m_FeedMetric = CType(GetRegSetting("CYBERIOSpeedFeedManager", "FeedMetric", m_FeedMetric), Double)
            m_CalculationStyle = CType(GetRegSetting("CYBERIOSpeedFeedManager", "CalculationStyle", m_CalculationStyle), Integer)
            m_CalculatorShowFilters = CBool(GetRegSetting("CYBERIOSpeedFeedManager", "CalculatorShowFilters", m_CalculatorShowFilters))
            m_ShowMaterials = CBool(GetRegSetting("CYBERIOSpeedFeedManager", "ShowMaterials", m_ShowMaterials))
        End Sub
    End Class

End Namespace
