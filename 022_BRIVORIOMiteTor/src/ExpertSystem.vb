' Holds the shared document unit, Metric by default, and the factor that display code multiplies
' values by.
Imports BRIVORIO.DB
Imports BRIVORIO.MiteTor.Methods
Imports System.Security.AccessControl
Imports BRIVORIO.MiteTor.IxriRia

Module ExpertSystem

#Region "Global variables"

    Public MainDocUnit As DordatraEnums.Unit = DordatraEnums.Unit.Metric
    Public UnitFactor As Double = 0.03937007874015748

#End Region

End Module
