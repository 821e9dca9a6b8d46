Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.KBMDAL.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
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

        Friend ReadOnly Property Enum_DataBaseConstants_espFeatureType_espChainFeature() As String
            Get
                Return ResourceManager.GetString("Enum_DataBaseConstants_espFeatureType_espChainFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enum_DataBaseConstants_espFeatureType_espDraftConicFeature() As String
            Get
                Return ResourceManager.GetString("Enum_DataBaseConstants_espFeatureType_espDraftConicFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enum_DataBaseConstants_espFeatureType_espFeatureGroup() As String
            Get
                Return ResourceManager.GetString("Enum_DataBaseConstants_espFeatureType_espFeatureGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enum_DataBaseConstants_espFeatureType_espFeatureSet() As String
            Get
                Return ResourceManager.GetString("Enum_DataBaseConstants_espFeatureType_espFeatureSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enum_DataBaseConstants_espFeatureType_espFreeFormFeature() As String
            Get
                Return ResourceManager.GetString("Enum_DataBaseConstants_espFeatureType_espFreeFormFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enum_DataBaseConstants_espFeatureType_espPtopFeature() As String
            Get
                Return ResourceManager.GetString("Enum_DataBaseConstants_espFeatureType_espPtopFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enum_DataBaseConstants_espFeatureType_espRuledFeature() As String
            Get
                Return ResourceManager.GetString("Enum_DataBaseConstants_espFeatureType_espRuledFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enum_DataBaseConstants_espUnit_espInch() As String
            Get
                Return ResourceManager.GetString("Enum_DataBaseConstants_espUnit_espInch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enum_DataBaseConstants_espUnit_espMetric() As String
            Get
                Return ResourceManager.GetString("Enum_DataBaseConstants_espUnit_espMetric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_caption_description() As String
            Get
                Return ResourceManager.GetString("property_caption_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_caption_displayname() As String
            Get
                Return ResourceManager.GetString("property_caption_displayname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Property_description_description() As String
            Get
                Return ResourceManager.GetString("Property_description_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_description_displayname() As String
            Get
                Return ResourceManager.GetString("property_description_displayname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_espcuttingcycle_description() As String
            Get
                Return ResourceManager.GetString("property_espcuttingcycle_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_espcuttingcycle_displayname() As String
            Get
                Return ResourceManager.GetString("property_espcuttingcycle_displayname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_espfeaturetype_description() As String
            Get
                Return ResourceManager.GetString("property_espfeaturetype_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_espfeaturetype_displayname() As String
            Get
                Return ResourceManager.GetString("property_espfeaturetype_displayname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_name_description() As String
            Get
                Return ResourceManager.GetString("property_name_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_name_displayname() As String
            Get
                Return ResourceManager.GetString("property_name_displayname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_recognitionrule_description() As String
            Get
                Return ResourceManager.GetString("property_recognitionrule_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_recognitionrule_displayname() As String
            Get
                Return ResourceManager.GetString("property_recognitionrule_displayname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_unit_description() As String
            Get
                Return ResourceManager.GetString("property_unit_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_unit_displayname() As String
            Get
                Return ResourceManager.GetString("property_unit_displayname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_value_description() As String
            Get
                Return ResourceManager.GetString("property_value_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property property_value_displayname() As String
            Get
                Return ResourceManager.GetString("property_value_displayname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String10() As String
            Get
                Return ResourceManager.GetString("String10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String11() As String
            Get
                Return ResourceManager.GetString("String11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String12() As String
            Get
                Return ResourceManager.GetString("String12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String13() As String
            Get
                Return ResourceManager.GetString("String13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String14() As String
            Get
                Return ResourceManager.GetString("String14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String15() As String
            Get
                Return ResourceManager.GetString("String15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String16() As String
            Get
                Return ResourceManager.GetString("String16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String17() As String
            Get
                Return ResourceManager.GetString("String17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String18() As String
            Get
                Return ResourceManager.GetString("String18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String19() As String
            Get
                Return ResourceManager.GetString("String19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String2() As String
            Get
                Return ResourceManager.GetString("String2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String20() As String
            Get
                Return ResourceManager.GetString("String20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String21() As String
            Get
                Return ResourceManager.GetString("String21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String22() As String
            Get
                Return ResourceManager.GetString("String22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String23() As String
            Get
                Return ResourceManager.GetString("String23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String24() As String
            Get
                Return ResourceManager.GetString("String24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String25() As String
            Get
                Return ResourceManager.GetString("String25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String26() As String
            Get
                Return ResourceManager.GetString("String26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String27() As String
            Get
                Return ResourceManager.GetString("String27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String28() As String
            Get
                Return ResourceManager.GetString("String28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String29() As String
            Get
                Return ResourceManager.GetString("String29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String30() As String
            Get
                Return ResourceManager.GetString("String30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String31() As String
            Get
                Return ResourceManager.GetString("String31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String32() As String
            Get
                Return ResourceManager.GetString("String32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String33() As String
            Get
                Return ResourceManager.GetString("String33", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String34() As String
            Get
                Return ResourceManager.GetString("String34", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String35() As String
            Get
                Return ResourceManager.GetString("String35", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String36() As String
            Get
                Return ResourceManager.GetString("String36", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String37() As String
            Get
                Return ResourceManager.GetString("String37", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String38() As String
            Get
                Return ResourceManager.GetString("String38", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String39() As String
            Get
                Return ResourceManager.GetString("String39", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String4() As String
            Get
                Return ResourceManager.GetString("String4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String40() As String
            Get
                Return ResourceManager.GetString("String40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String41() As String
            Get
                Return ResourceManager.GetString("String41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String42() As String
            Get
                Return ResourceManager.GetString("String42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String43() As String
            Get
                Return ResourceManager.GetString("String43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String44() As String
            Get
                Return ResourceManager.GetString("String44", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String45() As String
            Get
                Return ResourceManager.GetString("String45", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String46() As String
            Get
                Return ResourceManager.GetString("String46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String47() As String
            Get
                Return ResourceManager.GetString("String47", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String48() As String
            Get
                Return ResourceManager.GetString("String48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String49() As String
            Get
                Return ResourceManager.GetString("String49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String5() As String
            Get
                Return ResourceManager.GetString("String5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String50() As String
            Get
                Return ResourceManager.GetString("String50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String51() As String
            Get
                Return ResourceManager.GetString("String51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String52() As String
            Get
                Return ResourceManager.GetString("String52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String53() As String
            Get
                Return ResourceManager.GetString("String53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String54() As String
            Get
                Return ResourceManager.GetString("String54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String55() As String
            Get
                Return ResourceManager.GetString("String55", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String56() As String
            Get
                Return ResourceManager.GetString("String56", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String57() As String
            Get
                Return ResourceManager.GetString("String57", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String58() As String
            Get
                Return ResourceManager.GetString("String58", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String59() As String
            Get
                Return ResourceManager.GetString("String59", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String6() As String
            Get
                Return ResourceManager.GetString("String6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String60() As String
            Get
                Return ResourceManager.GetString("String60", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String61() As String
            Get
                Return ResourceManager.GetString("String61", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String62() As String
            Get
                Return ResourceManager.GetString("String62", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String63() As String
            Get
                Return ResourceManager.GetString("String63", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String64() As String
            Get
                Return ResourceManager.GetString("String64", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String65() As String
            Get
                Return ResourceManager.GetString("String65", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String66() As String
            Get
                Return ResourceManager.GetString("String66", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String67() As String
            Get
                Return ResourceManager.GetString("String67", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String68() As String
            Get
                Return ResourceManager.GetString("String68", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String69() As String
            Get
                Return ResourceManager.GetString("String69", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String7() As String
            Get
                Return ResourceManager.GetString("String7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String70() As String
            Get
                Return ResourceManager.GetString("String70", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String71() As String
            Get
                Return ResourceManager.GetString("String71", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String8() As String
            Get
                Return ResourceManager.GetString("String8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String9() As String
            Get
                Return ResourceManager.GetString("String9", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
