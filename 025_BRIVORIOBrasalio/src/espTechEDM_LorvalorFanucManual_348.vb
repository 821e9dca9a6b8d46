Imports System.Math
Imports ValvaFen
Imports EspritConstants

''' <summary>
''' Manual operation page. All events and rules are empty. The plane fields (185, 184, 179) get no
''' PlanesValidation here, unlike on the contour page.
''' </summary>
Public Class espTechEDM_LorvalorFanucManual_348
    Inherits BaseTech
#Region "WirecutMachinebbCustomppLorvalorFanucManual.new.19.09.2014"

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
    ''' No defaults are applied, and no field is hidden.
    ''' </summary>
    Public Overrides Sub DoDefaults()

    End Sub

#Region "All Rules"
    Public Sub CL281()

    End Sub

    Public Sub CL544()

    End Sub

    Public Sub CL7()

    End Sub

    Public Sub CL297()

    End Sub

    Public Sub CL561()

    End Sub

    Public Sub CL295()

    End Sub

    Public Sub CL294()

    End Sub

    Public Sub CL296()

    End Sub

    Public Sub CL610()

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

    Public Sub CL185()

    End Sub

    Public Sub CL184()

    End Sub

    Public Sub CL179()

    End Sub

    Public Sub CL178()

    End Sub

    Public Sub CL534()

    End Sub

    Public Sub CL543()

    End Sub
#End Region
#End Region
End Class
