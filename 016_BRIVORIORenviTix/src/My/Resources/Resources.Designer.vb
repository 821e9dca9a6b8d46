Namespace My.Resources

    ''' <summary>
    ''' The strings the part reads as My.Resources, from its Resources.resx (embedded as
    ''' BRIVORIO.RenviTix.Resources, the same strings mGlobalRes reads).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("BRIVORIO.RenviTix.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property CustomItemsOperations() As String
            Get
                Return ResourceManager.GetString("CustomItemsOperations")
            End Get
        End Property

        Friend ReadOnly Property AddRemove() As String
            Get
                Return ResourceManager.GetString("AddRemove")
            End Get
        End Property

        Friend ReadOnly Property EditItem() As String
            Get
                Return ResourceManager.GetString("EditItem")
            End Get
        End Property

    End Module

End Namespace
