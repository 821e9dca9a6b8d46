Imports System.Math
Imports ESPRIT.Const
Imports ESPRIT.WireEDM

''' <summary>
''' Part-setup technology. As in the manual-cut class, every handler body is empty, so no plane,
''' offset or lead rule runs from this class.
''' </summary>
Public Class espTechEDM_DordatraPartSetup_322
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
    ''' Sets no defaults. Setup that depends on the operation type exists only in the pocket
    ''' technologies.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        'Only runs for when the technology is first created or a rebuild when none of the mill values exist
        'Commands to execute everytime the technology is first created
        'Formatting of values, titling, dimension offsets and psi, etc would occur here

    End Sub
#End Region

    Sub CL7()
    End Sub

#Region "id_613"

    Sub CL613()
    End Sub

    ''' <summary>
    ''' These lead-in and lead-out numbers repeat the manual-cut handlers. A change made there
    ''' does not reach these copies.
    ''' </summary>
    Sub CL639()

    End Sub

    Sub CL638()
    End Sub

    Sub CL637()
    End Sub

    Sub CL636()
    End Sub


    Sub CL632()
    End Sub

    Sub CL635()
    End Sub

    Sub CL634()
    End Sub

    Sub CL633()
    End Sub

    Sub CL631()
    End Sub

#End Region


    '' Turn on cutter compensation before and after hold point
    Sub CL141() 'Before hold point
    End Sub

    Sub CL142() 'After hold point
    End Sub

    '' 1 Pass Offset Primary Pass
    Sub CL154()
    End Sub

    '' 1 Pass Offset Secondary Pass
    Sub CL153()
    End Sub

    '' Finish Offset From Side
    Sub CL152()
    End Sub

    '' Take over Offset From Side 7 Enter
    Sub CL155()
    End Sub


#Region "id_525"
    Sub CL525()
    End Sub


#End Region

End Class
