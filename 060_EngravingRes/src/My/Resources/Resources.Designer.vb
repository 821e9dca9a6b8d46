Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("EngravingRes.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Engrave_10() As String
            Get
                Return ResourceManager.GetString("Engrave_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_100() As String
            Get
                Return ResourceManager.GetString("Engrave_100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_101() As String
            Get
                Return ResourceManager.GetString("Engrave_101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_102() As String
            Get
                Return ResourceManager.GetString("Engrave_102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_103() As String
            Get
                Return ResourceManager.GetString("Engrave_103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_104() As String
            Get
                Return ResourceManager.GetString("Engrave_104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_105() As String
            Get
                Return ResourceManager.GetString("Engrave_105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_106() As String
            Get
                Return ResourceManager.GetString("Engrave_106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_107() As String
            Get
                Return ResourceManager.GetString("Engrave_107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_108() As String
            Get
                Return ResourceManager.GetString("Engrave_108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_109() As String
            Get
                Return ResourceManager.GetString("Engrave_109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_11() As String
            Get
                Return ResourceManager.GetString("Engrave_11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_110() As String
            Get
                Return ResourceManager.GetString("Engrave_110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_111() As String
            Get
                Return ResourceManager.GetString("Engrave_111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_112() As String
            Get
                Return ResourceManager.GetString("Engrave_112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_113() As String
            Get
                Return ResourceManager.GetString("Engrave_113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_114() As String
            Get
                Return ResourceManager.GetString("Engrave_114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_115() As String
            Get
                Return ResourceManager.GetString("Engrave_115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_116() As String
            Get
                Return ResourceManager.GetString("Engrave_116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_117() As String
            Get
                Return ResourceManager.GetString("Engrave_117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_118() As String
            Get
                Return ResourceManager.GetString("Engrave_118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_119() As String
            Get
                Return ResourceManager.GetString("Engrave_119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_12() As String
            Get
                Return ResourceManager.GetString("Engrave_12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_120() As String
            Get
                Return ResourceManager.GetString("Engrave_120", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_121() As String
            Get
                Return ResourceManager.GetString("Engrave_121", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_122() As String
            Get
                Return ResourceManager.GetString("Engrave_122", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_123() As String
            Get
                Return ResourceManager.GetString("Engrave_123", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_124() As String
            Get
                Return ResourceManager.GetString("Engrave_124", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_125() As String
            Get
                Return ResourceManager.GetString("Engrave_125", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_126() As String
            Get
                Return ResourceManager.GetString("Engrave_126", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_127() As String
            Get
                Return ResourceManager.GetString("Engrave_127", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_128() As String
            Get
                Return ResourceManager.GetString("Engrave_128", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_129() As String
            Get
                Return ResourceManager.GetString("Engrave_129", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_13() As String
            Get
                Return ResourceManager.GetString("Engrave_13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_14() As String
            Get
                Return ResourceManager.GetString("Engrave_14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_15() As String
            Get
                Return ResourceManager.GetString("Engrave_15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_16() As String
            Get
                Return ResourceManager.GetString("Engrave_16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_17() As String
            Get
                Return ResourceManager.GetString("Engrave_17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_18() As String
            Get
                Return ResourceManager.GetString("Engrave_18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_19() As String
            Get
                Return ResourceManager.GetString("Engrave_19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_2() As String
            Get
                Return ResourceManager.GetString("Engrave_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_20() As String
            Get
                Return ResourceManager.GetString("Engrave_20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_21() As String
            Get
                Return ResourceManager.GetString("Engrave_21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_22() As String
            Get
                Return ResourceManager.GetString("Engrave_22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_23() As String
            Get
                Return ResourceManager.GetString("Engrave_23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_24() As String
            Get
                Return ResourceManager.GetString("Engrave_24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_25() As String
            Get
                Return ResourceManager.GetString("Engrave_25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_26() As String
            Get
                Return ResourceManager.GetString("Engrave_26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_27() As String
            Get
                Return ResourceManager.GetString("Engrave_27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_28() As String
            Get
                Return ResourceManager.GetString("Engrave_28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_29() As String
            Get
                Return ResourceManager.GetString("Engrave_29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_3() As String
            Get
                Return ResourceManager.GetString("Engrave_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_30() As String
            Get
                Return ResourceManager.GetString("Engrave_30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_31() As String
            Get
                Return ResourceManager.GetString("Engrave_31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_32() As String
            Get
                Return ResourceManager.GetString("Engrave_32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_33() As String
            Get
                Return ResourceManager.GetString("Engrave_33", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_34() As String
            Get
                Return ResourceManager.GetString("Engrave_34", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_35() As String
            Get
                Return ResourceManager.GetString("Engrave_35", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_36() As String
            Get
                Return ResourceManager.GetString("Engrave_36", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_37() As String
            Get
                Return ResourceManager.GetString("Engrave_37", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_38() As String
            Get
                Return ResourceManager.GetString("Engrave_38", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_39() As String
            Get
                Return ResourceManager.GetString("Engrave_39", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_4() As String
            Get
                Return ResourceManager.GetString("Engrave_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_40() As String
            Get
                Return ResourceManager.GetString("Engrave_40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_41() As String
            Get
                Return ResourceManager.GetString("Engrave_41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_42() As String
            Get
                Return ResourceManager.GetString("Engrave_42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_43() As String
            Get
                Return ResourceManager.GetString("Engrave_43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_44() As String
            Get
                Return ResourceManager.GetString("Engrave_44", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_45() As String
            Get
                Return ResourceManager.GetString("Engrave_45", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_46() As String
            Get
                Return ResourceManager.GetString("Engrave_46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_47() As String
            Get
                Return ResourceManager.GetString("Engrave_47", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_48() As String
            Get
                Return ResourceManager.GetString("Engrave_48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_49() As String
            Get
                Return ResourceManager.GetString("Engrave_49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_5() As String
            Get
                Return ResourceManager.GetString("Engrave_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_50() As String
            Get
                Return ResourceManager.GetString("Engrave_50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_51() As String
            Get
                Return ResourceManager.GetString("Engrave_51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_52() As String
            Get
                Return ResourceManager.GetString("Engrave_52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_53() As String
            Get
                Return ResourceManager.GetString("Engrave_53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_54() As String
            Get
                Return ResourceManager.GetString("Engrave_54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_55() As String
            Get
                Return ResourceManager.GetString("Engrave_55", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_56() As String
            Get
                Return ResourceManager.GetString("Engrave_56", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_57() As String
            Get
                Return ResourceManager.GetString("Engrave_57", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_58() As String
            Get
                Return ResourceManager.GetString("Engrave_58", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_59() As String
            Get
                Return ResourceManager.GetString("Engrave_59", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_6() As String
            Get
                Return ResourceManager.GetString("Engrave_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_60() As String
            Get
                Return ResourceManager.GetString("Engrave_60", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_61() As String
            Get
                Return ResourceManager.GetString("Engrave_61", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_62() As String
            Get
                Return ResourceManager.GetString("Engrave_62", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_63() As String
            Get
                Return ResourceManager.GetString("Engrave_63", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_64() As String
            Get
                Return ResourceManager.GetString("Engrave_64", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_65() As String
            Get
                Return ResourceManager.GetString("Engrave_65", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_66() As String
            Get
                Return ResourceManager.GetString("Engrave_66", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_67() As String
            Get
                Return ResourceManager.GetString("Engrave_67", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_68() As String
            Get
                Return ResourceManager.GetString("Engrave_68", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_69() As String
            Get
                Return ResourceManager.GetString("Engrave_69", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_7() As String
            Get
                Return ResourceManager.GetString("Engrave_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_70() As String
            Get
                Return ResourceManager.GetString("Engrave_70", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_71() As String
            Get
                Return ResourceManager.GetString("Engrave_71", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_72() As String
            Get
                Return ResourceManager.GetString("Engrave_72", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_73() As String
            Get
                Return ResourceManager.GetString("Engrave_73", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_74() As String
            Get
                Return ResourceManager.GetString("Engrave_74", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_75() As String
            Get
                Return ResourceManager.GetString("Engrave_75", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_76() As String
            Get
                Return ResourceManager.GetString("Engrave_76", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_77() As String
            Get
                Return ResourceManager.GetString("Engrave_77", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_78() As String
            Get
                Return ResourceManager.GetString("Engrave_78", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_79() As String
            Get
                Return ResourceManager.GetString("Engrave_79", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_8() As String
            Get
                Return ResourceManager.GetString("Engrave_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_80() As String
            Get
                Return ResourceManager.GetString("Engrave_80", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_81() As String
            Get
                Return ResourceManager.GetString("Engrave_81", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_82() As String
            Get
                Return ResourceManager.GetString("Engrave_82", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_83() As String
            Get
                Return ResourceManager.GetString("Engrave_83", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_84() As String
            Get
                Return ResourceManager.GetString("Engrave_84", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_85() As String
            Get
                Return ResourceManager.GetString("Engrave_85", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_86() As String
            Get
                Return ResourceManager.GetString("Engrave_86", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_87() As String
            Get
                Return ResourceManager.GetString("Engrave_87", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_88() As String
            Get
                Return ResourceManager.GetString("Engrave_88", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_89() As String
            Get
                Return ResourceManager.GetString("Engrave_89", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_9() As String
            Get
                Return ResourceManager.GetString("Engrave_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_90() As String
            Get
                Return ResourceManager.GetString("Engrave_90", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_91() As String
            Get
                Return ResourceManager.GetString("Engrave_91", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_92() As String
            Get
                Return ResourceManager.GetString("Engrave_92", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_93() As String
            Get
                Return ResourceManager.GetString("Engrave_93", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_94() As String
            Get
                Return ResourceManager.GetString("Engrave_94", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_95() As String
            Get
                Return ResourceManager.GetString("Engrave_95", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_96() As String
            Get
                Return ResourceManager.GetString("Engrave_96", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_97() As String
            Get
                Return ResourceManager.GetString("Engrave_97", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_98() As String
            Get
                Return ResourceManager.GetString("Engrave_98", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Engrave_99() As String
            Get
                Return ResourceManager.GetString("Engrave_99", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
