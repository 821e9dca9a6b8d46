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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.FreeFormFeatureEditor.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property Check() As String
            Get
                Return ResourceManager.GetString("Check", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorPassingArrayToCheckSelectionSet() As String
            Get
                Return ResourceManager.GetString("ErrorPassingArrayToCheckSelectionSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorPassingArrayToPartSelectionSet() As String
            Get
                Return ResourceManager.GetString("ErrorPassingArrayToPartSelectionSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorPassingArrayToStockSelectionSet() As String
            Get
                Return ResourceManager.GetString("ErrorPassingArrayToStockSelectionSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Face() As String
            Get
                Return ResourceManager.GetString("Face", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MinimumPart() As String
            Get
                Return ResourceManager.GetString("MinimumPart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Name() As String
            Get
                Return ResourceManager.GetString("Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewFeatureName() As String
            Get
                Return ResourceManager.GetString("NewFeatureName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OperationCreationError() As String
            Get
                Return ResourceManager.GetString("OperationCreationError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Part() As String
            Get
                Return ResourceManager.GetString("Part", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReverseSurfaceNormal() As String
            Get
                Return ResourceManager.GetString("ReverseSurfaceNormal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectCheckElements() As String
            Get
                Return ResourceManager.GetString("SelectCheckElements", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectPartElements() As String
            Get
                Return ResourceManager.GetString("SelectPartElements", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectStockElements() As String
            Get
                Return ResourceManager.GetString("SelectStockElements", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solid() As String
            Get
                Return ResourceManager.GetString("Solid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STL() As String
            Get
                Return ResourceManager.GetString("STL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stock() As String
            Get
                Return ResourceManager.GetString("Stock", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Surface() As String
            Get
                Return ResourceManager.GetString("Surface", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tab_Caption() As String
            Get
                Return ResourceManager.GetString("Tab_Caption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechCreationError() As String
            Get
                Return ResourceManager.GetString("TechCreationError", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
