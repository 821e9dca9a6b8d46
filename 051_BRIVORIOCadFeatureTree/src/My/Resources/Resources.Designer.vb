Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.CadFeatureTree.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property AreYouSure() As String
            Get
                Return ResourceManager.GetString("AreYouSure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BackColor() As String
            Get
                Return ResourceManager.GetString("BackColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BackColor2() As String
            Get
                Return ResourceManager.GetString("BackColor2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BackgroundColor() As String
            Get
                Return ResourceManager.GetString("BackgroundColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CadFeatures() As String
            Get
                Return ResourceManager.GetString("CadFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CadFiles() As String
            Get
                Return ResourceManager.GetString("CadFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Color() As String
            Get
                Return ResourceManager.GetString("Color", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCreatingCadFile() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingCadFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorRestoringLink() As String
            Get
                Return ResourceManager.GetString("ErrorRestoringLink", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ForegroundColor() As String
            Get
                Return ResourceManager.GetString("ForegroundColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_1() As String
            Get
                Return ResourceManager.GetString("IDS_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_2() As String
            Get
                Return ResourceManager.GetString("IDS_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_3() As String
            Get
                Return ResourceManager.GetString("IDS_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_4() As String
            Get
                Return ResourceManager.GetString("IDS_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_5() As String
            Get
                Return ResourceManager.GetString("IDS_5", resourceCulture)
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

        Friend ReadOnly Property SelectionRow() As String
            Get
                Return ResourceManager.GetString("SelectionRow", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
