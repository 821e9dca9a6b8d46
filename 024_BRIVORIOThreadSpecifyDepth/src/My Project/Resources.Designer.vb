Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BRIVORIO.ThreadSpecifyDepth.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>Pass</summary>
        Friend ReadOnly Property PassNumber() As String
            Get
                Return ResourceManager.GetString("PassNumber", resourceCulture)
            End Get
        End Property

        '''<summary>Depth</summary>
        Friend ReadOnly Property Depth() As String
            Get
                Return ResourceManager.GetString("Depth", resourceCulture)
            End Get
        End Property

        '''<summary>Incremental depth</summary>
        Friend ReadOnly Property IncrementalDepth() As String
            Get
                Return ResourceManager.GetString("IncrementalDepth", resourceCulture)
            End Get
        End Property

        '''<summary>Depth %</summary>
        Friend ReadOnly Property DepthPercentage() As String
            Get
                Return ResourceManager.GetString("DepthPercentage", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
