' Lathe cutoff technology on BaseTech with CLnnn handlers named by parameter number, nearly all
' empty. DoDefaults does nothing, so no visibility or derived value is set at start. Only CL1762
' acts on the rough pass, loading knowledge-base speeds and feeds. CL1763 and CL239 both load the
' finish-pass knowledge-base values.
Imports ValvaFen
Imports EspritGeometry
Imports EspritConstants
Imports System.Math
Imports EspritSolids
Imports EspritTools
Imports EspritFeatures
Imports BRIVORIO.Brasalio.Provider

Public Class espTechLatheCutoff_153
  Inherits BaseTech

  Public Overrides Sub DoBeforeProcessOperationRules()


  End Sub

  Public Overrides Sub DoBeforeRebuild()


  End Sub

  Public Overrides Sub DoAfterRebuild()


  End Sub

  Public Overrides Sub DoDefaults()

  End Sub

  Sub CL7()


  End Sub
  Sub CL307()

  End Sub
  Sub CL2503()


  End Sub
  Sub CL2502()

  End Sub
  Sub CL613()

  End Sub
  Sub CL356()

  End Sub
  Sub CL357()

  End Sub


  Sub CL639()

  End Sub
  Sub CL638()

  End Sub
  Sub CL637()
  End Sub
  Sub CL636()

  End Sub

  Sub CL635()


  End Sub

  Sub CL634()

  End Sub
  Sub CL633()
  End Sub
  Sub CL632()
  End Sub
  Sub CL631()


  End Sub
  Sub CL103()

  End Sub


  Sub CL640()

  End Sub

  Sub CL118()

  End Sub
  Sub CL397()

  End Sub
  Sub CL1762()
    SpeedsFeeds.UseFeedSpeedKB(Me)

  End Sub


  Sub CL1768()

  End Sub


  Sub CL410()


  End Sub

  Sub CL411()


  End Sub

  Sub CL1763()
    ' Reloads finish-pass speeds and feeds from the knowledge base.
    SpeedsFeeds.FinishUseFeedSpeedKB(me)

  End Sub

  Sub CL1764()

  End Sub

  Sub CL418()

  End Sub
  Sub CL695()
  End Sub

  Sub CL698()

  End Sub
  Sub CL416()

  End Sub

  Sub CL694()

  End Sub

  Sub CL693()

  End Sub

  Sub CL432()

  End Sub
  Sub CL434()

  End Sub
  Sub CL172()

  End Sub
  Sub CL180()


  End Sub
  Sub CL191()

  End Sub

  Sub CL194()

  End Sub

  Sub CL197()

  End Sub
  Sub CL196()

  End Sub
  Sub CL198()

  End Sub
  Sub CL193()

  End Sub
  Sub CL212()

  End Sub

  Sub CL498()

  End Sub
  Sub CL236()

  End Sub
  Sub CL238()

  End Sub
  Sub CL499()

  End Sub
  Sub CL233()

  End Sub
  Sub CL232()

  End Sub
  Sub CL235()

  End Sub
  Sub CL228()

  End Sub
  Sub CL500()
  End Sub

  Sub CL239()
    ' Makes the same finish knowledge-base call as CL1763, so handling 239 also refreshes finish
    ' values.
    SpeedsFeeds.FinishUseFeedSpeedKB(me)

  End Sub


  Sub CL792()
  End Sub
  Sub CL793()
  End Sub
  Sub CL527()
  End Sub
  Sub CL797()
  End Sub
  Sub CL541()
  End Sub
  Sub CL540()
  End Sub
  Sub CL539()
  End Sub
  Sub CL538()
  End Sub
  Sub CL267()


  End Sub

End Class
