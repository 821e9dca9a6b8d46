Imports esprit
Imports espWireOrigin
''' <summary>
''' Origin-setting technology. Every hook is empty, so it sets no defaults and runs no rules.
''' </summary>
Public Class espTechEDM_SetOrigin4_29
    Inherits BaseTech

    ''' <summary>
    ''' VB still calls the parameterless base constructor implicitly.
    ''' </summary>
    Public Sub New()
        'Constructor
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
        'base class may only be called for mill origin!!!
    End Sub
 
    Public Overrides Sub DoBeforeRebuild()
        'base class may only be called for mill origin!!!
    End Sub
 
    Public Overrides Sub DoAfterRebuild()
    End Sub
 
	Public Overrides Sub DoDefaults()
        'base class must not be called for Wire EDM!!!
    End Sub
    
#Region "Operation Rules"
#End Region

End Class
