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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.PointWizardext.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_10() As String
            Get
                Return ResourceManager.GetString("IDS_10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_11() As String
            Get
                Return ResourceManager.GetString("IDS_11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_12() As String
            Get
                Return ResourceManager.GetString("IDS_12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_13() As String
            Get
                Return ResourceManager.GetString("IDS_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_14() As String
            Get
                Return ResourceManager.GetString("IDS_14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_15() As String
            Get
                Return ResourceManager.GetString("IDS_15", resourceCulture)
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
        
        Friend ReadOnly Property IDS_31() As String
            Get
                Return ResourceManager.GetString("IDS_31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_36() As String
            Get
                Return ResourceManager.GetString("IDS_36", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_37() As String
            Get
                Return ResourceManager.GetString("IDS_37", resourceCulture)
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
        
        Friend ReadOnly Property IDS_6() As String
            Get
                Return ResourceManager.GetString("IDS_6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_7() As String
            Get
                Return ResourceManager.GetString("IDS_7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_8() As String
            Get
                Return ResourceManager.GetString("IDS_8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_9() As String
            Get
                Return ResourceManager.GetString("IDS_9", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
