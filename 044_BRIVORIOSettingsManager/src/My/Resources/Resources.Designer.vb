Option Strict On
Option Explicit On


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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.SettingsManager.Resources", GetType(Resources).Assembly)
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
        '''  Looks up a localized string similar to Esprit Settings Manager.
        '''</summary>
        Friend ReadOnly Property IDS_1() As String
            Get
                Return ResourceManager.GetString("IDS_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The export process encountered some errors. Some custom toolbar settings may not have been exported.
        '''</summary>
        Friend ReadOnly Property IDS_10() As String
            Get
                Return ResourceManager.GetString("IDS_10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Error exporting custom toolbar settings.
        '''</summary>
        Friend ReadOnly Property IDS_11() As String
            Get
                Return ResourceManager.GetString("IDS_11", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Export custom toolbar settings.
        '''</summary>
        Friend ReadOnly Property IDS_12() As String
            Get
                Return ResourceManager.GetString("IDS_12", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Some errors occurred while importing toolbar settings.
        '''</summary>
        Friend ReadOnly Property IDS_13() As String
            Get
                Return ResourceManager.GetString("IDS_13", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Some errors occurred during the clean-up of Esprit Settings Manager.
        '''</summary>
        Friend ReadOnly Property IDS_14() As String
            Get
                Return ResourceManager.GetString("IDS_14", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Some errors occurred during the registry export. Some settings may not have been exported.
        '''</summary>
        Friend ReadOnly Property IDS_15() As String
            Get
                Return ResourceManager.GetString("IDS_15", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to There are more than one ESPRIT carrying out installation at this moment. Please wait until they are all completed before trying to restore the default settings..
        '''</summary>
        Friend ReadOnly Property IDS_16() As String
            Get
                Return ResourceManager.GetString("IDS_16", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Administrative privilege is requried to run Esprit Settings Manager..
        '''</summary>
        Friend ReadOnly Property IDS_17() As String
            Get
                Return ResourceManager.GetString("IDS_17", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The file selected for import could not be found..
        '''</summary>
        Friend ReadOnly Property IDS_18() As String
            Get
                Return ResourceManager.GetString("IDS_18", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Import Esprit settings.
        '''</summary>
        Friend ReadOnly Property IDS_2() As String
            Get
                Return ResourceManager.GetString("IDS_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Esprit is currently running. Please close Esprit before restoring the default settings..
        '''</summary>
        Friend ReadOnly Property IDS_20() As String
            Get
                Return ResourceManager.GetString("IDS_20", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Are you sure you want to restore the Esprit default settings?.
        '''</summary>
        Friend ReadOnly Property IDS_21() As String
            Get
                Return ResourceManager.GetString("IDS_21", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The restore operation encountered some errors. Some settings may not have been reset to defaults. If this problem persists, please consider re-installing Esprit..
        '''</summary>
        Friend ReadOnly Property IDS_22() As String
            Get
                Return ResourceManager.GetString("IDS_22", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Error setting the default neutral file locations and names. Please check the Esprit installation.
        '''</summary>
        Friend ReadOnly Property IDS_23() As String
            Get
                Return ResourceManager.GetString("IDS_23", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Export Esprit settings.
        '''</summary>
        Friend ReadOnly Property IDS_3() As String
            Get
                Return ResourceManager.GetString("IDS_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Restore Esprit default settings.
        '''</summary>
        Friend ReadOnly Property IDS_4() As String
            Get
                Return ResourceManager.GetString("IDS_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Invalid file. The file selected for import is not a valid Esprit settings file..
        '''</summary>
        Friend ReadOnly Property IDS_5() As String
            Get
                Return ResourceManager.GetString("IDS_5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Invalid file..
        '''</summary>
        Friend ReadOnly Property IDS_6() As String
            Get
                Return ResourceManager.GetString("IDS_6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The export process has encountered errors. Some settings may not have been exported..
        '''</summary>
        Friend ReadOnly Property IDS_7() As String
            Get
                Return ResourceManager.GetString("IDS_7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The import process has encountered errors. Some settings may not have been imported..
        '''</summary>
        Friend ReadOnly Property IDS_8() As String
            Get
                Return ResourceManager.GetString("IDS_8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Are you sure you want to reset all Esprit settings to the default values? The previously saved toolbar configuration and right button menu pages will also be reset..
        '''</summary>
        Friend ReadOnly Property IDS_9() As String
            Get
                Return ResourceManager.GetString("IDS_9", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
