Imports System.Math
Imports ValvaFen
Imports EspritConstants

''' <summary>
''' Insert operation page. Its events and rules are all empty and add no behaviour.
''' </summary>
Public Class espTechEDM_LorvalorFanucInsert_352
    Inherits BaseTech
#Region "WirecutMachinebbCustomppLorvalorFanucInsert.new.19.09.2014"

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


    Public Overrides Sub DoDefaults()

    End Sub

#Region "All Rules"
    ''' <summary>
    ''' The rule subs mirror field numbers; each one is empty.
    ''' </summary>
    Public Sub CL281()

    End Sub

    Public Sub CL7()

    End Sub

    Public Sub CL296()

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

    Public Sub CL213()

    End Sub
#End Region
#End Region
End Class
