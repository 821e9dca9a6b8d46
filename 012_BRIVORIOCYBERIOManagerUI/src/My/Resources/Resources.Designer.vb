Namespace My.Resources

    ' The part's strings, read from ESPRIT.CYBERIOManagerUI.Resources (My\Resources\Resources.resx).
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
                    resourceMan = New Global.System.Resources.ResourceManager("ESPRIT.CYBERIOManagerUI.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property String2() As String
            Get
                Return ResourceManager.GetString("String2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String4() As String
            Get
                Return ResourceManager.GetString("String4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String5() As String
            Get
                Return ResourceManager.GetString("String5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String6() As String
            Get
                Return ResourceManager.GetString("String6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String7() As String
            Get
                Return ResourceManager.GetString("String7", resourceCulture)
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

        Friend ReadOnly Property String19() As String
            Get
                Return ResourceManager.GetString("String19", resourceCulture)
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

        Friend ReadOnly Property String69() As String
            Get
                Return ResourceManager.GetString("String69", resourceCulture)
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

        Friend ReadOnly Property String72() As String
            Get
                Return ResourceManager.GetString("String72", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String73() As String
            Get
                Return ResourceManager.GetString("String73", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String74() As String
            Get
                Return ResourceManager.GetString("String74", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String75() As String
            Get
                Return ResourceManager.GetString("String75", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String76() As String
            Get
                Return ResourceManager.GetString("String76", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String77() As String
            Get
                Return ResourceManager.GetString("String77", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String78() As String
            Get
                Return ResourceManager.GetString("String78", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String79() As String
            Get
                Return ResourceManager.GetString("String79", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String80() As String
            Get
                Return ResourceManager.GetString("String80", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String81() As String
            Get
                Return ResourceManager.GetString("String81", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String82() As String
            Get
                Return ResourceManager.GetString("String82", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String83() As String
            Get
                Return ResourceManager.GetString("String83", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String84() As String
            Get
                Return ResourceManager.GetString("String84", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String85() As String
            Get
                Return ResourceManager.GetString("String85", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String86() As String
            Get
                Return ResourceManager.GetString("String86", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String87() As String
            Get
                Return ResourceManager.GetString("String87", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String88() As String
            Get
                Return ResourceManager.GetString("String88", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String89() As String
            Get
                Return ResourceManager.GetString("String89", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String90() As String
            Get
                Return ResourceManager.GetString("String90", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String91() As String
            Get
                Return ResourceManager.GetString("String91", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String92() As String
            Get
                Return ResourceManager.GetString("String92", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String93() As String
            Get
                Return ResourceManager.GetString("String93", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String94() As String
            Get
                Return ResourceManager.GetString("String94", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String95() As String
            Get
                Return ResourceManager.GetString("String95", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String96() As String
            Get
                Return ResourceManager.GetString("String96", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String97() As String
            Get
                Return ResourceManager.GetString("String97", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String98() As String
            Get
                Return ResourceManager.GetString("String98", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String99() As String
            Get
                Return ResourceManager.GetString("String99", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String100() As String
            Get
                Return ResourceManager.GetString("String100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String101() As String
            Get
                Return ResourceManager.GetString("String101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String102() As String
            Get
                Return ResourceManager.GetString("String102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String103() As String
            Get
                Return ResourceManager.GetString("String103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String104() As String
            Get
                Return ResourceManager.GetString("String104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String105() As String
            Get
                Return ResourceManager.GetString("String105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String109() As String
            Get
                Return ResourceManager.GetString("String109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String110() As String
            Get
                Return ResourceManager.GetString("String110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String111() As String
            Get
                Return ResourceManager.GetString("String111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String112() As String
            Get
                Return ResourceManager.GetString("String112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String113() As String
            Get
                Return ResourceManager.GetString("String113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String114() As String
            Get
                Return ResourceManager.GetString("String114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String115() As String
            Get
                Return ResourceManager.GetString("String115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String116() As String
            Get
                Return ResourceManager.GetString("String116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String117() As String
            Get
                Return ResourceManager.GetString("String117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String118() As String
            Get
                Return ResourceManager.GetString("String118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String119() As String
            Get
                Return ResourceManager.GetString("String119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String120() As String
            Get
                Return ResourceManager.GetString("String120", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String121() As String
            Get
                Return ResourceManager.GetString("String121", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String122() As String
            Get
                Return ResourceManager.GetString("String122", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String123() As String
            Get
                Return ResourceManager.GetString("String123", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String125() As String
            Get
                Return ResourceManager.GetString("String125", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String126() As String
            Get
                Return ResourceManager.GetString("String126", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String127() As String
            Get
                Return ResourceManager.GetString("String127", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String128() As String
            Get
                Return ResourceManager.GetString("String128", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String129() As String
            Get
                Return ResourceManager.GetString("String129", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String130() As String
            Get
                Return ResourceManager.GetString("String130", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String131() As String
            Get
                Return ResourceManager.GetString("String131", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String132() As String
            Get
                Return ResourceManager.GetString("String132", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String133() As String
            Get
                Return ResourceManager.GetString("String133", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String134() As String
            Get
                Return ResourceManager.GetString("String134", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String135() As String
            Get
                Return ResourceManager.GetString("String135", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String136() As String
            Get
                Return ResourceManager.GetString("String136", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String137() As String
            Get
                Return ResourceManager.GetString("String137", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String138() As String
            Get
                Return ResourceManager.GetString("String138", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String139() As String
            Get
                Return ResourceManager.GetString("String139", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String140() As String
            Get
                Return ResourceManager.GetString("String140", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String141() As String
            Get
                Return ResourceManager.GetString("String141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String142() As String
            Get
                Return ResourceManager.GetString("String142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String143() As String
            Get
                Return ResourceManager.GetString("String143", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String144() As String
            Get
                Return ResourceManager.GetString("String144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String145() As String
            Get
                Return ResourceManager.GetString("String145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String146() As String
            Get
                Return ResourceManager.GetString("String146", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String147() As String
            Get
                Return ResourceManager.GetString("String147", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String148() As String
            Get
                Return ResourceManager.GetString("String148", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String149() As String
            Get
                Return ResourceManager.GetString("String149", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String150() As String
            Get
                Return ResourceManager.GetString("String150", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String151() As String
            Get
                Return ResourceManager.GetString("String151", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String152() As String
            Get
                Return ResourceManager.GetString("String152", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String153() As String
            Get
                Return ResourceManager.GetString("String153", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String154() As String
            Get
                Return ResourceManager.GetString("String154", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String155() As String
            Get
                Return ResourceManager.GetString("String155", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String156() As String
            Get
                Return ResourceManager.GetString("String156", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String157() As String
            Get
                Return ResourceManager.GetString("String157", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String158() As String
            Get
                Return ResourceManager.GetString("String158", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String159() As String
            Get
                Return ResourceManager.GetString("String159", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String161() As String
            Get
                Return ResourceManager.GetString("String161", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String162() As String
            Get
                Return ResourceManager.GetString("String162", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String163() As String
            Get
                Return ResourceManager.GetString("String163", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String164() As String
            Get
                Return ResourceManager.GetString("String164", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String165() As String
            Get
                Return ResourceManager.GetString("String165", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String166() As String
            Get
                Return ResourceManager.GetString("String166", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String167() As String
            Get
                Return ResourceManager.GetString("String167", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String168() As String
            Get
                Return ResourceManager.GetString("String168", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String169() As String
            Get
                Return ResourceManager.GetString("String169", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String170() As String
            Get
                Return ResourceManager.GetString("String170", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String171() As String
            Get
                Return ResourceManager.GetString("String171", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String172() As String
            Get
                Return ResourceManager.GetString("String172", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String173() As String
            Get
                Return ResourceManager.GetString("String173", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String174() As String
            Get
                Return ResourceManager.GetString("String174", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String175() As String
            Get
                Return ResourceManager.GetString("String175", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String176() As String
            Get
                Return ResourceManager.GetString("String176", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String177() As String
            Get
                Return ResourceManager.GetString("String177", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String178() As String
            Get
                Return ResourceManager.GetString("String178", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String179() As String
            Get
                Return ResourceManager.GetString("String179", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String180() As String
            Get
                Return ResourceManager.GetString("String180", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String181() As String
            Get
                Return ResourceManager.GetString("String181", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String182() As String
            Get
                Return ResourceManager.GetString("String182", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String183() As String
            Get
                Return ResourceManager.GetString("String183", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String184() As String
            Get
                Return ResourceManager.GetString("String184", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String185() As String
            Get
                Return ResourceManager.GetString("String185", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String186() As String
            Get
                Return ResourceManager.GetString("String186", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String187() As String
            Get
                Return ResourceManager.GetString("String187", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String188() As String
            Get
                Return ResourceManager.GetString("String188", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String189() As String
            Get
                Return ResourceManager.GetString("String189", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String190() As String
            Get
                Return ResourceManager.GetString("String190", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String191() As String
            Get
                Return ResourceManager.GetString("String191", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String192() As String
            Get
                Return ResourceManager.GetString("String192", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String193() As String
            Get
                Return ResourceManager.GetString("String193", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String194() As String
            Get
                Return ResourceManager.GetString("String194", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String195() As String
            Get
                Return ResourceManager.GetString("String195", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String196() As String
            Get
                Return ResourceManager.GetString("String196", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String197() As String
            Get
                Return ResourceManager.GetString("String197", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String198() As String
            Get
                Return ResourceManager.GetString("String198", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String199() As String
            Get
                Return ResourceManager.GetString("String199", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String200() As String
            Get
                Return ResourceManager.GetString("String200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String201() As String
            Get
                Return ResourceManager.GetString("String201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String202() As String
            Get
                Return ResourceManager.GetString("String202", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String203() As String
            Get
                Return ResourceManager.GetString("String203", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String204() As String
            Get
                Return ResourceManager.GetString("String204", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String205() As String
            Get
                Return ResourceManager.GetString("String205", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String206() As String
            Get
                Return ResourceManager.GetString("String206", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String207() As String
            Get
                Return ResourceManager.GetString("String207", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String208() As String
            Get
                Return ResourceManager.GetString("String208", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String209() As String
            Get
                Return ResourceManager.GetString("String209", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String210() As String
            Get
                Return ResourceManager.GetString("String210", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String211() As String
            Get
                Return ResourceManager.GetString("String211", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String212() As String
            Get
                Return ResourceManager.GetString("String212", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String213() As String
            Get
                Return ResourceManager.GetString("String213", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String214() As String
            Get
                Return ResourceManager.GetString("String214", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String215() As String
            Get
                Return ResourceManager.GetString("String215", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String216() As String
            Get
                Return ResourceManager.GetString("String216", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String217() As String
            Get
                Return ResourceManager.GetString("String217", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String218() As String
            Get
                Return ResourceManager.GetString("String218", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String219() As String
            Get
                Return ResourceManager.GetString("String219", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String220() As String
            Get
                Return ResourceManager.GetString("String220", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String221() As String
            Get
                Return ResourceManager.GetString("String221", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String222() As String
            Get
                Return ResourceManager.GetString("String222", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String223() As String
            Get
                Return ResourceManager.GetString("String223", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String224() As String
            Get
                Return ResourceManager.GetString("String224", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String225() As String
            Get
                Return ResourceManager.GetString("String225", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String226() As String
            Get
                Return ResourceManager.GetString("String226", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String227() As String
            Get
                Return ResourceManager.GetString("String227", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String228() As String
            Get
                Return ResourceManager.GetString("String228", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String229() As String
            Get
                Return ResourceManager.GetString("String229", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String230() As String
            Get
                Return ResourceManager.GetString("String230", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String231() As String
            Get
                Return ResourceManager.GetString("String231", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String232() As String
            Get
                Return ResourceManager.GetString("String232", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String233() As String
            Get
                Return ResourceManager.GetString("String233", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String234() As String
            Get
                Return ResourceManager.GetString("String234", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String235() As String
            Get
                Return ResourceManager.GetString("String235", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String236() As String
            Get
                Return ResourceManager.GetString("String236", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String237() As String
            Get
                Return ResourceManager.GetString("String237", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String238() As String
            Get
                Return ResourceManager.GetString("String238", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String239() As String
            Get
                Return ResourceManager.GetString("String239", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String240() As String
            Get
                Return ResourceManager.GetString("String240", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String241() As String
            Get
                Return ResourceManager.GetString("String241", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String242() As String
            Get
                Return ResourceManager.GetString("String242", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String243() As String
            Get
                Return ResourceManager.GetString("String243", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String244() As String
            Get
                Return ResourceManager.GetString("String244", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String245() As String
            Get
                Return ResourceManager.GetString("String245", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String246() As String
            Get
                Return ResourceManager.GetString("String246", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String247() As String
            Get
                Return ResourceManager.GetString("String247", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String248() As String
            Get
                Return ResourceManager.GetString("String248", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String249() As String
            Get
                Return ResourceManager.GetString("String249", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String250() As String
            Get
                Return ResourceManager.GetString("String250", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String251() As String
            Get
                Return ResourceManager.GetString("String251", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String252() As String
            Get
                Return ResourceManager.GetString("String252", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String253() As String
            Get
                Return ResourceManager.GetString("String253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String254() As String
            Get
                Return ResourceManager.GetString("String254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String255() As String
            Get
                Return ResourceManager.GetString("String255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String256() As String
            Get
                Return ResourceManager.GetString("String256", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String257() As String
            Get
                Return ResourceManager.GetString("String257", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String258() As String
            Get
                Return ResourceManager.GetString("String258", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String259() As String
            Get
                Return ResourceManager.GetString("String259", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String260() As String
            Get
                Return ResourceManager.GetString("String260", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String261() As String
            Get
                Return ResourceManager.GetString("String261", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String262() As String
            Get
                Return ResourceManager.GetString("String262", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String263() As String
            Get
                Return ResourceManager.GetString("String263", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String264() As String
            Get
                Return ResourceManager.GetString("String264", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String265() As String
            Get
                Return ResourceManager.GetString("String265", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String266() As String
            Get
                Return ResourceManager.GetString("String266", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String267() As String
            Get
                Return ResourceManager.GetString("String267", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String268() As String
            Get
                Return ResourceManager.GetString("String268", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String269() As String
            Get
                Return ResourceManager.GetString("String269", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String270() As String
            Get
                Return ResourceManager.GetString("String270", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String271() As String
            Get
                Return ResourceManager.GetString("String271", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String272() As String
            Get
                Return ResourceManager.GetString("String272", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String273() As String
            Get
                Return ResourceManager.GetString("String273", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String274() As String
            Get
                Return ResourceManager.GetString("String274", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String275() As String
            Get
                Return ResourceManager.GetString("String275", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String276() As String
            Get
                Return ResourceManager.GetString("String276", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String277() As String
            Get
                Return ResourceManager.GetString("String277", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String278() As String
            Get
                Return ResourceManager.GetString("String278", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String279() As String
            Get
                Return ResourceManager.GetString("String279", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String280() As String
            Get
                Return ResourceManager.GetString("String280", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String281() As String
            Get
                Return ResourceManager.GetString("String281", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String282() As String
            Get
                Return ResourceManager.GetString("String282", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String283() As String
            Get
                Return ResourceManager.GetString("String283", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String284() As String
            Get
                Return ResourceManager.GetString("String284", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String285() As String
            Get
                Return ResourceManager.GetString("String285", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String286() As String
            Get
                Return ResourceManager.GetString("String286", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String287() As String
            Get
                Return ResourceManager.GetString("String287", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String288() As String
            Get
                Return ResourceManager.GetString("String288", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String289() As String
            Get
                Return ResourceManager.GetString("String289", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String290() As String
            Get
                Return ResourceManager.GetString("String290", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String291() As String
            Get
                Return ResourceManager.GetString("String291", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String292() As String
            Get
                Return ResourceManager.GetString("String292", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String293() As String
            Get
                Return ResourceManager.GetString("String293", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String294() As String
            Get
                Return ResourceManager.GetString("String294", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String295() As String
            Get
                Return ResourceManager.GetString("String295", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String296() As String
            Get
                Return ResourceManager.GetString("String296", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String297() As String
            Get
                Return ResourceManager.GetString("String297", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String298() As String
            Get
                Return ResourceManager.GetString("String298", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String299() As String
            Get
                Return ResourceManager.GetString("String299", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String300() As String
            Get
                Return ResourceManager.GetString("String300", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String301() As String
            Get
                Return ResourceManager.GetString("String301", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String302() As String
            Get
                Return ResourceManager.GetString("String302", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String303() As String
            Get
                Return ResourceManager.GetString("String303", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String304() As String
            Get
                Return ResourceManager.GetString("String304", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String305() As String
            Get
                Return ResourceManager.GetString("String305", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String306() As String
            Get
                Return ResourceManager.GetString("String306", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String307() As String
            Get
                Return ResourceManager.GetString("String307", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String308() As String
            Get
                Return ResourceManager.GetString("String308", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String309() As String
            Get
                Return ResourceManager.GetString("String309", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String310() As String
            Get
                Return ResourceManager.GetString("String310", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String311() As String
            Get
                Return ResourceManager.GetString("String311", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String312() As String
            Get
                Return ResourceManager.GetString("String312", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String313() As String
            Get
                Return ResourceManager.GetString("String313", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String314() As String
            Get
                Return ResourceManager.GetString("String314", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String315() As String
            Get
                Return ResourceManager.GetString("String315", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String316() As String
            Get
                Return ResourceManager.GetString("String316", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String317() As String
            Get
                Return ResourceManager.GetString("String317", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String318() As String
            Get
                Return ResourceManager.GetString("String318", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String319() As String
            Get
                Return ResourceManager.GetString("String319", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String320() As String
            Get
                Return ResourceManager.GetString("String320", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String321() As String
            Get
                Return ResourceManager.GetString("String321", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String322() As String
            Get
                Return ResourceManager.GetString("String322", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String323() As String
            Get
                Return ResourceManager.GetString("String323", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String324() As String
            Get
                Return ResourceManager.GetString("String324", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String325() As String
            Get
                Return ResourceManager.GetString("String325", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String326() As String
            Get
                Return ResourceManager.GetString("String326", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String327() As String
            Get
                Return ResourceManager.GetString("String327", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String336() As String
            Get
                Return ResourceManager.GetString("String336", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String337() As String
            Get
                Return ResourceManager.GetString("String337", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String338() As String
            Get
                Return ResourceManager.GetString("String338", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String339() As String
            Get
                Return ResourceManager.GetString("String339", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String340() As String
            Get
                Return ResourceManager.GetString("String340", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String341() As String
            Get
                Return ResourceManager.GetString("String341", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String342() As String
            Get
                Return ResourceManager.GetString("String342", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String343() As String
            Get
                Return ResourceManager.GetString("String343", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String344() As String
            Get
                Return ResourceManager.GetString("String344", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String345() As String
            Get
                Return ResourceManager.GetString("String345", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String346() As String
            Get
                Return ResourceManager.GetString("String346", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String347() As String
            Get
                Return ResourceManager.GetString("String347", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String350() As String
            Get
                Return ResourceManager.GetString("String350", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String351() As String
            Get
                Return ResourceManager.GetString("String351", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String357() As String
            Get
                Return ResourceManager.GetString("String357", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String358() As String
            Get
                Return ResourceManager.GetString("String358", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String359() As String
            Get
                Return ResourceManager.GetString("String359", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String360() As String
            Get
                Return ResourceManager.GetString("String360", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String361() As String
            Get
                Return ResourceManager.GetString("String361", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String362() As String
            Get
                Return ResourceManager.GetString("String362", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String363() As String
            Get
                Return ResourceManager.GetString("String363", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String364() As String
            Get
                Return ResourceManager.GetString("String364", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String365() As String
            Get
                Return ResourceManager.GetString("String365", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String366() As String
            Get
                Return ResourceManager.GetString("String366", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String367() As String
            Get
                Return ResourceManager.GetString("String367", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String368() As String
            Get
                Return ResourceManager.GetString("String368", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String369() As String
            Get
                Return ResourceManager.GetString("String369", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String370() As String
            Get
                Return ResourceManager.GetString("String370", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String371() As String
            Get
                Return ResourceManager.GetString("String371", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String372() As String
            Get
                Return ResourceManager.GetString("String372", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String373() As String
            Get
                Return ResourceManager.GetString("String373", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String374() As String
            Get
                Return ResourceManager.GetString("String374", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String375() As String
            Get
                Return ResourceManager.GetString("String375", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String376() As String
            Get
                Return ResourceManager.GetString("String376", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String377() As String
            Get
                Return ResourceManager.GetString("String377", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String378() As String
            Get
                Return ResourceManager.GetString("String378", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String379() As String
            Get
                Return ResourceManager.GetString("String379", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String380() As String
            Get
                Return ResourceManager.GetString("String380", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String381() As String
            Get
                Return ResourceManager.GetString("String381", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String382() As String
            Get
                Return ResourceManager.GetString("String382", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String383() As String
            Get
                Return ResourceManager.GetString("String383", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String384() As String
            Get
                Return ResourceManager.GetString("String384", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String385() As String
            Get
                Return ResourceManager.GetString("String385", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String386() As String
            Get
                Return ResourceManager.GetString("String386", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String387() As String
            Get
                Return ResourceManager.GetString("String387", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String388() As String
            Get
                Return ResourceManager.GetString("String388", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String389() As String
            Get
                Return ResourceManager.GetString("String389", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String390() As String
            Get
                Return ResourceManager.GetString("String390", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String391() As String
            Get
                Return ResourceManager.GetString("String391", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String392() As String
            Get
                Return ResourceManager.GetString("String392", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String393() As String
            Get
                Return ResourceManager.GetString("String393", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String394() As String
            Get
                Return ResourceManager.GetString("String394", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String395() As String
            Get
                Return ResourceManager.GetString("String395", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String396() As String
            Get
                Return ResourceManager.GetString("String396", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String397() As String
            Get
                Return ResourceManager.GetString("String397", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String398() As String
            Get
                Return ResourceManager.GetString("String398", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String399() As String
            Get
                Return ResourceManager.GetString("String399", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String400() As String
            Get
                Return ResourceManager.GetString("String400", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String401() As String
            Get
                Return ResourceManager.GetString("String401", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String402() As String
            Get
                Return ResourceManager.GetString("String402", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String403() As String
            Get
                Return ResourceManager.GetString("String403", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String404() As String
            Get
                Return ResourceManager.GetString("String404", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String405() As String
            Get
                Return ResourceManager.GetString("String405", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String406() As String
            Get
                Return ResourceManager.GetString("String406", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String407() As String
            Get
                Return ResourceManager.GetString("String407", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String408() As String
            Get
                Return ResourceManager.GetString("String408", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String409() As String
            Get
                Return ResourceManager.GetString("String409", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String410() As String
            Get
                Return ResourceManager.GetString("String410", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String411() As String
            Get
                Return ResourceManager.GetString("String411", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String412() As String
            Get
                Return ResourceManager.GetString("String412", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String413() As String
            Get
                Return ResourceManager.GetString("String413", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String414() As String
            Get
                Return ResourceManager.GetString("String414", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String415() As String
            Get
                Return ResourceManager.GetString("String415", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String416() As String
            Get
                Return ResourceManager.GetString("String416", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String417() As String
            Get
                Return ResourceManager.GetString("String417", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String418() As String
            Get
                Return ResourceManager.GetString("String418", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String419() As String
            Get
                Return ResourceManager.GetString("String419", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String420() As String
            Get
                Return ResourceManager.GetString("String420", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String421() As String
            Get
                Return ResourceManager.GetString("String421", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String422() As String
            Get
                Return ResourceManager.GetString("String422", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String423() As String
            Get
                Return ResourceManager.GetString("String423", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String424() As String
            Get
                Return ResourceManager.GetString("String424", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String425() As String
            Get
                Return ResourceManager.GetString("String425", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String426() As String
            Get
                Return ResourceManager.GetString("String426", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String427() As String
            Get
                Return ResourceManager.GetString("String427", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String428() As String
            Get
                Return ResourceManager.GetString("String428", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String429() As String
            Get
                Return ResourceManager.GetString("String429", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String430() As String
            Get
                Return ResourceManager.GetString("String430", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String431() As String
            Get
                Return ResourceManager.GetString("String431", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String432() As String
            Get
                Return ResourceManager.GetString("String432", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String433() As String
            Get
                Return ResourceManager.GetString("String433", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String434() As String
            Get
                Return ResourceManager.GetString("String434", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String435() As String
            Get
                Return ResourceManager.GetString("String435", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String436() As String
            Get
                Return ResourceManager.GetString("String436", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String437() As String
            Get
                Return ResourceManager.GetString("String437", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String438() As String
            Get
                Return ResourceManager.GetString("String438", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String439() As String
            Get
                Return ResourceManager.GetString("String439", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String440() As String
            Get
                Return ResourceManager.GetString("String440", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String441() As String
            Get
                Return ResourceManager.GetString("String441", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String442() As String
            Get
                Return ResourceManager.GetString("String442", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String443() As String
            Get
                Return ResourceManager.GetString("String443", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String444() As String
            Get
                Return ResourceManager.GetString("String444", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String445() As String
            Get
                Return ResourceManager.GetString("String445", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String446() As String
            Get
                Return ResourceManager.GetString("String446", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String447() As String
            Get
                Return ResourceManager.GetString("String447", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String448() As String
            Get
                Return ResourceManager.GetString("String448", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String449() As String
            Get
                Return ResourceManager.GetString("String449", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String450() As String
            Get
                Return ResourceManager.GetString("String450", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String451() As String
            Get
                Return ResourceManager.GetString("String451", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String452() As String
            Get
                Return ResourceManager.GetString("String452", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String453() As String
            Get
                Return ResourceManager.GetString("String453", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String454() As String
            Get
                Return ResourceManager.GetString("String454", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String455() As String
            Get
                Return ResourceManager.GetString("String455", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String456() As String
            Get
                Return ResourceManager.GetString("String456", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String457() As String
            Get
                Return ResourceManager.GetString("String457", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String458() As String
            Get
                Return ResourceManager.GetString("String458", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String459() As String
            Get
                Return ResourceManager.GetString("String459", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String460() As String
            Get
                Return ResourceManager.GetString("String460", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String461() As String
            Get
                Return ResourceManager.GetString("String461", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String462() As String
            Get
                Return ResourceManager.GetString("String462", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String463() As String
            Get
                Return ResourceManager.GetString("String463", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String464() As String
            Get
                Return ResourceManager.GetString("String464", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String465() As String
            Get
                Return ResourceManager.GetString("String465", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String466() As String
            Get
                Return ResourceManager.GetString("String466", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String467() As String
            Get
                Return ResourceManager.GetString("String467", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String468() As String
            Get
                Return ResourceManager.GetString("String468", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String469() As String
            Get
                Return ResourceManager.GetString("String469", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String470() As String
            Get
                Return ResourceManager.GetString("String470", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String471() As String
            Get
                Return ResourceManager.GetString("String471", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String472() As String
            Get
                Return ResourceManager.GetString("String472", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String473() As String
            Get
                Return ResourceManager.GetString("String473", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String474() As String
            Get
                Return ResourceManager.GetString("String474", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String475() As String
            Get
                Return ResourceManager.GetString("String475", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String476() As String
            Get
                Return ResourceManager.GetString("String476", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String477() As String
            Get
                Return ResourceManager.GetString("String477", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String478() As String
            Get
                Return ResourceManager.GetString("String478", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String479() As String
            Get
                Return ResourceManager.GetString("String479", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String480() As String
            Get
                Return ResourceManager.GetString("String480", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String481() As String
            Get
                Return ResourceManager.GetString("String481", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String482() As String
            Get
                Return ResourceManager.GetString("String482", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String483() As String
            Get
                Return ResourceManager.GetString("String483", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String484() As String
            Get
                Return ResourceManager.GetString("String484", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String485() As String
            Get
                Return ResourceManager.GetString("String485", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String486() As String
            Get
                Return ResourceManager.GetString("String486", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String487() As String
            Get
                Return ResourceManager.GetString("String487", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String488() As String
            Get
                Return ResourceManager.GetString("String488", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String492() As String
            Get
                Return ResourceManager.GetString("String492", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String493() As String
            Get
                Return ResourceManager.GetString("String493", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String494() As String
            Get
                Return ResourceManager.GetString("String494", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String495() As String
            Get
                Return ResourceManager.GetString("String495", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String497() As String
            Get
                Return ResourceManager.GetString("String497", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String498() As String
            Get
                Return ResourceManager.GetString("String498", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String499() As String
            Get
                Return ResourceManager.GetString("String499", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String500() As String
            Get
                Return ResourceManager.GetString("String500", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String501() As String
            Get
                Return ResourceManager.GetString("String501", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String502() As String
            Get
                Return ResourceManager.GetString("String502", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String503() As String
            Get
                Return ResourceManager.GetString("String503", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String504() As String
            Get
                Return ResourceManager.GetString("String504", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String516() As String
            Get
                Return ResourceManager.GetString("String516", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String517() As String
            Get
                Return ResourceManager.GetString("String517", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String518() As String
            Get
                Return ResourceManager.GetString("String518", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String519() As String
            Get
                Return ResourceManager.GetString("String519", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String520() As String
            Get
                Return ResourceManager.GetString("String520", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String521() As String
            Get
                Return ResourceManager.GetString("String521", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String522() As String
            Get
                Return ResourceManager.GetString("String522", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String523() As String
            Get
                Return ResourceManager.GetString("String523", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String524() As String
            Get
                Return ResourceManager.GetString("String524", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String525() As String
            Get
                Return ResourceManager.GetString("String525", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String526() As String
            Get
                Return ResourceManager.GetString("String526", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String527() As String
            Get
                Return ResourceManager.GetString("String527", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String528() As String
            Get
                Return ResourceManager.GetString("String528", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String529() As String
            Get
                Return ResourceManager.GetString("String529", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String530() As String
            Get
                Return ResourceManager.GetString("String530", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String531() As String
            Get
                Return ResourceManager.GetString("String531", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String532() As String
            Get
                Return ResourceManager.GetString("String532", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String533() As String
            Get
                Return ResourceManager.GetString("String533", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String534() As String
            Get
                Return ResourceManager.GetString("String534", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String535() As String
            Get
                Return ResourceManager.GetString("String535", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String536() As String
            Get
                Return ResourceManager.GetString("String536", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String537() As String
            Get
                Return ResourceManager.GetString("String537", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String538() As String
            Get
                Return ResourceManager.GetString("String538", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String539() As String
            Get
                Return ResourceManager.GetString("String539", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String540() As String
            Get
                Return ResourceManager.GetString("String540", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String541() As String
            Get
                Return ResourceManager.GetString("String541", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String542() As String
            Get
                Return ResourceManager.GetString("String542", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String543() As String
            Get
                Return ResourceManager.GetString("String543", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String544() As String
            Get
                Return ResourceManager.GetString("String544", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String545() As String
            Get
                Return ResourceManager.GetString("String545", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String546() As String
            Get
                Return ResourceManager.GetString("String546", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String547() As String
            Get
                Return ResourceManager.GetString("String547", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String548() As String
            Get
                Return ResourceManager.GetString("String548", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String549() As String
            Get
                Return ResourceManager.GetString("String549", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String550() As String
            Get
                Return ResourceManager.GetString("String550", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String551() As String
            Get
                Return ResourceManager.GetString("String551", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String552() As String
            Get
                Return ResourceManager.GetString("String552", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String553() As String
            Get
                Return ResourceManager.GetString("String553", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String554() As String
            Get
                Return ResourceManager.GetString("String554", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String555() As String
            Get
                Return ResourceManager.GetString("String555", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String556() As String
            Get
                Return ResourceManager.GetString("String556", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String557() As String
            Get
                Return ResourceManager.GetString("String557", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String558() As String
            Get
                Return ResourceManager.GetString("String558", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String559() As String
            Get
                Return ResourceManager.GetString("String559", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String560() As String
            Get
                Return ResourceManager.GetString("String560", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String561() As String
            Get
                Return ResourceManager.GetString("String561", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String562() As String
            Get
                Return ResourceManager.GetString("String562", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String563() As String
            Get
                Return ResourceManager.GetString("String563", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String564() As String
            Get
                Return ResourceManager.GetString("String564", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String565() As String
            Get
                Return ResourceManager.GetString("String565", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String566() As String
            Get
                Return ResourceManager.GetString("String566", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String567() As String
            Get
                Return ResourceManager.GetString("String567", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String568() As String
            Get
                Return ResourceManager.GetString("String568", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String569() As String
            Get
                Return ResourceManager.GetString("String569", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String570() As String
            Get
                Return ResourceManager.GetString("String570", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String571() As String
            Get
                Return ResourceManager.GetString("String571", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String572() As String
            Get
                Return ResourceManager.GetString("String572", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String573() As String
            Get
                Return ResourceManager.GetString("String573", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String574() As String
            Get
                Return ResourceManager.GetString("String574", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String575() As String
            Get
                Return ResourceManager.GetString("String575", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String576() As String
            Get
                Return ResourceManager.GetString("String576", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String577() As String
            Get
                Return ResourceManager.GetString("String577", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String578() As String
            Get
                Return ResourceManager.GetString("String578", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String579() As String
            Get
                Return ResourceManager.GetString("String579", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String580() As String
            Get
                Return ResourceManager.GetString("String580", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String581() As String
            Get
                Return ResourceManager.GetString("String581", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String582() As String
            Get
                Return ResourceManager.GetString("String582", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String583() As String
            Get
                Return ResourceManager.GetString("String583", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String584() As String
            Get
                Return ResourceManager.GetString("String584", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String585() As String
            Get
                Return ResourceManager.GetString("String585", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String586() As String
            Get
                Return ResourceManager.GetString("String586", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String593() As String
            Get
                Return ResourceManager.GetString("String593", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String594() As String
            Get
                Return ResourceManager.GetString("String594", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String595() As String
            Get
                Return ResourceManager.GetString("String595", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String596() As String
            Get
                Return ResourceManager.GetString("String596", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String597() As String
            Get
                Return ResourceManager.GetString("String597", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String598() As String
            Get
                Return ResourceManager.GetString("String598", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String599() As String
            Get
                Return ResourceManager.GetString("String599", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String600() As String
            Get
                Return ResourceManager.GetString("String600", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String601() As String
            Get
                Return ResourceManager.GetString("String601", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String602() As String
            Get
                Return ResourceManager.GetString("String602", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String603() As String
            Get
                Return ResourceManager.GetString("String603", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String604() As String
            Get
                Return ResourceManager.GetString("String604", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String605() As String
            Get
                Return ResourceManager.GetString("String605", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String606() As String
            Get
                Return ResourceManager.GetString("String606", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String607() As String
            Get
                Return ResourceManager.GetString("String607", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String608() As String
            Get
                Return ResourceManager.GetString("String608", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String609() As String
            Get
                Return ResourceManager.GetString("String609", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String610() As String
            Get
                Return ResourceManager.GetString("String610", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String611() As String
            Get
                Return ResourceManager.GetString("String611", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String612() As String
            Get
                Return ResourceManager.GetString("String612", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String613() As String
            Get
                Return ResourceManager.GetString("String613", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String614() As String
            Get
                Return ResourceManager.GetString("String614", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String615() As String
            Get
                Return ResourceManager.GetString("String615", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String616() As String
            Get
                Return ResourceManager.GetString("String616", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String617() As String
            Get
                Return ResourceManager.GetString("String617", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String618() As String
            Get
                Return ResourceManager.GetString("String618", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String619() As String
            Get
                Return ResourceManager.GetString("String619", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String620() As String
            Get
                Return ResourceManager.GetString("String620", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String621() As String
            Get
                Return ResourceManager.GetString("String621", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String622() As String
            Get
                Return ResourceManager.GetString("String622", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String623() As String
            Get
                Return ResourceManager.GetString("String623", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String624() As String
            Get
                Return ResourceManager.GetString("String624", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String625() As String
            Get
                Return ResourceManager.GetString("String625", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String626() As String
            Get
                Return ResourceManager.GetString("String626", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String627() As String
            Get
                Return ResourceManager.GetString("String627", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculationStyleBoring() As String
            Get
                Return ResourceManager.GetString("CalculationStyleBoring", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculationStyleDrilling() As String
            Get
                Return ResourceManager.GetString("CalculationStyleDrilling", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculationStyleMilling() As String
            Get
                Return ResourceManager.GetString("CalculationStyleMilling", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculationStyleNone() As String
            Get
                Return ResourceManager.GetString("CalculationStyleNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculationStyleTapDieThreading() As String
            Get
                Return ResourceManager.GetString("CalculationStyleTapDieThreading", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculationStyleThreadMilling() As String
            Get
                Return ResourceManager.GetString("CalculationStyleThreadMilling", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculationStyleTurning() As String
            Get
                Return ResourceManager.GetString("CalculationStyleTurning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculationStyleTurningGroovingCutoff() As String
            Get
                Return ResourceManager.GetString("CalculationStyleTurningGroovingCutoff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculationStyleTurningThreading() As String
            Get
                Return ResourceManager.GetString("CalculationStyleTurningThreading", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Close() As String
            Get
                Return ResourceManager.GetString("Close", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConnectingToCYBERIOOn() As String
            Get
                Return ResourceManager.GetString("ConnectingToCYBERIOOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatabaseConnection() As String
            Get
                Return ResourceManager.GetString("DatabaseConnection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnumeratingServersPleaseWait() As String
            Get
                Return ResourceManager.GetString("EnumeratingServersPleaseWait", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterClearButtonToolTip_FilterCell() As String
            Get
                Return ResourceManager.GetString("FilterClearButtonToolTip_FilterCell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterClearButtonToolTip_RowSelector() As String
            Get
                Return ResourceManager.GetString("FilterClearButtonToolTip_RowSelector", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogAddConditionButtonText() As String
            Get
                Return ResourceManager.GetString("FilterDialogAddConditionButtonText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogAndRadio_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("FilterDialogAndRadio_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogAndRadioText() As String
            Get
                Return ResourceManager.GetString("FilterDialogAndRadioText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogCancelButtonText() As String
            Get
                Return ResourceManager.GetString("FilterDialogCancelButtonText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogDeleteButton_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("FilterDialogDeleteButton_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogDeleteButtonText() As String
            Get
                Return ResourceManager.GetString("FilterDialogDeleteButtonText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogOkButtonNoFiltersText() As String
            Get
                Return ResourceManager.GetString("FilterDialogOkButtonNoFiltersText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogOkButtonText() As String
            Get
                Return ResourceManager.GetString("FilterDialogOkButtonText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogOrRadio_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("FilterDialogOrRadio_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterDialogOrRadioText() As String
            Get
                Return ResourceManager.GetString("FilterDialogOrRadioText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FreeFormFeature() As String
            Get
                Return ResourceManager.GetString("FreeFormFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupByBoxDefaultPrompt() As String
            Get
                Return ResourceManager.GetString("GroupByBoxDefaultPrompt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupByitems() As String
            Get
                Return ResourceManager.GetString("GroupByitems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inch() As String
            Get
                Return ResourceManager.GetString("Inch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidConnectionForTheKBMdatabaseOn() As String
            Get
                Return ResourceManager.GetString("InvalidConnectionForTheKBMdatabaseOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Metric() As String
            Get
                Return ResourceManager.GetString("Metric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Neutral() As String
            Get
                Return ResourceManager.GetString("Neutral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewStandard() As String
            Get
                Return ResourceManager.GetString("NewStandard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewTechnologyGroup() As String
            Get
                Return ResourceManager.GetString("NewTechnologyGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OpenFiles() As String
            Get
                Return ResourceManager.GetString("OpenFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PProperty() As String
            Get
                Return ResourceManager.GetString("PProperty", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Properties() As String
            Get
                Return ResourceManager.GetString("Properties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ranked() As String
            Get
                Return ResourceManager.GetString("Ranked", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDialogBlanksItem() As String
            Get
                Return ResourceManager.GetString("RowFilterDialogBlanksItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDialogDBNullItem() As String
            Get
                Return ResourceManager.GetString("RowFilterDialogDBNullItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDialogEmptyTextItem() As String
            Get
                Return ResourceManager.GetString("RowFilterDialogEmptyTextItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDialogOperandHeaderCaption() As String
            Get
                Return ResourceManager.GetString("RowFilterDialogOperandHeaderCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDialogOperatorHeaderCaption() As String
            Get
                Return ResourceManager.GetString("RowFilterDialogOperatorHeaderCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDialogTitlePrefix() As String
            Get
                Return ResourceManager.GetString("RowFilterDialogTitlePrefix", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_Contains() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_Contains", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_DoesNotContain() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_DoesNotContain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_DoesNotEndWith() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_DoesNotEndWith", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_DoesNotMatch() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_DoesNotMatch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_DoesNotStartWith() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_DoesNotStartWith", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_EndsWith() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_EndsWith", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_Like() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_Like", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_Match() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_Match", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_NotLike() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_NotLike", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDown_Operator_StartsWith() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDown_Operator_StartsWith", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownAllItem() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownAllItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownBlanksItem() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownBlanksItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownCustomItem() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownCustomItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownEquals() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownEquals", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownGreaterThan() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownGreaterThan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownGreaterThanOrEqualTo() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownGreaterThanOrEqualTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownLessThan() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownLessThan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownLessThanOrEqualTo() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownLessThanOrEqualTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownLike() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownLike", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownMatch() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownMatch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownNonBlanksItem() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownNonBlanksItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterDropDownNotEquals() As String
            Get
                Return ResourceManager.GetString("RowFilterDropDownNotEquals", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterLogicalOperator_And() As String
            Get
                Return ResourceManager.GetString("RowFilterLogicalOperator_And", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RowFilterLogicalOperator_Or() As String
            Get
                Return ResourceManager.GetString("RowFilterLogicalOperator_Or", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveSpeedFeedCalcultaionResults() As String
            Get
                Return ResourceManager.GetString("SaveSpeedFeedCalcultaionResults", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectUserRulesFolder() As String
            Get
                Return ResourceManager.GetString("SelectUserRulesFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectUserVBModulesFolder() As String
            Get
                Return ResourceManager.GetString("SelectUserVBModulesFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ShowAllServers() As String
            Get
                Return ResourceManager.GetString("ShowAllServers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SuccessfullyConnectedToTheCYBERIODatabaseOn() As String
            Get
                Return ResourceManager.GetString("SuccessfullyConnectedToTheCYBERIODatabaseOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextFiles() As String
            Get
                Return ResourceManager.GetString("TextFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unranked() As String
            Get
                Return ResourceManager.GetString("Unranked", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
