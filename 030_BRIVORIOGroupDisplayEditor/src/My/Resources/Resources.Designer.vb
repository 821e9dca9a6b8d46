Namespace My.Resources

    '''<summary>
    '''  The add-in's strings (My\Resources\Resources.resx), in the culture the host's language gives.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BRIVORIO.GroupDisplayEditor.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AreYouSure() As String
            Get
                Return ResourceManager.GetString("AreYouSure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Curvature() As String
            Get
                Return ResourceManager.GetString("Curvature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteSelectedRows() As String
            Get
                Return ResourceManager.GetString("DeleteSelectedRows", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Invalidformatfor() As String
            Get
                Return ResourceManager.GetString("Invalidformatfor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Radius() As String
            Get
                Return ResourceManager.GetString("Radius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetMsg() As String
            Get
                Return ResourceManager.GetString("ResetMsg", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
