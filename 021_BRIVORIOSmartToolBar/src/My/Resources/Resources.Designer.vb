Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.SmartToolBar.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to SmartToolBar
        '''</summary>
        Friend ReadOnly Property IDS_1() As String
            Get
                Return ResourceManager.GetString("IDS_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Position
        '''</summary>
        Friend ReadOnly Property IDS_14() As String
            Get
                Return ResourceManager.GetString("IDS_14", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Push
        '''</summary>
        Friend ReadOnly Property IDS_15() As String
            Get
                Return ResourceManager.GetString("IDS_15", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Menu Margins
        '''</summary>
        Friend ReadOnly Property IDS_16() As String
            Get
                Return ResourceManager.GetString("IDS_16", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Turning
        '''</summary>
        Friend ReadOnly Property IDS_17() As String
            Get
                Return ResourceManager.GetString("IDS_17", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Milling
        '''</summary>
        Friend ReadOnly Property IDS_18() As String
            Get
                Return ResourceManager.GetString("IDS_18", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EDM
        '''</summary>
        Friend ReadOnly Property IDS_19() As String
            Get
                Return ResourceManager.GetString("IDS_19", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to About
        '''</summary>
        Friend ReadOnly Property IDS_2() As String
            Get
                Return ResourceManager.GetString("IDS_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to SmartToolBar Settings
        '''</summary>
        Friend ReadOnly Property IDS_20() As String
            Get
                Return ResourceManager.GetString("IDS_20", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to TOP 0
        '''</summary>
        Friend ReadOnly Property IDS_3() As String
            Get
                Return ResourceManager.GetString("IDS_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to BOTTOM 1
        '''</summary>
        Friend ReadOnly Property IDS_4() As String
            Get
                Return ResourceManager.GetString("IDS_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to LEFT 2
        '''</summary>
        Friend ReadOnly Property IDS_5() As String
            Get
                Return ResourceManager.GetString("IDS_5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to RIGHT 3
        '''</summary>
        Friend ReadOnly Property IDS_6() As String
            Get
                Return ResourceManager.GetString("IDS_6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Customize...
        '''</summary>
        Friend ReadOnly Property IDS_7() As String
            Get
                Return ResourceManager.GetString("IDS_7", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
