' Lathe drilling technology whose four BaseTech overrides are all empty, so it sets no defaults
' and reacts to no parameter.
Imports ValvaFen
Imports EspritGeometry
Imports EspritConstants
Imports System.Math
Imports EspritSolids
Imports EspritTools
Imports EspritFeatures
Imports BRIVORIO.Brasalio.Provider

Public Class espTechLatheDrill4Old_201
  Inherits BaseTech

  Public Overrides Sub DoBeforeProcessOperationRules()


  End Sub

  Public Overrides Sub DoBeforeRebuild()


  End Sub

  Public Overrides Sub DoAfterRebuild()


  End Sub

  Public Overrides Sub DoDefaults()

  End Sub

End Class
