Namespace My.Resources

    ''' <summary>
    ''' The add-in's strings (My\Resources\Resources.resx), in the culture the host's language gives.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BRIVORIO.AutoSave.Resources", GetType(Resources).Assembly)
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

    End Module
End Namespace
