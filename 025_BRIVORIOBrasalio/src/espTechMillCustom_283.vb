' Declares a technology class whose four framework hooks and control handlers all have empty
' bodies, so a rebuild, defaults pass or control change routed to this class leaves its technology
' values untouched. The overrides meet the BaseTech contract. The CL methods give each listed
' control a handler to call. No state is shared among them and no call order is required.
Option Strict Off
Option Explicit On

Imports EspritConstants
Imports ValvaFen
Imports System.Windows.Forms
Imports EspritSolids

Public Class espTechMillCustom_283
    Inherits BaseTech

#Region " --- Esprit required(4) --- "
    ''' <summary>
    ''' Empty override: no operation rules are adjusted before processing, so only what BaseTech and
    ''' the framework do takes effect.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Empty override: unlike the drilling and engraving classes, no spindles are set, no items are
    ''' unlocked and no dependent values are seeded when defaults are applied.
    ''' </summary>
    Public Overrides Sub DoDefaults()
    End Sub

#End Region

#Region " --- Wrappers to controls --- "

    ''' <summary>
    ''' Every handler in this region is empty, so changing any of these controls triggers no
    ''' recomputation, hiding or locking.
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

    Public Sub CL513()
    End Sub

#End Region

End Class
