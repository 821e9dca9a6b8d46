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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.SpinningTurningTool.Resources", GetType(Resources).Assembly)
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

        '''<summary>
        '''  Looks up a localized string similar to Angle Offset.
        '''</summary>
        Friend ReadOnly Property AngleOffset() As String
            Get
                Return ResourceManager.GetString("AngleOffset", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Spin/Turn.
        '''</summary>
        Friend ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cancel.
        '''</summary>
        Friend ReadOnly Property Cancel() As String
            Get
                Return ResourceManager.GetString("Cancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Tool Diamter (D).
        '''</summary>
        Friend ReadOnly Property CL_4100() As String
            Get
                Return ResourceManager.GetString("CL_4100", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sthank Diamter (SD).
        '''</summary>
        Friend ReadOnly Property CL_4101() As String
            Get
                Return ResourceManager.GetString("CL_4101", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Tool Length (TL).
        '''</summary>
        Friend ReadOnly Property CL_4103() As String
            Get
                Return ResourceManager.GetString("CL_4103", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cutting Length (CL).
        '''</summary>
        Friend ReadOnly Property CL_4104() As String
            Get
                Return ResourceManager.GetString("CL_4104", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Shank Bottom Length (L1).
        '''</summary>
        Friend ReadOnly Property CL_4105() As String
            Get
                Return ResourceManager.GetString("CL_4105", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Shank Top Length (L2)..
        '''</summary>
        Friend ReadOnly Property CL_4106() As String
            Get
                Return ResourceManager.GetString("CL_4106", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Bottom/Cutting Angle (A1).
        '''</summary>
        Friend ReadOnly Property CL_4107() As String
            Get
                Return ResourceManager.GetString("CL_4107", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Side Angle (A2)..
        '''</summary>
        Friend ReadOnly Property CL_4108() As String
            Get
                Return ResourceManager.GetString("CL_4108", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Comment.
        '''</summary>
        Friend ReadOnly Property Comment() As String
            Get
                Return ResourceManager.GetString("Comment", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Common.
        '''</summary>
        Friend ReadOnly Property CommonParameters() As String
            Get
                Return ResourceManager.GetString("CommonParameters", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to General.
        '''</summary>
        Friend ReadOnly Property General() As String
            Get
                Return ResourceManager.GetString("General", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Geometry.
        '''</summary>
        Friend ReadOnly Property Geometry() As String
            Get
                Return ResourceManager.GetString("Geometry", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Help.
        '''</summary>
        Friend ReadOnly Property Help() As String
            Get
                Return ResourceManager.GetString("Help", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to OK.
        '''</summary>
        Friend ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cut Color.
        '''</summary>
        Friend ReadOnly Property SimulationCutColor() As String
            Get
                Return ResourceManager.GetString("SimulationCutColor", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Spindle Speeds Ratio.
        '''</summary>
        Friend ReadOnly Property SpindleSpeedsRatio() As String
            Get
                Return ResourceManager.GetString("SpindleSpeedsRatio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Spinning Turning Tool.
        '''</summary>
        Friend ReadOnly Property SpinningTurningTool() As String
            Get
                Return ResourceManager.GetString("SpinningTurningTool", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Spindle Name.
        '''</summary>
        Friend ReadOnly Property StationName() As String
            Get
                Return ResourceManager.GetString("StationName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Tool Change.
        '''</summary>
        Friend ReadOnly Property ToolChange() As String
            Get
                Return ResourceManager.GetString("ToolChange", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Chuck Position.
        '''</summary>
        Friend ReadOnly Property ToolShift() As String
            Get
                Return ResourceManager.GetString("ToolShift", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Tool Spindle Speed.
        '''</summary>
        Friend ReadOnly Property ToolSpindleSpeed() As String
            Get
                Return ResourceManager.GetString("ToolSpindleSpeed", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Turret Name.
        '''</summary>
        Friend ReadOnly Property TurretName() As String
            Get
                Return ResourceManager.GetString("TurretName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to X-Stock Allowance.
        '''</summary>
        Friend ReadOnly Property XStockAllowance() As String
            Get
                Return ResourceManager.GetString("XStockAllowance", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Z Position.
        '''</summary>
        Friend ReadOnly Property YPosition() As String
            Get
                Return ResourceManager.GetString("YPosition", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Y-Stock Allowance.
        '''</summary>
        Friend ReadOnly Property ZStockAllowance() As String
            Get
                Return ResourceManager.GetString("ZStockAllowance", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
