Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.Brasalio.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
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

        Friend ReadOnly Property IDS_002() As String
            Get
                Return ResourceManager.GetString("IDS_002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_004() As String
            Get
                Return ResourceManager.GetString("IDS_004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_005() As String
            Get
                Return ResourceManager.GetString("IDS_005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_006() As String
            Get
                Return ResourceManager.GetString("IDS_006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_007() As String
            Get
                Return ResourceManager.GetString("IDS_007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_008() As String
            Get
                Return ResourceManager.GetString("IDS_008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_009() As String
            Get
                Return ResourceManager.GetString("IDS_009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_010() As String
            Get
                Return ResourceManager.GetString("IDS_010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_011() As String
            Get
                Return ResourceManager.GetString("IDS_011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_012() As String
            Get
                Return ResourceManager.GetString("IDS_012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_013() As String
            Get
                Return ResourceManager.GetString("IDS_013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_014() As String
            Get
                Return ResourceManager.GetString("IDS_014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_015() As String
            Get
                Return ResourceManager.GetString("IDS_015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_022() As String
            Get
                Return ResourceManager.GetString("IDS_022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_023() As String
            Get
                Return ResourceManager.GetString("IDS_023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_024() As String
            Get
                Return ResourceManager.GetString("IDS_024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_025() As String
            Get
                Return ResourceManager.GetString("IDS_025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_026() As String
            Get
                Return ResourceManager.GetString("IDS_026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_027() As String
            Get
                Return ResourceManager.GetString("IDS_027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_029() As String
            Get
                Return ResourceManager.GetString("IDS_029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_030() As String
            Get
                Return ResourceManager.GetString("IDS_030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_031() As String
            Get
                Return ResourceManager.GetString("IDS_031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_032() As String
            Get
                Return ResourceManager.GetString("IDS_032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_033() As String
            Get
                Return ResourceManager.GetString("IDS_033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_034() As String
            Get
                Return ResourceManager.GetString("IDS_034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_035() As String
            Get
                Return ResourceManager.GetString("IDS_035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_036() As String
            Get
                Return ResourceManager.GetString("IDS_036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_037() As String
            Get
                Return ResourceManager.GetString("IDS_037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_038() As String
            Get
                Return ResourceManager.GetString("IDS_038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_039() As String
            Get
                Return ResourceManager.GetString("IDS_039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_040() As String
            Get
                Return ResourceManager.GetString("IDS_040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_041() As String
            Get
                Return ResourceManager.GetString("IDS_041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_043() As String
            Get
                Return ResourceManager.GetString("IDS_043", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_045() As String
            Get
                Return ResourceManager.GetString("IDS_045", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_046() As String
            Get
                Return ResourceManager.GetString("IDS_046", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_047() As String
            Get
                Return ResourceManager.GetString("IDS_047", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_048() As String
            Get
                Return ResourceManager.GetString("IDS_048", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_049() As String
            Get
                Return ResourceManager.GetString("IDS_049", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_050() As String
            Get
                Return ResourceManager.GetString("IDS_050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_051() As String
            Get
                Return ResourceManager.GetString("IDS_051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_052() As String
            Get
                Return ResourceManager.GetString("IDS_052", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_053() As String
            Get
                Return ResourceManager.GetString("IDS_053", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_055() As String
            Get
                Return ResourceManager.GetString("IDS_055", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_056() As String
            Get
                Return ResourceManager.GetString("IDS_056", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_058() As String
            Get
                Return ResourceManager.GetString("IDS_058", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_059() As String
            Get
                Return ResourceManager.GetString("IDS_059", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_060() As String
            Get
                Return ResourceManager.GetString("IDS_060", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_061() As String
            Get
                Return ResourceManager.GetString("IDS_061", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_062() As String
            Get
                Return ResourceManager.GetString("IDS_062", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_064() As String
            Get
                Return ResourceManager.GetString("IDS_064", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_065() As String
            Get
                Return ResourceManager.GetString("IDS_065", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_070() As String
            Get
                Return ResourceManager.GetString("IDS_070", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_071() As String
            Get
                Return ResourceManager.GetString("IDS_071", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_072() As String
            Get
                Return ResourceManager.GetString("IDS_072", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_073() As String
            Get
                Return ResourceManager.GetString("IDS_073", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_074() As String
            Get
                Return ResourceManager.GetString("IDS_074", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_075() As String
            Get
                Return ResourceManager.GetString("IDS_075", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_076() As String
            Get
                Return ResourceManager.GetString("IDS_076", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_077() As String
            Get
                Return ResourceManager.GetString("IDS_077", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_078() As String
            Get
                Return ResourceManager.GetString("IDS_078", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_079() As String
            Get
                Return ResourceManager.GetString("IDS_079", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_084() As String
            Get
                Return ResourceManager.GetString("IDS_084", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_085() As String
            Get
                Return ResourceManager.GetString("IDS_085", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_087() As String
            Get
                Return ResourceManager.GetString("IDS_087", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_088() As String
            Get
                Return ResourceManager.GetString("IDS_088", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_089() As String
            Get
                Return ResourceManager.GetString("IDS_089", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_090() As String
            Get
                Return ResourceManager.GetString("IDS_090", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_091() As String
            Get
                Return ResourceManager.GetString("IDS_091", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_092() As String
            Get
                Return ResourceManager.GetString("IDS_092", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_093() As String
            Get
                Return ResourceManager.GetString("IDS_093", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_095() As String
            Get
                Return ResourceManager.GetString("IDS_095", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_097() As String
            Get
                Return ResourceManager.GetString("IDS_097", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_098() As String
            Get
                Return ResourceManager.GetString("IDS_098", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_099() As String
            Get
                Return ResourceManager.GetString("IDS_099", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_100() As String
            Get
                Return ResourceManager.GetString("IDS_100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_101() As String
            Get
                Return ResourceManager.GetString("IDS_101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_102() As String
            Get
                Return ResourceManager.GetString("IDS_102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_103() As String
            Get
                Return ResourceManager.GetString("IDS_103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_104() As String
            Get
                Return ResourceManager.GetString("IDS_104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_105() As String
            Get
                Return ResourceManager.GetString("IDS_105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_106() As String
            Get
                Return ResourceManager.GetString("IDS_106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_107() As String
            Get
                Return ResourceManager.GetString("IDS_107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_108() As String
            Get
                Return ResourceManager.GetString("IDS_108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_109() As String
            Get
                Return ResourceManager.GetString("IDS_109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_110() As String
            Get
                Return ResourceManager.GetString("IDS_110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_111() As String
            Get
                Return ResourceManager.GetString("IDS_111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_112() As String
            Get
                Return ResourceManager.GetString("IDS_112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_113() As String
            Get
                Return ResourceManager.GetString("IDS_113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_114() As String
            Get
                Return ResourceManager.GetString("IDS_114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_115() As String
            Get
                Return ResourceManager.GetString("IDS_115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_116() As String
            Get
                Return ResourceManager.GetString("IDS_116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_117() As String
            Get
                Return ResourceManager.GetString("IDS_117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_118() As String
            Get
                Return ResourceManager.GetString("IDS_118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_119() As String
            Get
                Return ResourceManager.GetString("IDS_119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_120() As String
            Get
                Return ResourceManager.GetString("IDS_120", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_121() As String
            Get
                Return ResourceManager.GetString("IDS_121", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_122() As String
            Get
                Return ResourceManager.GetString("IDS_122", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_123() As String
            Get
                Return ResourceManager.GetString("IDS_123", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_124() As String
            Get
                Return ResourceManager.GetString("IDS_124", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_125() As String
            Get
                Return ResourceManager.GetString("IDS_125", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_126() As String
            Get
                Return ResourceManager.GetString("IDS_126", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_127() As String
            Get
                Return ResourceManager.GetString("IDS_127", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_132() As String
            Get
                Return ResourceManager.GetString("IDS_132", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_134() As String
            Get
                Return ResourceManager.GetString("IDS_134", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_135() As String
            Get
                Return ResourceManager.GetString("IDS_135", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_136() As String
            Get
                Return ResourceManager.GetString("IDS_136", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_138() As String
            Get
                Return ResourceManager.GetString("IDS_138", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_139() As String
            Get
                Return ResourceManager.GetString("IDS_139", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_140() As String
            Get
                Return ResourceManager.GetString("IDS_140", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_141() As String
            Get
                Return ResourceManager.GetString("IDS_141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_142() As String
            Get
                Return ResourceManager.GetString("IDS_142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_143() As String
            Get
                Return ResourceManager.GetString("IDS_143", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_144() As String
            Get
                Return ResourceManager.GetString("IDS_144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_145() As String
            Get
                Return ResourceManager.GetString("IDS_145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_147() As String
            Get
                Return ResourceManager.GetString("IDS_147", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_148() As String
            Get
                Return ResourceManager.GetString("IDS_148", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_149() As String
            Get
                Return ResourceManager.GetString("IDS_149", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_150() As String
            Get
                Return ResourceManager.GetString("IDS_150", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_151() As String
            Get
                Return ResourceManager.GetString("IDS_151", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_152() As String
            Get
                Return ResourceManager.GetString("IDS_152", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_153() As String
            Get
                Return ResourceManager.GetString("IDS_153", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_154() As String
            Get
                Return ResourceManager.GetString("IDS_154", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_155() As String
            Get
                Return ResourceManager.GetString("IDS_155", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_156() As String
            Get
                Return ResourceManager.GetString("IDS_156", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_157() As String
            Get
                Return ResourceManager.GetString("IDS_157", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_158() As String
            Get
                Return ResourceManager.GetString("IDS_158", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_159() As String
            Get
                Return ResourceManager.GetString("IDS_159", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_161() As String
            Get
                Return ResourceManager.GetString("IDS_161", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_163() As String
            Get
                Return ResourceManager.GetString("IDS_163", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_165() As String
            Get
                Return ResourceManager.GetString("IDS_165", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_166() As String
            Get
                Return ResourceManager.GetString("IDS_166", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_167() As String
            Get
                Return ResourceManager.GetString("IDS_167", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_168() As String
            Get
                Return ResourceManager.GetString("IDS_168", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_169() As String
            Get
                Return ResourceManager.GetString("IDS_169", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_170() As String
            Get
                Return ResourceManager.GetString("IDS_170", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_171() As String
            Get
                Return ResourceManager.GetString("IDS_171", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_173() As String
            Get
                Return ResourceManager.GetString("IDS_173", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_174() As String
            Get
                Return ResourceManager.GetString("IDS_174", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_175() As String
            Get
                Return ResourceManager.GetString("IDS_175", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_176() As String
            Get
                Return ResourceManager.GetString("IDS_176", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_177() As String
            Get
                Return ResourceManager.GetString("IDS_177", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_178() As String
            Get
                Return ResourceManager.GetString("IDS_178", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_179() As String
            Get
                Return ResourceManager.GetString("IDS_179", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_180() As String
            Get
                Return ResourceManager.GetString("IDS_180", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_181() As String
            Get
                Return ResourceManager.GetString("IDS_181", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_182() As String
            Get
                Return ResourceManager.GetString("IDS_182", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_184() As String
            Get
                Return ResourceManager.GetString("IDS_184", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_185() As String
            Get
                Return ResourceManager.GetString("IDS_185", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_186() As String
            Get
                Return ResourceManager.GetString("IDS_186", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_187() As String
            Get
                Return ResourceManager.GetString("IDS_187", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_188() As String
            Get
                Return ResourceManager.GetString("IDS_188", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_189() As String
            Get
                Return ResourceManager.GetString("IDS_189", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_192() As String
            Get
                Return ResourceManager.GetString("IDS_192", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_193() As String
            Get
                Return ResourceManager.GetString("IDS_193", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_194() As String
            Get
                Return ResourceManager.GetString("IDS_194", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_195() As String
            Get
                Return ResourceManager.GetString("IDS_195", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_196() As String
            Get
                Return ResourceManager.GetString("IDS_196", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_197() As String
            Get
                Return ResourceManager.GetString("IDS_197", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_198() As String
            Get
                Return ResourceManager.GetString("IDS_198", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_199() As String
            Get
                Return ResourceManager.GetString("IDS_199", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_200() As String
            Get
                Return ResourceManager.GetString("IDS_200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_201() As String
            Get
                Return ResourceManager.GetString("IDS_201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_202() As String
            Get
                Return ResourceManager.GetString("IDS_202", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_205() As String
            Get
                Return ResourceManager.GetString("IDS_205", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_206() As String
            Get
                Return ResourceManager.GetString("IDS_206", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_213() As String
            Get
                Return ResourceManager.GetString("IDS_213", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_214() As String
            Get
                Return ResourceManager.GetString("IDS_214", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_215() As String
            Get
                Return ResourceManager.GetString("IDS_215", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_216() As String
            Get
                Return ResourceManager.GetString("IDS_216", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_217() As String
            Get
                Return ResourceManager.GetString("IDS_217", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_220() As String
            Get
                Return ResourceManager.GetString("IDS_220", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_222() As String
            Get
                Return ResourceManager.GetString("IDS_222", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_223() As String
            Get
                Return ResourceManager.GetString("IDS_223", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_224() As String
            Get
                Return ResourceManager.GetString("IDS_224", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_225() As String
            Get
                Return ResourceManager.GetString("IDS_225", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_226() As String
            Get
                Return ResourceManager.GetString("IDS_226", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_227() As String
            Get
                Return ResourceManager.GetString("IDS_227", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_228() As String
            Get
                Return ResourceManager.GetString("IDS_228", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_AngleBetweenPasses() As String
            Get
                Return ResourceManager.GetString("IDS_AngleBetweenPasses", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ChamferDepthCannotBeCalculated() As String
            Get
                Return ResourceManager.GetString("IDS_ChamferDepthCannotBeCalculated", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ClosedTrimmingFeature() As String
            Get
                Return ResourceManager.GetString("IDS_ClosedTrimmingFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_CrossAngle() As String
            Get
                Return ResourceManager.GetString("IDS_CrossAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_CuttingStrategy() As String
            Get
                Return ResourceManager.GetString("IDS_CuttingStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DepthOfCut() As String
            Get
                Return ResourceManager.GetString("IDS_DepthOfCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DieCannotUsedClosedFeatures() As String
            Get
                Return ResourceManager.GetString("IDS_DieCannotUsedClosedFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DieCannotUsedOpenedFeatures() As String
            Get
                Return ResourceManager.GetString("IDS_DieCannotUsedOpenedFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DistanceGreaterDiameter() As String
            Get
                Return ResourceManager.GetString("IDS_DistanceGreaterDiameter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DistanceGreaterRadius() As String
            Get
                Return ResourceManager.GetString("IDS_DistanceGreaterRadius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_EdmEntryExitDistance() As String
            Get
                Return ResourceManager.GetString("IDS_EdmEntryExitDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_EdmEntryExitNormal() As String
            Get
                Return ResourceManager.GetString("IDS_EdmEntryExitNormal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_EdmEntryExitRadius() As String
            Get
                Return ResourceManager.GetString("IDS_EdmEntryExitRadius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_EdmEntryExitTangent() As String
            Get
                Return ResourceManager.GetString("IDS_EdmEntryExitTangent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_EntryExitErrorThreadAtAnAngle() As String
            Get
                Return ResourceManager.GetString("IDS_EntryExitErrorThreadAtAnAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_EntryExitErrorTurnWhileBurn() As String
            Get
                Return ResourceManager.GetString("IDS_EntryExitErrorTurnWhileBurn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_EntryRadiusError() As String
            Get
                Return ResourceManager.GetString("IDS_EntryRadiusError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorAngleNotInRange() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorAngleNotInRange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorCutOffStrategy() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorCutOffStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorFeatureInput() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorFeatureInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorFileName() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorFileName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorIndexAngleInput() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorIndexAngleInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorLeadOutAngleCannotBeSmallerThanChamferAngle() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorLeadOutAngleCannotBeSmallerThanChamferAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorPositiveValue() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorPositiveValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorStartDeltaZEndDeltaZ() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorStartDeltaZEndDeltaZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorStrictlyPositiveValue() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorStrictlyPositiveValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorToolPositionOnCheckSurfaces() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorToolPositionOnCheckSurfaces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorTopZBottomZ() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorTopZBottomZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ErrorZeroValue() As String
            Get
                Return ResourceManager.GetString("IDS_ErrorZeroValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_FaceMillWarning() As String
            Get
                Return ResourceManager.GetString("IDS_FaceMillWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_FirstDepthOfCut() As String
            Get
                Return ResourceManager.GetString("IDS_FirstDepthOfCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_FlatAngle() As String
            Get
                Return ResourceManager.GetString("IDS_FlatAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_Head() As String
            Get
                Return ResourceManager.GetString("IDS_Head", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_HelicalAngle() As String
            Get
                Return ResourceManager.GetString("IDS_HelicalAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_HorizontalAngleofAxis() As String
            Get
                Return ResourceManager.GetString("IDS_HorizontalAngleofAxis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_InLineAngle() As String
            Get
                Return ResourceManager.GetString("IDS_InLineAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_InvalidCTExpertMachineName() As String
            Get
                Return ResourceManager.GetString("IDS_InvalidCTExpertMachineName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_LateralDistance() As String
            Get
                Return ResourceManager.GetString("IDS_LateralDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_LeadDistanceWithNCComp() As String
            Get
                Return ResourceManager.GetString("IDS_LeadDistanceWithNCComp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_LeadInDistance() As String
            Get
                Return ResourceManager.GetString("IDS_LeadInDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_LeadInRadius() As String
            Get
                Return ResourceManager.GetString("IDS_LeadInRadius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_LeadOutDistance() As String
            Get
                Return ResourceManager.GetString("IDS_LeadOutDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_LeadOutRadius() As String
            Get
                Return ResourceManager.GetString("IDS_LeadOutRadius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_LoweNozzleBelow() As String
            Get
                Return ResourceManager.GetString("IDS_LoweNozzleBelow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MachiningDirection() As String
            Get
                Return ResourceManager.GetString("IDS_MachiningDirection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaxDiameter() As String
            Get
                Return ResourceManager.GetString("IDS_MaxDiameter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaxDiameterError() As String
            Get
                Return ResourceManager.GetString("IDS_MaxDiameterError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaximumDepthOfCut() As String
            Get
                Return ResourceManager.GetString("IDS_MaximumDepthOfCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaximumRadius() As String
            Get
                Return ResourceManager.GetString("IDS_MaximumRadius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaximumWidth() As String
            Get
                Return ResourceManager.GetString("IDS_MaximumWidth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaxStepOverDistance() As String
            Get
                Return ResourceManager.GetString("IDS_MaxStepOverDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaxStepOverOfDiameter() As String
            Get
                Return ResourceManager.GetString("IDS_MaxStepOverOfDiameter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaxStepPercentOfDiameter() As String
            Get
                Return ResourceManager.GetString("IDS_MaxStepPercentOfDiameter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaxStepSurfRatio() As String
            Get
                Return ResourceManager.GetString("IDS_MaxStepSurfRatio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaxThreadDiameterError() As String
            Get
                Return ResourceManager.GetString("IDS_MaxThreadDiameterError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaxTrochoidalCheck() As String
            Get
                Return ResourceManager.GetString("IDS_MaxTrochoidalCheck", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MaxTrochoidalCheckFix() As String
            Get
                Return ResourceManager.GetString("IDS_MaxTrochoidalCheckFix", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinDiameter() As String
            Get
                Return ResourceManager.GetString("IDS_MinDiameter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinDiameterError() As String
            Get
                Return ResourceManager.GetString("IDS_MinDiameterError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinimumAngle() As String
            Get
                Return ResourceManager.GetString("IDS_MinimumAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinimumDepthOfCut() As String
            Get
                Return ResourceManager.GetString("IDS_MinimumDepthOfCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinimumRadius() As String
            Get
                Return ResourceManager.GetString("IDS_MinimumRadius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinimumWidth() As String
            Get
                Return ResourceManager.GetString("IDS_MinimumWidth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinMaxAngle() As String
            Get
                Return ResourceManager.GetString("IDS_MinMaxAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinNumberofPasses() As String
            Get
                Return ResourceManager.GetString("IDS_MinNumberofPasses", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinTrochoidalCheck() As String
            Get
                Return ResourceManager.GetString("IDS_MinTrochoidalCheck", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MinTrochoidalCheckFix() As String
            Get
                Return ResourceManager.GetString("IDS_MinTrochoidalCheckFix", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_NoFontSelectedError() As String
            Get
                Return ResourceManager.GetString("IDS_NoFontSelectedError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_NormalDistance() As String
            Get
                Return ResourceManager.GetString("IDS_NormalDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_NullFeedSpeed() As String
            Get
                Return ResourceManager.GetString("IDS_NullFeedSpeed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_NullMaximumFeedrate() As String
            Get
                Return ResourceManager.GetString("IDS_NullMaximumFeedrate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_NumberofPasses() As String
            Get
                Return ResourceManager.GetString("IDS_NumberofPasses", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_OnlyPlungeEntryWithCylindricalInterpolation() As String
            Get
                Return ResourceManager.GetString("IDS_OnlyPlungeEntryWithCylindricalInterpolation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_OnlyUpExitWithCylindricalInterpolation() As String
            Get
                Return ResourceManager.GetString("IDS_OnlyUpExitWithCylindricalInterpolation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_OpenClosedFeatureSelected() As String
            Get
                Return ResourceManager.GetString("IDS_OpenClosedFeatureSelected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_OptimalCuttingAngle() As String
            Get
                Return ResourceManager.GetString("IDS_OptimalCuttingAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_PocketOnOpenedFeatures() As String
            Get
                Return ResourceManager.GetString("IDS_PocketOnOpenedFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_PocketRoughPasses() As String
            Get
                Return ResourceManager.GetString("IDS_PocketRoughPasses", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_PrimaryDistanceNotZero() As String
            Get
                Return ResourceManager.GetString("IDS_PrimaryDistanceNotZero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ProfileMustBeClosed() As String
            Get
                Return ResourceManager.GetString("IDS_ProfileMustBeClosed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_PunchCannotUsedOpenedFeatures() As String
            Get
                Return ResourceManager.GetString("IDS_PunchCannotUsedOpenedFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_RampAngle() As String
            Get
                Return ResourceManager.GetString("IDS_RampAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_RetractLengthError() As String
            Get
                Return ResourceManager.GetString("IDS_RetractLengthError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_RoughStockAllowance() As String
            Get
                Return ResourceManager.GetString("IDS_RoughStockAllowance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_RoughStockAllowanceFix() As String
            Get
                Return ResourceManager.GetString("IDS_RoughStockAllowanceFix", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_RoughStockAllowanceFix2() As String
            Get
                Return ResourceManager.GetString("IDS_RoughStockAllowanceFix2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SecondaryDistanceNotZero() As String
            Get
                Return ResourceManager.GetString("IDS_SecondaryDistanceNotZero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SelectValidProfile() As String
            Get
                Return ResourceManager.GetString("IDS_SelectValidProfile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SettingCannotbeZero() As String
            Get
                Return ResourceManager.GetString("IDS_SettingCannotbeZero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SimulationLength() As String
            Get
                Return ResourceManager.GetString("IDS_SimulationLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SimulationRadius() As String
            Get
                Return ResourceManager.GetString("IDS_SimulationRadius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SpiralMove() As String
            Get
                Return ResourceManager.GetString("IDS_SpiralMove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StartDepthCheck() As String
            Get
                Return ResourceManager.GetString("IDS_StartDepthCheck", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StartDepthCheckFixStartDepth() As String
            Get
                Return ResourceManager.GetString("IDS_StartDepthCheckFixStartDepth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StartDepthCheckFixTotalDepth() As String
            Get
                Return ResourceManager.GetString("IDS_StartDepthCheckFixTotalDepth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SteepAngle() As String
            Get
                Return ResourceManager.GetString("IDS_SteepAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StepEndingAngle() As String
            Get
                Return ResourceManager.GetString("IDS_StepEndingAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StepEndingDistance() As String
            Get
                Return ResourceManager.GetString("IDS_StepEndingDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StepEndSurfRatio() As String
            Get
                Return ResourceManager.GetString("IDS_StepEndSurfRatio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StepOverDistance() As String
            Get
                Return ResourceManager.GetString("IDS_StepOverDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StepOverOfDiameter() As String
            Get
                Return ResourceManager.GetString("IDS_StepOverOfDiameter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StepPercentOfDiameter() As String
            Get
                Return ResourceManager.GetString("IDS_StepPercentOfDiameter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SteptoSurfaceRatio() As String
            Get
                Return ResourceManager.GetString("IDS_SteptoSurfaceRatio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StockAllowanceTolerance() As String
            Get
                Return ResourceManager.GetString("IDS_StockAllowanceTolerance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_StockAllowanceToleranceFix() As String
            Get
                Return ResourceManager.GetString("IDS_StockAllowanceToleranceFix", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TangentDistance() As String
            Get
                Return ResourceManager.GetString("IDS_TangentDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ThicknessDraftFeatureWarning() As String
            Get
                Return ResourceManager.GetString("IDS_ThicknessDraftFeatureWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ThicknessDraftRuledFeatureWarning() As String
            Get
                Return ResourceManager.GetString("IDS_ThicknessDraftRuledFeatureWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ThicknessRuledFeatureError() As String
            Get
                Return ResourceManager.GetString("IDS_ThicknessRuledFeatureError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ToleranceStockAllowance() As String
            Get
                Return ResourceManager.GetString("IDS_ToleranceStockAllowance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ToleranceStockAllowanceFix() As String
            Get
                Return ResourceManager.GetString("IDS_ToleranceStockAllowanceFix", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TopReferenceBottom() As String
            Get
                Return ResourceManager.GetString("IDS_TopReferenceBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_Toto() As String
            Get
                Return ResourceManager.GetString("IDS_Toto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UndercutCompositeWarning() As String
            Get
                Return ResourceManager.GetString("IDS_UndercutCompositeWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UndercutToolWarning() As String
            Get
                Return ResourceManager.GetString("IDS_UndercutToolWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UpperNozzleAbove() As String
            Get
                Return ResourceManager.GetString("IDS_UpperNozzleAbove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UVDifferentThanXY() As String
            Get
                Return ResourceManager.GetString("IDS_UVDifferentThanXY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_VerticalAngleofAxis() As String
            Get
                Return ResourceManager.GetString("IDS_VerticalAngleofAxis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_WorkPieceThicknessNotZero() As String
            Get
                Return ResourceManager.GetString("IDS_WorkPieceThicknessNotZero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_WrongOffsetSideComp() As String
            Get
                Return ResourceManager.GetString("IDS_WrongOffsetSideComp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_WrongOffsetSideCompContouringSolution() As String
            Get
                Return ResourceManager.GetString("IDS_WrongOffsetSideCompContouringSolution", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_WrongOffsetSideCompSolution() As String
            Get
                Return ResourceManager.GetString("IDS_WrongOffsetSideCompSolution", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_XDepthOfCut() As String
            Get
                Return ResourceManager.GetString("IDS_XDepthOfCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_XOffsetDistance() As String
            Get
                Return ResourceManager.GetString("IDS_XOffsetDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_YOffsetDistance() As String
            Get
                Return ResourceManager.GetString("IDS_YOffsetDistance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ZDepthOfCut() As String
            Get
                Return ResourceManager.GetString("IDS_ZDepthOfCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Accuracy() As String
            Get
                Return ResourceManager.GetString("XML_Accuracy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Advanced() As String
            Get
                Return ResourceManager.GetString("XML_Advanced", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AdvancedPocketingStrategy() As String
            Get
                Return ResourceManager.GetString("XML_AdvancedPocketingStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AdvancedSettings() As String
            Get
                Return ResourceManager.GetString("XML_AdvancedSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AECI() As String
            Get
                Return ResourceManager.GetString("XML_AECI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AEFALevel() As String
            Get
                Return ResourceManager.GetString("XML_AEFALevel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AEFAReset() As String
            Get
                Return ResourceManager.GetString("XML_AEFAReset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AEFASetBit() As String
            Get
                Return ResourceManager.GetString("XML_AEFASetBit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AEFASetPort() As String
            Get
                Return ResourceManager.GetString("XML_AEFASetPort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AEFASetPulse() As String
            Get
                Return ResourceManager.GetString("XML_AEFASetPulse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AEFAWaitBit() As String
            Get
                Return ResourceManager.GetString("XML_AEFAWaitBit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AEFAWaitPort() As String
            Get
                Return ResourceManager.GetString("XML_AEFAWaitPort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AERO() As String
            Get
                Return ResourceManager.GetString("XML_AERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AERPAfterReturn() As String
            Get
                Return ResourceManager.GetString("XML_AERPAfterReturn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AERPToReturn() As String
            Get
                Return ResourceManager.GetString("XML_AERPToReturn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AESF() As String
            Get
                Return ResourceManager.GetString("XML_AESF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Approaches() As String
            Get
                Return ResourceManager.GetString("XML_Approaches", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Approximation() As String
            Get
                Return ResourceManager.GetString("XML_Approximation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_AreaClearing() As String
            Get
                Return ResourceManager.GetString("XML_AreaClearing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Automation() As String
            Get
                Return ResourceManager.GetString("XML_Automation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Autotilt() As String
            Get
                Return ResourceManager.GetString("XML_Autotilt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_BarFeed() As String
            Get
                Return ResourceManager.GetString("XML_BarFeed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Blending() As String
            Get
                Return ResourceManager.GetString("XML_Blending", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Boundary() As String
            Get
                Return ResourceManager.GetString("XML_Boundary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_BoundaryIslandFeatures() As String
            Get
                Return ResourceManager.GetString("XML_BoundaryIslandFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CheckLimit() As String
            Get
                Return ResourceManager.GetString("XML_CheckLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CheckSurface() As String
            Get
                Return ResourceManager.GetString("XML_CheckSurface", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Clearance() As String
            Get
                Return ResourceManager.GetString("XML_Clearance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Clearances() As String
            Get
                Return ResourceManager.GetString("XML_Clearances", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CMDFile() As String
            Get
                Return ResourceManager.GetString("XML_CMDFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CMDSettings() As String
            Get
                Return ResourceManager.GetString("XML_CMDSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Collars() As String
            Get
                Return ResourceManager.GetString("XML_Collars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CollarType() As String
            Get
                Return ResourceManager.GetString("XML_CollarType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CollisionCheck() As String
            Get
                Return ResourceManager.GetString("XML_CollisionCheck", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CollisionDetection() As String
            Get
                Return ResourceManager.GetString("XML_CollisionDetection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Comment() As String
            Get
                Return ResourceManager.GetString("XML_Comment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Compensation() As String
            Get
                Return ResourceManager.GetString("XML_Compensation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Compensations() As String
            Get
                Return ResourceManager.GetString("XML_Compensations", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Contour() As String
            Get
                Return ResourceManager.GetString("XML_Contour", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ContourBAxis() As String
            Get
                Return ResourceManager.GetString("XML_ContourBAxis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Corner() As String
            Get
                Return ResourceManager.GetString("XML_Corner", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CornerClearing() As String
            Get
                Return ResourceManager.GetString("XML_CornerClearing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CornerControl() As String
            Get
                Return ResourceManager.GetString("XML_CornerControl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CornerDefinition() As String
            Get
                Return ResourceManager.GetString("XML_CornerDefinition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CornerRounding() As String
            Get
                Return ResourceManager.GetString("XML_CornerRounding", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Covering() As String
            Get
                Return ResourceManager.GetString("XML_Covering", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CrossPocketFeatures() As String
            Get
                Return ResourceManager.GetString("XML_CrossPocketFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CTExpertSystem() As String
            Get
                Return ResourceManager.GetString("XML_CTExpertSystem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Curve() As String
            Get
                Return ResourceManager.GetString("XML_Curve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CurveFromSurface() As String
            Get
                Return ResourceManager.GetString("XML_CurveFromSurface", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Custom() As String
            Get
                Return ResourceManager.GetString("XML_Custom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CustomCLTab() As String
            Get
                Return ResourceManager.GetString("XML_CustomCLTab", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CutData() As String
            Get
                Return ResourceManager.GetString("XML_CutData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CutOff() As String
            Get
                Return ResourceManager.GetString("XML_CutOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CutSettings() As String
            Get
                Return ResourceManager.GetString("XML_CutSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_CuttingStrategy() As String
            Get
                Return ResourceManager.GetString("XML_CuttingStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_DecaPoint() As String
            Get
                Return ResourceManager.GetString("XML_DecaPoint", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Depth() As String
            Get
                Return ResourceManager.GetString("XML_Depth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Depths() As String
            Get
                Return ResourceManager.GetString("XML_Depths", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_DepthValues() As String
            Get
                Return ResourceManager.GetString("XML_DepthValues", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_DistanceMeasurePointPieceReference() As String
            Get
                Return ResourceManager.GetString("XML_DistanceMeasurePointPieceReference", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_DraftFeatureProperties() As String
            Get
                Return ResourceManager.GetString("XML_DraftFeatureProperties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Drill() As String
            Get
                Return ResourceManager.GetString("XML_Drill", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_DrillCycle() As String
            Get
                Return ResourceManager.GetString("XML_DrillCycle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_DriveCurve() As String
            Get
                Return ResourceManager.GetString("XML_DriveCurve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_DriveEntity() As String
            Get
                Return ResourceManager.GetString("XML_DriveEntity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Electrode() As String
            Get
                Return ResourceManager.GetString("XML_Electrode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Entry() As String
            Get
                Return ResourceManager.GetString("XML_Entry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_EntryandExitStrategies() As String
            Get
                Return ResourceManager.GetString("XML_EntryandExitStrategies", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_EntryExit() As String
            Get
                Return ResourceManager.GetString("XML_EntryExit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Events() As String
            Get
                Return ResourceManager.GetString("XML_Events", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Exit() As String
            Get
                Return ResourceManager.GetString("XML_Exit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ExternalLink() As String
            Get
                Return ResourceManager.GetString("XML_ExternalLink", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FacetoSplit() As String
            Get
                Return ResourceManager.GetString("XML_FacetoSplit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FeatureCovering() As String
            Get
                Return ResourceManager.GetString("XML_FeatureCovering", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FeatureExtension() As String
            Get
                Return ResourceManager.GetString("XML_FeatureExtension", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FeatureExtensions() As String
            Get
                Return ResourceManager.GetString("XML_FeatureExtensions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FeatureGroup() As String
            Get
                Return ResourceManager.GetString("XML_FeatureGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FeatureOptions() As String
            Get
                Return ResourceManager.GetString("XML_FeatureOptions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FeatureType() As String
            Get
                Return ResourceManager.GetString("XML_FeatureType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FeedLinks() As String
            Get
                Return ResourceManager.GetString("XML_FeedLinks", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FeedsandSpeeds() As String
            Get
                Return ResourceManager.GetString("XML_FeedsandSpeeds", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Files() As String
            Get
                Return ResourceManager.GetString("XML_Files", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Finish() As String
            Get
                Return ResourceManager.GetString("XML_Finish", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FinishPass() As String
            Get
                Return ResourceManager.GetString("XML_FinishPass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FinishStrategy() As String
            Get
                Return ResourceManager.GetString("XML_FinishStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FirstProfile() As String
            Get
                Return ResourceManager.GetString("XML_FirstProfile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FiveAxis() As String
            Get
                Return ResourceManager.GetString("XML_FiveAxis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FiveAxisApproachesGroup() As String
            Get
                Return ResourceManager.GetString("XML_FiveAxisApproachesGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FiveAxisAutotilt() As String
            Get
                Return ResourceManager.GetString("XML_FiveAxisAutotilt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FiveAxisFeedLinkGroup() As String
            Get
                Return ResourceManager.GetString("XML_FiveAxisFeedLinkGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FiveAxisRapidLinkGroup() As String
            Get
                Return ResourceManager.GetString("XML_FiveAxisRapidLinkGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FiveAxisSimultaneous() As String
            Get
                Return ResourceManager.GetString("XML_FiveAxisSimultaneous", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_FloorFinish() As String
            Get
                Return ResourceManager.GetString("XML_FloorFinish", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Font() As String
            Get
                Return ResourceManager.GetString("XML_Font", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Freeform() As String
            Get
                Return ResourceManager.GetString("XML_Freeform", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_General() As String
            Get
                Return ResourceManager.GetString("XML_General", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_GeneralRules() As String
            Get
                Return ResourceManager.GetString("XML_GeneralRules", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Geometry() As String
            Get
                Return ResourceManager.GetString("XML_Geometry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_GlobalStrategy() As String
            Get
                Return ResourceManager.GetString("XML_GlobalStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_HighSpeed() As String
            Get
                Return ResourceManager.GetString("XML_HighSpeed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_HighSpeedOffset() As String
            Get
                Return ResourceManager.GetString("XML_HighSpeedOffset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Holes() As String
            Get
                Return ResourceManager.GetString("XML_Holes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_HorizontalCorner() As String
            Get
                Return ResourceManager.GetString("XML_HorizontalCorner", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_HorizontalMachining() As String
            Get
                Return ResourceManager.GetString("XML_HorizontalMachining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_HRegister() As String
            Get
                Return ResourceManager.GetString("XML_HRegister", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_IfEntryExitFails() As String
            Get
                Return ResourceManager.GetString("XML_IfEntryExitFails", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_IfEntryFails() As String
            Get
                Return ResourceManager.GetString("XML_IfEntryFails", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Initial() As String
            Get
                Return ResourceManager.GetString("XML_Initial", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_InlineGOneOne() As String
            Get
                Return ResourceManager.GetString("XML_InlineGOneOne", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_InternalCornerRounding() As String
            Get
                Return ResourceManager.GetString("XML_InternalCornerRounding", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_IslandFeatures() As String
            Get
                Return ResourceManager.GetString("XML_IslandFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Islands() As String
            Get
                Return ResourceManager.GetString("XML_Islands", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_JOBFile() As String
            Get
                Return ResourceManager.GetString("XML_JOBFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_JobPage() As String
            Get
                Return ResourceManager.GetString("XML_JobPage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_LandCut() As String
            Get
                Return ResourceManager.GetString("XML_LandCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_LateralOffset() As String
            Get
                Return ResourceManager.GetString("XML_LateralOffset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_LeadingToolSelection() As String
            Get
                Return ResourceManager.GetString("XML_LeadingToolSelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_LeadInOut() As String
            Get
                Return ResourceManager.GetString("XML_LeadInOut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Limits() As String
            Get
                Return ResourceManager.GetString("XML_Limits", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Links() As String
            Get
                Return ResourceManager.GetString("XML_Links", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_MachineConditionSettings() As String
            Get
                Return ResourceManager.GetString("XML_MachineConditionSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_MachineFunctions() As String
            Get
                Return ResourceManager.GetString("XML_MachineFunctions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_MachineSpecific() As String
            Get
                Return ResourceManager.GetString("XML_MachineSpecific", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Machining() As String
            Get
                Return ResourceManager.GetString("XML_Machining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Manual() As String
            Get
                Return ResourceManager.GetString("XML_Manual", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_MeasurementCycle() As String
            Get
                Return ResourceManager.GetString("XML_MeasurementCycle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Method() As String
            Get
                Return ResourceManager.GetString("XML_Method", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Miscellaneous() As String
            Get
                Return ResourceManager.GetString("XML_Miscellaneous", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ModelLimit() As String
            Get
                Return ResourceManager.GetString("XML_ModelLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Name() As String
            Get
                Return ResourceManager.GetString("XML_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_NCOutput() As String
            Get
                Return ResourceManager.GetString("XML_NCOutput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_NonCrossPocketFeatures() As String
            Get
                Return ResourceManager.GetString("XML_NonCrossPocketFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ObjectFilename() As String
            Get
                Return ResourceManager.GetString("XML_ObjectFilename", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Offset() As String
            Get
                Return ResourceManager.GetString("XML_Offset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_OffsetMode() As String
            Get
                Return ResourceManager.GetString("XML_OffsetMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Offsets() As String
            Get
                Return ResourceManager.GetString("XML_Offsets", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_OpenContour() As String
            Get
                Return ResourceManager.GetString("XML_OpenContour", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_OpenPocketing() As String
            Get
                Return ResourceManager.GetString("XML_OpenPocketing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_OpenPocketLeadInOut() As String
            Get
                Return ResourceManager.GetString("XML_OpenPocketLeadInOut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_OperationName() As String
            Get
                Return ResourceManager.GetString("XML_OperationName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Optimization() As String
            Get
                Return ResourceManager.GetString("XML_Optimization", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Orientation() As String
            Get
                Return ResourceManager.GetString("XML_Orientation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_OutputFileNames() As String
            Get
                Return ResourceManager.GetString("XML_OutputFileNames", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PalletChange() As String
            Get
                Return ResourceManager.GetString("XML_PalletChange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ParametricMotion() As String
            Get
                Return ResourceManager.GetString("XML_ParametricMotion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Park() As String
            Get
                Return ResourceManager.GetString("XML_Park", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ParkPosition() As String
            Get
                Return ResourceManager.GetString("XML_ParkPosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Pass() As String
            Get
                Return ResourceManager.GetString("XML_Pass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Passes() As String
            Get
                Return ResourceManager.GetString("XML_Passes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PassesOrder() As String
            Get
                Return ResourceManager.GetString("XML_PassesOrder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Pecking() As String
            Get
                Return ResourceManager.GetString("XML_Pecking", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Pickup() As String
            Get
                Return ResourceManager.GetString("XML_Pickup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PieceDimensions() As String
            Get
                Return ResourceManager.GetString("XML_PieceDimensions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PlanesHeight() As String
            Get
                Return ResourceManager.GetString("XML_PlanesHeight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PlanesHeights() As String
            Get
                Return ResourceManager.GetString("XML_PlanesHeights", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Plunges() As String
            Get
                Return ResourceManager.GetString("XML_Plunges", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Pocket() As String
            Get
                Return ResourceManager.GetString("XML_Pocket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Pocketing() As String
            Get
                Return ResourceManager.GetString("XML_Pocketing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PointDistribution() As String
            Get
                Return ResourceManager.GetString("XML_PointDistribution", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Positioning() As String
            Get
                Return ResourceManager.GetString("XML_Positioning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PostProcessing() As String
            Get
                Return ResourceManager.GetString("XML_PostProcessing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Power() As String
            Get
                Return ResourceManager.GetString("XML_Power", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PowerSetting() As String
            Get
                Return ResourceManager.GetString("XML_PowerSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PowerSettings() As String
            Get
                Return ResourceManager.GetString("XML_PowerSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PrimaryCut() As String
            Get
                Return ResourceManager.GetString("XML_PrimaryCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PrimaryCuts() As String
            Get
                Return ResourceManager.GetString("XML_PrimaryCuts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_PriorityCode() As String
            Get
                Return ResourceManager.GetString("XML_PriorityCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ProcessAsJOBFile() As String
            Get
                Return ResourceManager.GetString("XML_ProcessAsJOBFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Profiles() As String
            Get
                Return ResourceManager.GetString("XML_Profiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ProgramInformation() As String
            Get
                Return ResourceManager.GetString("XML_ProgramInformation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ProgramParameters() As String
            Get
                Return ResourceManager.GetString("XML_ProgramParameters", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ProgramPlaneHeight() As String
            Get
                Return ResourceManager.GetString("XML_ProgramPlaneHeight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ProgramPlanesHeights() As String
            Get
                Return ResourceManager.GetString("XML_ProgramPlanesHeights", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ProjectedCurve() As String
            Get
                Return ResourceManager.GetString("XML_ProjectedCurve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RapidApproachExit() As String
            Get
                Return ResourceManager.GetString("XML_RapidApproachExit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RapidLinks() As String
            Get
                Return ResourceManager.GetString("XML_RapidLinks", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RegisterValues() As String
            Get
                Return ResourceManager.GetString("XML_RegisterValues", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Release() As String
            Get
                Return ResourceManager.GetString("XML_Release", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Retract() As String
            Get
                Return ResourceManager.GetString("XML_Retract", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RetractMoves() As String
            Get
                Return ResourceManager.GetString("XML_RetractMoves", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ReverseCut() As String
            Get
                Return ResourceManager.GetString("XML_ReverseCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RotaryAxes() As String
            Get
                Return ResourceManager.GetString("XML_RotaryAxes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RotaryMachining() As String
            Get
                Return ResourceManager.GetString("XML_RotaryMachining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Rough() As String
            Get
                Return ResourceManager.GetString("XML_Rough", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RoughFloor() As String
            Get
                Return ResourceManager.GetString("XML_RoughFloor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Roughing() As String
            Get
                Return ResourceManager.GetString("XML_Roughing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RoughPasses() As String
            Get
                Return ResourceManager.GetString("XML_RoughPasses", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RoughPower() As String
            Get
                Return ResourceManager.GetString("XML_RoughPower", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RoughWallFloor() As String
            Get
                Return ResourceManager.GetString("XML_RoughWallFloor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RTCP() As String
            Get
                Return ResourceManager.GetString("XML_RTCP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Rules() As String
            Get
                Return ResourceManager.GetString("XML_Rules", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SecondProfile() As String
            Get
                Return ResourceManager.GetString("XML_SecondProfile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SectorTypes() As String
            Get
                Return ResourceManager.GetString("XML_SectorTypes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Settings() As String
            Get
                Return ResourceManager.GetString("XML_Settings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SettingsOneOne0() As String
            Get
                Return ResourceManager.GetString("XML_SettingsOneOne0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SettingsOneOneTwo0() As String
            Get
                Return ResourceManager.GetString("XML_SettingsOneOneTwo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SettingsOneTwo0() As String
            Get
                Return ResourceManager.GetString("XML_SettingsOneTwo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SettingsThreeOneFour0() As String
            Get
                Return ResourceManager.GetString("XML_SettingsThreeOneFour0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SettingsTwoOneFour0() As String
            Get
                Return ResourceManager.GetString("XML_SettingsTwoOneFour0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SettingsTwoOneThree0() As String
            Get
                Return ResourceManager.GetString("XML_SettingsTwoOneThree0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SharpCornerMode() As String
            Get
                Return ResourceManager.GetString("XML_SharpCornerMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SharpEdges() As String
            Get
                Return ResourceManager.GetString("XML_SharpEdges", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Skim() As String
            Get
                Return ResourceManager.GetString("XML_Skim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SkimsSettings() As String
            Get
                Return ResourceManager.GetString("XML_SkimsSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SliceInterpolation() As String
            Get
                Return ResourceManager.GetString("XML_SliceInterpolation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Slope() As String
            Get
                Return ResourceManager.GetString("XML_Slope", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SlopeMachining() As String
            Get
                Return ResourceManager.GetString("XML_SlopeMachining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SlottingStrategy() As String
            Get
                Return ResourceManager.GetString("XML_SlottingStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SpecialsLorvalor() As String
            Get
                Return ResourceManager.GetString("XML_SpecialsLorvalor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Speed() As String
            Get
                Return ResourceManager.GetString("XML_Speed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SpeedsandFeeds() As String
            Get
                Return ResourceManager.GetString("XML_SpeedsandFeeds", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SplitFace() As String
            Get
                Return ResourceManager.GetString("XML_SplitFace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_StartPosition() As String
            Get
                Return ResourceManager.GetString("XML_StartPosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_StartStrategy() As String
            Get
                Return ResourceManager.GetString("XML_StartStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_StartupPower() As String
            Get
                Return ResourceManager.GetString("XML_StartupPower", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SteadyRest() As String
            Get
                Return ResourceManager.GetString("XML_SteadyRest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Stock() As String
            Get
                Return ResourceManager.GetString("XML_Stock", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_StockAllowance() As String
            Get
                Return ResourceManager.GetString("XML_StockAllowance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_StockAutomation() As String
            Get
                Return ResourceManager.GetString("XML_StockAutomation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_StockDefinition() As String
            Get
                Return ResourceManager.GetString("XML_StockDefinition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Stop() As String
            Get
                Return ResourceManager.GetString("XML_Stop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Strategy() As String
            Get
                Return ResourceManager.GetString("XML_Strategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Strings() As String
            Get
                Return ResourceManager.GetString("XML_Strings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Surface() As String
            Get
                Return ResourceManager.GetString("XML_Surface", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_SurfaceLimits() As String
            Get
                Return ResourceManager.GetString("XML_SurfaceLimits", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Tailstock() As String
            Get
                Return ResourceManager.GetString("XML_Tailstock", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Taper() As String
            Get
                Return ResourceManager.GetString("XML_Taper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TaperData() As String
            Get
                Return ResourceManager.GetString("XML_TaperData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TaperStrategy() As String
            Get
                Return ResourceManager.GetString("XML_TaperStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Technology() As String
            Get
                Return ResourceManager.GetString("XML_Technology", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TechnologyCode() As String
            Get
                Return ResourceManager.GetString("XML_TechnologyCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Text() As String
            Get
                Return ResourceManager.GetString("XML_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TextLayout() As String
            Get
                Return ResourceManager.GetString("XML_TextLayout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TextSize() As String
            Get
                Return ResourceManager.GetString("XML_TextSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TexttoEngrave() As String
            Get
                Return ResourceManager.GetString("XML_TexttoEngrave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Thread() As String
            Get
                Return ResourceManager.GetString("XML_Thread", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ThreadRule() As String
            Get
                Return ResourceManager.GetString("XML_ThreadRule", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ThreeSideDraftedCorners() As String
            Get
                Return ResourceManager.GetString("XML_ThreeSideDraftedCorners", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Tolerance() As String
            Get
                Return ResourceManager.GetString("XML_Tolerance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Tolerances() As String
            Get
                Return ResourceManager.GetString("XML_Tolerances", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ToolAxisOrientation() As String
            Get
                Return ResourceManager.GetString("XML_ToolAxisOrientation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ToolChange() As String
            Get
                Return ResourceManager.GetString("XML_ToolChange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ToolClearances() As String
            Get
                Return ResourceManager.GetString("XML_ToolClearances", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ToolPath() As String
            Get
                Return ResourceManager.GetString("XML_ToolPath", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ToolPathBoundary() As String
            Get
                Return ResourceManager.GetString("XML_ToolPathBoundary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ToolPathPattern() As String
            Get
                Return ResourceManager.GetString("XML_ToolPathPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ToolPosition() As String
            Get
                Return ResourceManager.GetString("XML_ToolPosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ToolSelection() As String
            Get
                Return ResourceManager.GetString("XML_ToolSelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TopRegionsData() As String
            Get
                Return ResourceManager.GetString("XML_TopRegionsData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TrailingToolSelection() As String
            Get
                Return ResourceManager.GetString("XML_TrailingToolSelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TransverseMove() As String
            Get
                Return ResourceManager.GetString("XML_TransverseMove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Travel() As String
            Get
                Return ResourceManager.GetString("XML_Travel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Trimming() As String
            Get
                Return ResourceManager.GetString("XML_Trimming", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TrochoidalStrategy() As String
            Get
                Return ResourceManager.GetString("XML_TrochoidalStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TurnFaceStrategy() As String
            Get
                Return ResourceManager.GetString("XML_TurnFaceStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_TypeOfWork() As String
            Get
                Return ResourceManager.GetString("XML_TypeOfWork", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_UnderCutMachining() As String
            Get
                Return ResourceManager.GetString("XML_UnderCutMachining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_UpperWireGuidePosition() As String
            Get
                Return ResourceManager.GetString("XML_UpperWireGuidePosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Values() As String
            Get
                Return ResourceManager.GetString("XML_Values", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_VerticalCorner() As String
            Get
                Return ResourceManager.GetString("XML_VerticalCorner", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_WallFinish() As String
            Get
                Return ResourceManager.GetString("XML_WallFinish", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_WireandTankControl() As String
            Get
                Return ResourceManager.GetString("XML_WireandTankControl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_WireControl() As String
            Get
                Return ResourceManager.GetString("XML_WireControl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_WireFrame() As String
            Get
                Return ResourceManager.GetString("XML_WireFrame", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_WireSimulation() As String
            Get
                Return ResourceManager.GetString("XML_WireSimulation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_WorkSetup() As String
            Get
                Return ResourceManager.GetString("XML_WorkSetup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_Wrap() As String
            Get
                Return ResourceManager.GetString("XML_Wrap", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_WrapDrill() As String
            Get
                Return ResourceManager.GetString("XML_WrapDrill", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_ZLimit() As String
            Get
                Return ResourceManager.GetString("XML_ZLimit", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
