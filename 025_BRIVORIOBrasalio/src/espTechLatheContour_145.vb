' Lathe contour technology on BaseTech with CLnnn handlers named by parameter number, nearly all
' empty. DoDefaults sets nothing, so no initial visibility or derived speeds are established.
' CL1762 alone does work, applying the knowledge-base speeds and feeds.
Imports ValvaFen
Imports EspritGeometry
Imports EspritConstants
Imports System.Math
Imports EspritSolids
Imports EspritTools
Imports EspritFeatures
Imports BRIVORIO.Brasalio.Provider

Public Class espTechLatheContour_145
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

  Sub CL122()

  End Sub
  ''' <summary>
  ''' Applies knowledge-base speeds and feeds whenever 1762 is handled; no derived speed or feed
  ''' handlers follow here.
  ''' </summary>
  Sub CL1762()
    SpeedsFeeds.UseFeedSpeedKB(Me)
  End Sub


  Sub CL1768()


  End Sub
  Sub CL410()


  End Sub

  Sub CL411()


  End Sub

  Sub CL418()

  End Sub
  Sub CL695()
  End Sub
  Sub CL416()

  End Sub

  Sub CL694()

  End Sub

  Sub CL693()

  End Sub

  Sub CL432()

  End Sub

  Sub CL191()

  End Sub

  Sub CL724()

  End Sub

  Sub CL725()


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

  Sub CL498()

  End Sub
  Sub CL236()

  End Sub

  Sub CL227()

  End Sub
  Sub CL235()

  End Sub
  Sub CL228()

  End Sub

  Sub CL792()

  End Sub

  Sub CL241()

  End Sub
  Sub CL793()

  End Sub

  Sub CL527()
  End Sub

  Sub CL797()

  End Sub

  Sub CL246()
  End Sub

  Sub CL245()
  End Sub


  Sub CL261()

  End Sub

  Sub CL268()

  End Sub

  Sub CL269()

  End Sub

End Class
