Imports System.Math
Imports ValvaFen
Imports EspritConstants

''' <summary>
''' Drill operation page. All events and rules are empty, so the drill fields keep their stored
''' values and get no checks here.
''' </summary>
Public Class espTechEDM_LorvalorFanucDrill_347
    Inherits BaseTech
#Region "WirecutMachinebbCustomppLorvalorFanucDrill.new.19.09.2014"

#Region "All Events"


    'This event occurs right after the software has created the technology and before it starts processing the operation rules.
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    'This Sub occurs after a rebuild is started, but before it starts processing the operations.
    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub
#End Region


    ''' <summary>
    ''' Unlike the contour page, nothing is hidden or initialised when defaults are applied.
    ''' </summary>
    Public Overrides Sub DoDefaults()

    End Sub

#Region "All Rules"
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

    Public Sub CL640()

    End Sub

    Public Sub CL105()

    End Sub

    Public Sub CL103()

    End Sub

    Public Sub CL396()

    End Sub

    Public Sub CL443()

    End Sub

    Public Sub CL172()

    End Sub

    Public Sub CL191()

    End Sub

    Public Sub CL176()

    End Sub

    Public Sub CL194()

    End Sub

    Public Sub CL212()

    End Sub

    Public Sub CL229()

    End Sub
#End Region
#End Region
End Class
