' Declares the lathe-mill technology classes. Most of them are empty subclasses of a mill or mold
' technology class, so all defaults and parameter handling come unchanged from that parent. The
' two exceptions are espTechLatheMillDrillInsert_46 and espTechLatheMillInsert_47. They derive
' straight from BaseTech and give every override and CL-numbered handler an empty body. As a
' result, their forms get no defaults, no linked speed or feed recalculation and no show or hide
' rules from this file. To change one of the other operations, change its parent class.
Imports BRIVORIO.Brasalio.Utilities
Imports BRIVORIO.Brasalio.SpeedsFeeds


''' <summary>
''' The body is only the Inherits line, so this class behaves exactly like espTechMill3DFinish_221.
''' The same holds for every class in this file whose body is a single Inherits line, whatever its
''' parent is named.
''' </summary>
Public Class espTechLatheMill3DFinish_312
    Inherits espTechMill3DFinish_221
End Class
Public Class espTechLatheMill3DProject_314
    Inherits espTechMill3DProject_220
End Class

Public Class espTechLatheMill3DRemachining_315
    Inherits espTechMill3DRemachining_263
End Class

Public Class espTechLatheMill3DRough_311
    Inherits espTechMill3DRough_219
End Class
Public Class espTechLatheMill3DVarZRough_387
    Inherits espTechMill3DVarZRough_286
End Class
Public Class espTechLatheMill3DZLevelFinish_313
    Inherits espTechMill3DZLevelFinish_257
End Class
Public Class espTechLatheMill5xBlade_704
    Inherits espTechMill5xBlade_703
End Class
Public Class espTechLatheMill5xComposite_507
    Inherits espTechMill5xComposite_506
End Class
Public Class espTechLatheMill5xContourMilling_505
    Inherits espTechMill5xContourMilling_504
End Class
Public Class espTechLatheMill5xImpeller_509
    Inherits espTechMill5xImpeller_508
End Class
Public Class espTechLatheMill5xPortMilling_708
    Inherits espTechMill5xPortMilling_707
End Class
''' <summary>
''' The parent here is a mold roughing class rather than one named after Mill, but as with its
''' neighbours nothing is added or overridden.
''' </summary>
Public Class espTechLatheMill5xRoughing_710
    Inherits espTechMoldRoughing5_709
End Class
Public Class espTechLatheMill5xSurfaceSwarf_555
    Inherits espTechMill5xSurfaceSwarf_554
End Class
Public Class espTechLatheMill5xSwarf_503
    Inherits espTechMill5xSwarf_502
End Class
Public Class espTechLatheMill5xTrochoidalChannelRoughing_702
    Inherits espTechMill5xTrochoidalChannelRoughing_701
End Class
Public Class espTechLatheMillContour1_302
    Inherits espTechMillContour1_274
End Class
Public Class espTechLatheMillContour4x_308
    Inherits espTechMillContour4x_19
End Class
Public Class espTechLatheMillDrill2_317
    Inherits espTechMillDrill_173
End Class
Public Class espTechLatheMillDrill4x_310
    Inherits espTechMillDrill4x_18
End Class

''' <summary>
''' These overrides replace BaseTech's hooks without calling MyBase and do nothing, so any work that
''' BaseTech's own versions of these hooks would do is skipped for this operation.
''' </summary>
Public Class espTechLatheMillDrillInsert_46
    Inherits BaseTech

#Region "espTechLatheMillDrillInsert_46 Defaults"

    ' <editor-fold defaultstate="collapsed" desc="Defaults">
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Sets no defaults. Compare espTechLatheGroove1_388, whose DoDefaults unlocks the form, sets
    ''' heads and spindles and then runs its handlers in a fixed order.
    ''' </summary>
    Public Overrides Sub DoDefaults()
    End Sub
#End Region

#Region "Ops Form Operation Parameters"
    ''' <summary>
    ''' Empty, like every CL-numbered member of this class. Where such members have bodies in the
    ''' turning classes, CLn reads parameter n; for example, CL1425 reads GetValue(1425).
    ''' </summary>
    Public Sub CL7()  ' Calculator
    End Sub
    '    </editor-fold>
#Region "Drill"
    ' <editor-fold defaultstate="collapsed" desc="Drill">
    Public Sub CL613()  ' Machine Drill Cycles
    End Sub


    ' </editor-fold>
#End Region
#Region "Pecking Params"
    ' <editor-fold defaultstate="collapsed" desc="Pecking">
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
    ''' CL1734 belongs to this class's pecking set but has no counterpart in
    ''' espTechLatheMillInsert_47.
    ''' </summary>
    Public Sub CL1734()
    End Sub
    Public Sub CL640()
    End Sub
    '   </editor-fold>
#End Region

#Region "Leads"
    ''' <summary>
    ''' CL397 has a stub here and in espTechLatheGroove1_388, but not in espTechLatheMillInsert_47.
    ''' </summary>
    Public Sub CL397()  ' Cycle leads
    End Sub
#End Region
#Region "Speeds and Feeds-Roughing"
    ' <editor-fold defaultstate="collapsed" desc="Speeds and Feeds-Roughing">
    Public Sub CL418()
    End Sub
    Public Sub CL419()
    End Sub
    Public Sub CL416()
    End Sub

    Public Sub CL429()
    End Sub
    Public Sub CL443()
    End Sub
    '   </editor-fold>
#End Region
#Region "Diamter and stock"
    ' <editor-fold defaultstate="collapsed" desc="Diamter and Stock">

    Public Sub CL172()
    End Sub
    ''' <summary>
    ''' CL176, CL461, CL180 and CL183 exist only in this class's diameter and stock set, not in
    ''' espTechLatheMillInsert_47's.
    ''' </summary>
    Public Sub CL176()
    End Sub

    Public Sub CL461()
    End Sub
    Public Sub CL177()
    End Sub
    Public Sub CL180()
    End Sub
    Public Sub CL190()
    End Sub
    Public Sub CL183()
    End Sub
    Public Sub CL191()
    End Sub

    '</editor-fold>
#End Region

#Region "Coolant_Retract-Holder-Stock Allowance-EndDepth"
    ' <editor-fold defaultstate="collapsed" desc="Coolant/Retract/Holder/Stock Allowance/EndDepth">
    Public Sub CL194()
    End Sub

    'Autofeed
    Public Sub CL197()
    End Sub
    'Dwell
    Public Sub CL196()
    End Sub
    'Incremental
    Public Sub CL193()
    End Sub
    '</editor-fold>
#End Region

#Region "Heads"

    Public Sub CL213()
    End Sub
    'limit
    Public Sub CL212()
    End Sub
    'part head
    Public Sub CL214()
    End Sub
#End Region

#Region "Drill Long Depth"

    ''' <summary>
    ''' The long-depth stub CL233 appears in no other class in this file.
    ''' </summary>
    Public Sub CL233()
    End Sub
#End Region

#End Region

End Class

Public Class espTechLatheMillEngraving_706
    Inherits espTechMillEngraving_705
End Class
Public Class espTechLatheMillFace_300
    Inherits espTechMillFace_273
End Class

''' <summary>
''' Follows the same empty BaseTech pattern as espTechLatheMillDrillInsert_46, so every hook and
''' handler is again a no-op. The member set differs: this class adds CL295 and CL189, and it omits
''' CL1734, CL397, CL429, CL176, CL461, CL180, CL183 and CL233.
''' </summary>
Public Class espTechLatheMillInsert_47
    Inherits BaseTech

#Region "espTechLatheMillInsert_47 Defaults"

    ' <editor-fold defaultstate="opened" desc="Defaults">
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub
#End Region

#Region "Ops Form Operation Parameters"
    Public Sub CL7()  ' Calculator
    End Sub

    ''' <summary>
    ''' CL295 has no counterpart in espTechLatheMillDrillInsert_46.
    ''' </summary>
    Public Sub CL295()
    End Sub

#Region "Drill"
    ' <editor-fold defaultstate="collapsed" desc="Drill">
    Public Sub CL613()  ' Machine Drill Cycles
    End Sub
    ' </editor-fold>
#End Region

#Region "Pecking Params"
    ' <editor-fold defaultstate="collapsed" desc="Pecking">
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
    '   </editor-fold>
#End Region

#Region "Speeds and Feeds-Roughing"
    ' <editor-fold defaultstate="collapsed" desc="Speeds and Feeds-Roughing">
    Public Sub CL418()
    End Sub
    Public Sub CL419()
    End Sub
    Public Sub CL416()
    End Sub

    Public Sub CL443()
    End Sub
    '   </editor-fold>
#End Region

#Region "Diamter and stock"
    ' <editor-fold defaultstate="collapsed" desc="Diamter and Stock">
    Public Sub CL172()
    End Sub
    Public Sub CL177()
    End Sub
    Public Sub CL190()
    End Sub
    Public Sub CL191()
    End Sub
    Public Sub CL189()
    End Sub
    '</editor-fold>
#End Region

#Region "Coolant_Retract-Holder-Stock Allowance-EndDepth"
    ' <editor-fold defaultstate="collapsed" desc="Coolant/Retract/Holder/Stock Allowance/EndDepth">
    Public Sub CL194()
    End Sub
    'Dwell
    Public Sub CL197()
    End Sub
    'Mist
    Public Sub CL196()
    End Sub
    'Incremental 
    Public Sub CL193()
    End Sub
    '</editor-fold>
#End Region

#Region "Heads"
    Public Sub CL213()
    End Sub
    'limit
    Public Sub CL212()
    End Sub
    'part head
    Public Sub CL214()
    End Sub
#End Region
#End Region

End Class
Public Class espTechLatheMillManual_306
    Inherits espTechMillManual_279

End Class
Public Class espTechLatheMillPocket2_301
    Inherits espTechMillPocket2_277
End Class
Public Class espTechLatheMillPocket4x_309
    Inherits espTechMillPocket4x_272
End Class
Public Class espTechLatheMillPocketTrochoid_392
    Inherits espTechMillPocketTrochoid_391
End Class
Public Class espTechLatheMillRestMaterial_303
    Inherits espTechMillRestMaterial_284
End Class
Public Class espTechLatheMillSpiral_304
    Inherits espTechMillSpiral_275
End Class
Public Class espTechLatheMillThread_305
    Inherits espTechMillThread_276
End Class
Public Class espTechLatheMillWireFrame_307
    Inherits espTechMillWireFrame_285
End Class
Public Class espTechLatheMillWrapContour_299
    Inherits espTechMillWrapContour_287
End Class
Public Class espTechLatheMillWrapFaceContour_298
    Inherits espTechMillWrapFaceContour_288
End Class
Public Class espTechLatheMillWrapFacePocket_385
    Inherits espTechMillWrapFacePocket_384
End Class
Public Class espTechLatheMillWrapPocket_390
    Inherits espTechMillWrapPocket_389
End Class

''' <summary>
''' The mold classes follow the same one-line pattern, each reusing a mold technology class with
''' nothing added.
''' </summary>
Public Class espTechLatheMold3dContour_546
    Inherits espTechMold3dContour_535
End Class
Public Class espTechLatheMoldBetweenCurves_548
    Inherits espTechMoldBetweenCurves_537
End Class
Public Class espTechLatheMoldConcentricFinishing_547
    Inherits espTechMoldConcentricFinishing_536
End Class
Public Class espTechLatheMoldCornerRemachining_545
    Inherits espTechMoldCornerRemachining_534
End Class
Public Class espTechLatheMoldFloorFinishing_549
    Inherits espTechMoldFloorFinishing_538
End Class
