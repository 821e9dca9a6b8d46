''' <summary>
''' Every member of this setup class has an empty body. DoDefaults sets no defaults, and none of the
''' CL handlers reads, hides or checks a parameter. Unlike the contour and pocket setups, it keeps
''' no operation type or pass state, so nothing here depends on the order in which the handlers run.
''' </summary>
Public Class espTechEDM_GenericPartSetup_371
    Inherits BaseTech
    'Void GenericProgramInfo(ProgramInfo PROGRAM) 
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()  'in dieser Routine werden sie Parameter umbenannt,z.B. alte Datenbankversion aus Esprit
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()  'überprüfen von Parameter für die Defaultwerte
    End Sub
    Public Sub CL7() 'Void GetSetupData() 
    End Sub
    Public Sub CL613() 'Void UpdateGraphics() 
    End Sub
    Public Sub CL639() 'Void PostTechConstant() 
    End Sub
    Public Sub CL638() 'Void PostTechPatan() 
    End Sub
    Public Sub CL637() 'Void PostTechPline() 
    End Sub
    Public Sub CL636() 'Void PostTechCline() 
    End Sub
    Public Sub CL635() 'Void PostTechParc() 
    End Sub
    Public Sub CL634() 'Void PostTechCarc() 
    End Sub
    Public Sub CL633() 'Void PostTechTaper() 
    End Sub
    Public Sub CL632() 'Void PostTechExtTurn() 
    End Sub
    Public Sub CL631() 'Void PostTechEndTurn() 
    End Sub
    Public Sub CL103() 'Void SetThicknessChain() Senken
    End Sub
    Public Sub CL141() 'Void SetCurrentChain()  Stromkreis 1                 1
    End Sub
    Public Sub CL142() 'Void SetCurrentChain2() Stromkreis 2                 1
    End Sub
    Public Sub CL154() 'Void SetStartDiaChain()
    End Sub
    Public Sub CL153() 'Void SetStartPwrLevelChain()
    End Sub
    Public Sub CL152() 'Void SetOpenGapChain() 
    End Sub
    Public Sub CL155() 'Void SetGapFrqChain() Frequenz
    End Sub
    Public Sub CL510() 'Void UpdateTechnicalSheet()         'Technologieblatt generieren und anzeigen(mit Stromkreis, Spannungen etc.)
    End Sub
    Public Sub CL511() 'Void CreateTechnicalSheet()         'Technologieblatt erstellen und als PCX direkt speichern (Macrotechn)
    End Sub
    Public Sub CL525() 'Void SetDefaultChainValues()        'Automatische Schnittdatenzuweisung

    End Sub

End Class
