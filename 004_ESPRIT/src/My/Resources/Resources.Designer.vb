Option Strict On
Option Explicit On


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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.RenneNex.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property AlphaCharsOnly() As String
            Get
                Return ResourceManager.GetString("AlphaCharsOnly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AlreadyExists() As String
            Get
                Return ResourceManager.GetString("AlreadyExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RenneNex() As String
            Get
                Return ResourceManager.GetString("RenneNex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfirmDelete() As String
            Get
                Return ResourceManager.GetString("ConfirmDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Create() As String
            Get
                Return ResourceManager.GetString("Create", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Delete() As String
            Get
                Return ResourceManager.GetString("Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edit() As String
            Get
                Return ResourceManager.GetString("Edit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Feedrate() As String
            Get
                Return ResourceManager.GetString("Feedrate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property fileExists() As String
            Get
                Return ResourceManager.GetString("fileExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoDataAvailableAfterDelete() As String
            Get
                Return ResourceManager.GetString("NoDataAvailableAfterDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Offset() As String
            Get
                Return ResourceManager.GetString("Offset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PendingModif() As String
            Get
                Return ResourceManager.GetString("PendingModif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Power() As String
            Get
                Return ResourceManager.GetString("Power", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property processingError() As String
            Get
                Return ResourceManager.GetString("processingError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rename() As String
            Get
                Return ResourceManager.GetString("Rename", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechFileNameRequired() As String
            Get
                Return ResourceManager.GetString("TechFileNameRequired", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
