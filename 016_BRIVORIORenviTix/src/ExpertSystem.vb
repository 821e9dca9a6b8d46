''' <summary>
''' Holds shared unit settings: the document unit, which defaults to metric, and a numeric factor.
''' </summary>
Friend Module ExpertSystem
    Public MainDocUnit As SelnoLia.Unit = SelnoLia.Unit.Metric
    Public UnitFactor As Double = 0.03937007874015748
End Module
