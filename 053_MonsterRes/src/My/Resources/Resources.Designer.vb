Option Strict On
Option Explicit On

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MonsterRes.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property Monster_10() As String
            Get
                Return ResourceManager.GetString("Monster_10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_100() As String
            Get
                Return ResourceManager.GetString("Monster_100", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_101() As String
            Get
                Return ResourceManager.GetString("Monster_101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_102() As String
            Get
                Return ResourceManager.GetString("Monster_102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_103() As String
            Get
                Return ResourceManager.GetString("Monster_103", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_104() As String
            Get
                Return ResourceManager.GetString("Monster_104", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_105() As String
            Get
                Return ResourceManager.GetString("Monster_105", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_106() As String
            Get
                Return ResourceManager.GetString("Monster_106", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_107() As String
            Get
                Return ResourceManager.GetString("Monster_107", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_108() As String
            Get
                Return ResourceManager.GetString("Monster_108", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_109() As String
            Get
                Return ResourceManager.GetString("Monster_109", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_11() As String
            Get
                Return ResourceManager.GetString("Monster_11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_110() As String
            Get
                Return ResourceManager.GetString("Monster_110", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_111() As String
            Get
                Return ResourceManager.GetString("Monster_111", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_112() As String
            Get
                Return ResourceManager.GetString("Monster_112", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_113() As String
            Get
                Return ResourceManager.GetString("Monster_113", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_114() As String
            Get
                Return ResourceManager.GetString("Monster_114", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_115() As String
            Get
                Return ResourceManager.GetString("Monster_115", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_116() As String
            Get
                Return ResourceManager.GetString("Monster_116", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_117() As String
            Get
                Return ResourceManager.GetString("Monster_117", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_118() As String
            Get
                Return ResourceManager.GetString("Monster_118", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_119() As String
            Get
                Return ResourceManager.GetString("Monster_119", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_12() As String
            Get
                Return ResourceManager.GetString("Monster_12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_120() As String
            Get
                Return ResourceManager.GetString("Monster_120", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_121() As String
            Get
                Return ResourceManager.GetString("Monster_121", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_122() As String
            Get
                Return ResourceManager.GetString("Monster_122", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_123() As String
            Get
                Return ResourceManager.GetString("Monster_123", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_124() As String
            Get
                Return ResourceManager.GetString("Monster_124", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_125() As String
            Get
                Return ResourceManager.GetString("Monster_125", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_126() As String
            Get
                Return ResourceManager.GetString("Monster_126", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_127() As String
            Get
                Return ResourceManager.GetString("Monster_127", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_128() As String
            Get
                Return ResourceManager.GetString("Monster_128", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_129() As String
            Get
                Return ResourceManager.GetString("Monster_129", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_13() As String
            Get
                Return ResourceManager.GetString("Monster_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_130() As String
            Get
                Return ResourceManager.GetString("Monster_130", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_131() As String
            Get
                Return ResourceManager.GetString("Monster_131", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_132() As String
            Get
                Return ResourceManager.GetString("Monster_132", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_133() As String
            Get
                Return ResourceManager.GetString("Monster_133", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_134() As String
            Get
                Return ResourceManager.GetString("Monster_134", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_135() As String
            Get
                Return ResourceManager.GetString("Monster_135", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_136() As String
            Get
                Return ResourceManager.GetString("Monster_136", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_137() As String
            Get
                Return ResourceManager.GetString("Monster_137", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_138() As String
            Get
                Return ResourceManager.GetString("Monster_138", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_139() As String
            Get
                Return ResourceManager.GetString("Monster_139", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_14() As String
            Get
                Return ResourceManager.GetString("Monster_14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_140() As String
            Get
                Return ResourceManager.GetString("Monster_140", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_141() As String
            Get
                Return ResourceManager.GetString("Monster_141", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_142() As String
            Get
                Return ResourceManager.GetString("Monster_142", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_143() As String
            Get
                Return ResourceManager.GetString("Monster_143", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_144() As String
            Get
                Return ResourceManager.GetString("Monster_144", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_145() As String
            Get
                Return ResourceManager.GetString("Monster_145", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_146() As String
            Get
                Return ResourceManager.GetString("Monster_146", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_147() As String
            Get
                Return ResourceManager.GetString("Monster_147", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_148() As String
            Get
                Return ResourceManager.GetString("Monster_148", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_149() As String
            Get
                Return ResourceManager.GetString("Monster_149", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_15() As String
            Get
                Return ResourceManager.GetString("Monster_15", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_150() As String
            Get
                Return ResourceManager.GetString("Monster_150", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_151() As String
            Get
                Return ResourceManager.GetString("Monster_151", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_152() As String
            Get
                Return ResourceManager.GetString("Monster_152", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_153() As String
            Get
                Return ResourceManager.GetString("Monster_153", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_154() As String
            Get
                Return ResourceManager.GetString("Monster_154", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_155() As String
            Get
                Return ResourceManager.GetString("Monster_155", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_156() As String
            Get
                Return ResourceManager.GetString("Monster_156", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_157() As String
            Get
                Return ResourceManager.GetString("Monster_157", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_158() As String
            Get
                Return ResourceManager.GetString("Monster_158", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_159() As String
            Get
                Return ResourceManager.GetString("Monster_159", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_16() As String
            Get
                Return ResourceManager.GetString("Monster_16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_160() As String
            Get
                Return ResourceManager.GetString("Monster_160", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_161() As String
            Get
                Return ResourceManager.GetString("Monster_161", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_162() As String
            Get
                Return ResourceManager.GetString("Monster_162", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_163() As String
            Get
                Return ResourceManager.GetString("Monster_163", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_164() As String
            Get
                Return ResourceManager.GetString("Monster_164", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_165() As String
            Get
                Return ResourceManager.GetString("Monster_165", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_166() As String
            Get
                Return ResourceManager.GetString("Monster_166", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_167() As String
            Get
                Return ResourceManager.GetString("Monster_167", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_168() As String
            Get
                Return ResourceManager.GetString("Monster_168", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_169() As String
            Get
                Return ResourceManager.GetString("Monster_169", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_17() As String
            Get
                Return ResourceManager.GetString("Monster_17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_170() As String
            Get
                Return ResourceManager.GetString("Monster_170", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_171() As String
            Get
                Return ResourceManager.GetString("Monster_171", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_172() As String
            Get
                Return ResourceManager.GetString("Monster_172", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_173() As String
            Get
                Return ResourceManager.GetString("Monster_173", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_174() As String
            Get
                Return ResourceManager.GetString("Monster_174", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_175() As String
            Get
                Return ResourceManager.GetString("Monster_175", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_176() As String
            Get
                Return ResourceManager.GetString("Monster_176", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_177() As String
            Get
                Return ResourceManager.GetString("Monster_177", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_178() As String
            Get
                Return ResourceManager.GetString("Monster_178", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_179() As String
            Get
                Return ResourceManager.GetString("Monster_179", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_18() As String
            Get
                Return ResourceManager.GetString("Monster_18", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_180() As String
            Get
                Return ResourceManager.GetString("Monster_180", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_181() As String
            Get
                Return ResourceManager.GetString("Monster_181", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_182() As String
            Get
                Return ResourceManager.GetString("Monster_182", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_183() As String
            Get
                Return ResourceManager.GetString("Monster_183", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_184() As String
            Get
                Return ResourceManager.GetString("Monster_184", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_185() As String
            Get
                Return ResourceManager.GetString("Monster_185", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_186() As String
            Get
                Return ResourceManager.GetString("Monster_186", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_187() As String
            Get
                Return ResourceManager.GetString("Monster_187", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_188() As String
            Get
                Return ResourceManager.GetString("Monster_188", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_189() As String
            Get
                Return ResourceManager.GetString("Monster_189", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_19() As String
            Get
                Return ResourceManager.GetString("Monster_19", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_190() As String
            Get
                Return ResourceManager.GetString("Monster_190", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_191() As String
            Get
                Return ResourceManager.GetString("Monster_191", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_2() As String
            Get
                Return ResourceManager.GetString("Monster_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_20() As String
            Get
                Return ResourceManager.GetString("Monster_20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_21() As String
            Get
                Return ResourceManager.GetString("Monster_21", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_22() As String
            Get
                Return ResourceManager.GetString("Monster_22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_23() As String
            Get
                Return ResourceManager.GetString("Monster_23", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_24() As String
            Get
                Return ResourceManager.GetString("Monster_24", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_25() As String
            Get
                Return ResourceManager.GetString("Monster_25", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_26() As String
            Get
                Return ResourceManager.GetString("Monster_26", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_27() As String
            Get
                Return ResourceManager.GetString("Monster_27", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_28() As String
            Get
                Return ResourceManager.GetString("Monster_28", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_29() As String
            Get
                Return ResourceManager.GetString("Monster_29", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_3() As String
            Get
                Return ResourceManager.GetString("Monster_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_30() As String
            Get
                Return ResourceManager.GetString("Monster_30", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_31() As String
            Get
                Return ResourceManager.GetString("Monster_31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_32() As String
            Get
                Return ResourceManager.GetString("Monster_32", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_33() As String
            Get
                Return ResourceManager.GetString("Monster_33", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_34() As String
            Get
                Return ResourceManager.GetString("Monster_34", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_35() As String
            Get
                Return ResourceManager.GetString("Monster_35", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_36() As String
            Get
                Return ResourceManager.GetString("Monster_36", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_37() As String
            Get
                Return ResourceManager.GetString("Monster_37", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_38() As String
            Get
                Return ResourceManager.GetString("Monster_38", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_39() As String
            Get
                Return ResourceManager.GetString("Monster_39", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_4() As String
            Get
                Return ResourceManager.GetString("Monster_4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_40() As String
            Get
                Return ResourceManager.GetString("Monster_40", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_41() As String
            Get
                Return ResourceManager.GetString("Monster_41", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_42() As String
            Get
                Return ResourceManager.GetString("Monster_42", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_43() As String
            Get
                Return ResourceManager.GetString("Monster_43", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_44() As String
            Get
                Return ResourceManager.GetString("Monster_44", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_45() As String
            Get
                Return ResourceManager.GetString("Monster_45", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_46() As String
            Get
                Return ResourceManager.GetString("Monster_46", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_47() As String
            Get
                Return ResourceManager.GetString("Monster_47", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_48() As String
            Get
                Return ResourceManager.GetString("Monster_48", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_49() As String
            Get
                Return ResourceManager.GetString("Monster_49", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_5() As String
            Get
                Return ResourceManager.GetString("Monster_5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_50() As String
            Get
                Return ResourceManager.GetString("Monster_50", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_51() As String
            Get
                Return ResourceManager.GetString("Monster_51", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_52() As String
            Get
                Return ResourceManager.GetString("Monster_52", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_53() As String
            Get
                Return ResourceManager.GetString("Monster_53", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_54() As String
            Get
                Return ResourceManager.GetString("Monster_54", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_55() As String
            Get
                Return ResourceManager.GetString("Monster_55", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_56() As String
            Get
                Return ResourceManager.GetString("Monster_56", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_57() As String
            Get
                Return ResourceManager.GetString("Monster_57", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_58() As String
            Get
                Return ResourceManager.GetString("Monster_58", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_59() As String
            Get
                Return ResourceManager.GetString("Monster_59", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_6() As String
            Get
                Return ResourceManager.GetString("Monster_6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_60() As String
            Get
                Return ResourceManager.GetString("Monster_60", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_61() As String
            Get
                Return ResourceManager.GetString("Monster_61", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_62() As String
            Get
                Return ResourceManager.GetString("Monster_62", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_63() As String
            Get
                Return ResourceManager.GetString("Monster_63", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_64() As String
            Get
                Return ResourceManager.GetString("Monster_64", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_65() As String
            Get
                Return ResourceManager.GetString("Monster_65", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_66() As String
            Get
                Return ResourceManager.GetString("Monster_66", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_67() As String
            Get
                Return ResourceManager.GetString("Monster_67", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_68() As String
            Get
                Return ResourceManager.GetString("Monster_68", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_69() As String
            Get
                Return ResourceManager.GetString("Monster_69", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_7() As String
            Get
                Return ResourceManager.GetString("Monster_7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_70() As String
            Get
                Return ResourceManager.GetString("Monster_70", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_71() As String
            Get
                Return ResourceManager.GetString("Monster_71", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_72() As String
            Get
                Return ResourceManager.GetString("Monster_72", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_73() As String
            Get
                Return ResourceManager.GetString("Monster_73", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_74() As String
            Get
                Return ResourceManager.GetString("Monster_74", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_75() As String
            Get
                Return ResourceManager.GetString("Monster_75", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_76() As String
            Get
                Return ResourceManager.GetString("Monster_76", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_77() As String
            Get
                Return ResourceManager.GetString("Monster_77", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_78() As String
            Get
                Return ResourceManager.GetString("Monster_78", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_79() As String
            Get
                Return ResourceManager.GetString("Monster_79", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_8() As String
            Get
                Return ResourceManager.GetString("Monster_8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_80() As String
            Get
                Return ResourceManager.GetString("Monster_80", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_81() As String
            Get
                Return ResourceManager.GetString("Monster_81", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_82() As String
            Get
                Return ResourceManager.GetString("Monster_82", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_83() As String
            Get
                Return ResourceManager.GetString("Monster_83", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_84() As String
            Get
                Return ResourceManager.GetString("Monster_84", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_85() As String
            Get
                Return ResourceManager.GetString("Monster_85", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_86() As String
            Get
                Return ResourceManager.GetString("Monster_86", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_87() As String
            Get
                Return ResourceManager.GetString("Monster_87", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_88() As String
            Get
                Return ResourceManager.GetString("Monster_88", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_89() As String
            Get
                Return ResourceManager.GetString("Monster_89", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_9() As String
            Get
                Return ResourceManager.GetString("Monster_9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_90() As String
            Get
                Return ResourceManager.GetString("Monster_90", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_91() As String
            Get
                Return ResourceManager.GetString("Monster_91", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_92() As String
            Get
                Return ResourceManager.GetString("Monster_92", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_93() As String
            Get
                Return ResourceManager.GetString("Monster_93", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_94() As String
            Get
                Return ResourceManager.GetString("Monster_94", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_95() As String
            Get
                Return ResourceManager.GetString("Monster_95", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_96() As String
            Get
                Return ResourceManager.GetString("Monster_96", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_97() As String
            Get
                Return ResourceManager.GetString("Monster_97", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_98() As String
            Get
                Return ResourceManager.GetString("Monster_98", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Monster_99() As String
            Get
                Return ResourceManager.GetString("Monster_99", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
