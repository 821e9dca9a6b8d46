Imports Esprit
Imports ValvaFen
Imports EspritConstants
Imports System.Math
''' <summary>
''' Every override and CL method here has an empty body, so this class changes no value or hidden
''' state, DoDefaults included.
''' </summary>
Public Class espTechMill5xExternalRapidLink_517
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub


    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

    End Sub

    Public Sub CL3196() 'Predefined tool connection select
        'Dummy
    End Sub

    Public Sub CL3195() 'Predefined tool connection
        'Dummy
    End Sub

    Public Sub CL3194() 'Predefined tool connection 3
        'Dummy
    End Sub

    Public Sub CL3193()
        'Dummy
    End Sub


    Public Sub CL3192() 'Rapid link
        'Dummy
    End Sub

    Public Sub CL3191() 'Position 
        'Dummy
    End Sub


End Class
