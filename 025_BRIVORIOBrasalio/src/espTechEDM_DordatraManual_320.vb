Imports System.Math
Imports ESPRIT.Const
Imports ESPRIT.WireEDM

''' <summary>
''' Manual-cut technology. Every handler in this class has an empty body, so changing the
''' matching parameters runs no code defined here.
''' </summary>
Public Class espTechEDM_DordatraManual_320
    Inherits BaseTech

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Overridden Methods"

    Public Overrides Sub DoBeforeProcessOperationRules()
        'Code to be run before the ProcessProductionRules procedure
        'Placement of code here will result in the code runnning before all operation rules
    End Sub

    Public Overrides Sub DoBeforeRebuild()
        'This procedure is executed after everything is parsed but before user procedures and/or rules are run
        'Commands placed in this procedure will be run everytime the technology is rebuilt regardless of the selection process
        'In most cases the code placed here will be commands you always want to run with your technology
    End Sub

    Public Overrides Sub DoAfterRebuild()
        'Code to be run after the DoBeforeRebuild, UserProcedures, ProcessProductionRules and RunCL commands have been parsed
        'Placement of code here will result in the code runnning at the end of the rebuild code
        'After the technology is complete (this code will always run with your technology) and can include formatting initial values, assigning group statuses, visibilities, etc.
    End Sub

    ''' <summary>
    ''' Unlike the pocket technologies, nothing is computed at creation. No operation type is
    ''' read and no group or hidden status is set.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        'Only runs for when the technology is first created or a rebuild when none of the mill values exist
        'Commands to execute everytime the technology is first created
        'Formatting of values, titling, dimension offsets and psi, etc would occur here
    End Sub

#End Region

    ''' <summary>
    ''' Handler names are CL plus a parameter number. The pocket classes use the same scheme
    ''' when they pass that number to GetValue and to the error checks.
    ''' </summary>
    Public Sub CL7()
    End Sub

#Region "Manual Cut 3"
    Sub CL544()
    End Sub


    '' Cut Before and After Hold
    Sub CL281()
    End Sub

    ''Turn on cutter compensation before and after hold point
    Sub CL297()

    End Sub

    Sub CL294()
    End Sub

#End Region

#Region "id_613"
    ''' <summary>
    ''' The 613 and 631 to 639 handlers share their numbers with the part-setup technology. Each
    ''' class holds its own copy of these hooks, so logic added to one does not reach the other.
    ''' </summary>
    Sub CL613()
    End Sub

    '' Leadin
    Sub CL639()
    End Sub

    '' L2 Leadin Strategy
    Sub CL638()
    End Sub

    '' L1 Leadin Strategy
    Sub CL637()
    End Sub

    Sub CL636()
    End Sub

    '' Leadout
    Sub CL632()
    End Sub

    '' L2 Leadout strategy
    Sub CL635()
    End Sub

    '' L1 Leadout strategy
    Sub CL634()
    End Sub

    Sub CL633()
    End Sub

    Sub CL631()
    End Sub
#End Region

#Region "id_178"
    '' 1 Pass Offset From Side
    Sub CL178()
    End Sub

    Sub CL184()
    End Sub

    '' 1 Pass Offset From Side
    Sub CL179()
    End Sub
    Sub CL185()
    End Sub

    '' Finish Offset From Side
    Sub CL534()
    End Sub

    '' Take over Offset From Side 7 Enter
    Sub CL543()
    End Sub

#End Region

End Class
