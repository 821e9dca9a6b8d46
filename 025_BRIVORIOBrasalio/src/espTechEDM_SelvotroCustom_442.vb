''' <summary>
''' Gives the custom EDM technology the same hook points as the other Selvotro classes but no
''' behaviour: the four overrides and every CL sub have empty bodies. The class declares no fields,
''' so there is no state to initialise and no call order to respect.
''' </summary>
Public Class espTechEDM_SelvotroCustom_442
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Empty, so this class applies no defaults of its own.
    ''' </summary>
    Public Overrides Sub DoDefaults()

    End Sub

    ''' <summary>
    ''' CL7, CL613 and CL631 to CL639 share their names with subs in the other Selvotro classes. Here
    ''' they and every other CL sub do nothing, so a change triggers no follow-up.
    ''' </summary>
    Public Sub CL7()

    End Sub

    Public Sub CL613()

    End Sub

    Public Sub CL639()

    End Sub

    Public Sub CL638()

    End Sub

    Public Sub CL637()

    End Sub

    Public Sub CL636()

    End Sub

    Public Sub CL635()

    End Sub

    Public Sub CL634()

    End Sub

    Public Sub CL633()

    End Sub

    Public Sub CL632()

    End Sub

    Public Sub CL631()

    End Sub

    ''' <summary>
    ''' The CL640 to CL655 and CL656 to CL670 blocks, listed in descending order, are empty like the
    ''' rest and trigger no recalculation in this class.
    ''' </summary>
    Public Sub CL655()

    End Sub

    Public Sub CL654()

    End Sub

    Public Sub CL653()

    End Sub

    Public Sub CL652()

    End Sub

    Public Sub CL651()

    End Sub

    Public Sub CL650()

    End Sub

    Public Sub CL649()

    End Sub

    Public Sub CL648()

    End Sub

    Public Sub CL647()

    End Sub

    Public Sub CL646()

    End Sub

    Public Sub CL645()

    End Sub

    Public Sub CL644()

    End Sub

    Public Sub CL643()

    End Sub

    Public Sub CL642()

    End Sub

    Public Sub CL641()

    End Sub

    Public Sub CL640()

    End Sub

    Public Sub CL670()

    End Sub

    Public Sub CL669()

    End Sub

    Public Sub CL668()

    End Sub

    Public Sub CL667()

    End Sub

    Public Sub CL666()

    End Sub

    Public Sub CL665()

    End Sub

    Public Sub CL664()

    End Sub

    Public Sub CL663()

    End Sub

    Public Sub CL662()

    End Sub

    Public Sub CL661()

    End Sub

    Public Sub CL660()

    End Sub

    Public Sub CL659()

    End Sub

    Public Sub CL658()

    End Sub

    Public Sub CL657()

    End Sub

    Public Sub CL656()

    End Sub

    ''' <summary>
    ''' Among the Selvotro classes shown, the CL1800 to CL1809 subs appear only here. They also do
    ''' nothing.
    ''' </summary>
    Public Sub CL1807()

    End Sub

    Public Sub CL1806()

    End Sub

    Public Sub CL1805()

    End Sub

    Public Sub CL1804()

    End Sub

    Public Sub CL1803()

    End Sub

    Public Sub CL1802()

    End Sub

    Public Sub CL1801()

    End Sub

    Public Sub CL1800()

    End Sub

    Public Sub CL1809()

    End Sub

    Public Sub CL1808()

    End Sub

    ''' <summary>
    ''' CL513 is the last handler and is also empty. Nothing in this class calls WireEDM or
    ''' WireEDMErrorChecking.
    ''' </summary>
    Public Sub CL513()

    End Sub

End Class
