' Declares a threading BaseTech subclass whose overrides, DoDefaults included, are empty, so it
' sets no defaults and applies no rules of its own. Of its many CLnnn handlers, only CL1762 and
' CL239 contain code, and each simply hands the operation to a SpeedsFeeds routine. Every other
' handler leaves all values unchanged.
Option Strict Off
Option Explicit On
Public Class espTechLatheThread_150
    Inherits BRIVORIO.Brasalio.BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Empty, so creating this operation writes no defaults, locks or visibility states from this
    ''' class.
    ''' </summary>
    Public Overrides Sub DoDefaults()


    End Sub

    ''' <summary>
    ''' Handlers from here down are empty except CL1762 and CL239, so changing their values triggers
    ''' no dependent updates.
    ''' </summary>
    Public Sub CL277()

    End Sub


    Public Sub CL7()

    End Sub


    Public Sub CL303()

    End Sub


    Public Sub CL2503()

    End Sub


    Public Sub CL2502()

    End Sub


    Public Sub CL351()

    End Sub


    Public Sub CL613()

    End Sub

    Public Sub CL356()

    End Sub


    Public Sub CL357()

    End Sub


    Public Sub CL354()

    End Sub


    Public Sub CL365()

    End Sub


    Public Sub CL360()

    End Sub


    Public Sub CL364()

    End Sub


    Public Sub CL359()

    End Sub


    Public Sub CL353()

    End Sub


    Public Sub CL352()

    End Sub


    Public Sub CL355()

    End Sub


    Public Sub CL366()

    End Sub


    Public Sub CL361()

    End Sub


    Public Sub CL363()

    End Sub


    Public Sub CL358()

    End Sub


    Public Sub CL367()

    End Sub


    Public Sub CL362()

    End Sub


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

    Public Sub CL103()

    End Sub


    Public Sub CL640()

    End Sub

    Public Sub CL118()

    End Sub

    ''' <summary>
    ''' Hands the operation to SpeedsFeeds.UseFeedSpeedKB when 1762 changes; nothing else in this
    ''' class reacts to that value.
    ''' </summary>
    Public Sub CL1762()

        SpeedsFeeds.UseFeedSpeedKB(Me)

    End Sub

    Public Sub CL410()

    End Sub

    Public Sub CL411()

    End Sub

    Public Sub CL418()

    End Sub


    Public Sub CL695()

    End Sub


    Public Sub CL416()

    End Sub


    Public Sub CL694()

    End Sub

    Public Sub CL693()

    End Sub

    Public Sub CL432()

    End Sub

    Public Sub CL174()

    End Sub

    Public Sub CL176()

    End Sub

    Public Sub CL735()

    End Sub


    Public Sub CL730()

    End Sub


    Public Sub CL191()

    End Sub


    Public Sub CL729()


    End Sub


    Public Sub CL732()

    End Sub


    Public Sub CL731()

    End Sub


    Public Sub CL194()

    End Sub


    Public Sub CL197()

    End Sub


    Public Sub CL196()

    End Sub


    Public Sub CL198()

    End Sub


    Public Sub CL193()

    End Sub


    Public Sub CL762()

    End Sub


    Public Sub CL216()

    End Sub


    Public Sub CL218()

    End Sub


    Public Sub CL498()

    End Sub


    Public Sub CL228()

    End Sub


    Public Sub CL500()


    End Sub


    ''' <summary>
    ''' Hands the operation to SpeedsFeeds.FinishUseFeedSpeedKB when 239 changes.
    ''' </summary>
    Public Sub CL239()

        SpeedsFeeds.FinishUseFeedSpeedKB(Me)
    End Sub


    Public Sub CL792()

    End Sub


    Public Sub CL793()

    End Sub


    Public Sub CL795()

    End Sub


    Public Sub CL794()

    End Sub


    Public Sub CL527()

    End Sub


    Public Sub CL797()

    End Sub

    Public Sub CL261()

    End Sub


    Public Sub CL264()

    End Sub


    Public Sub CL271()

    End Sub

End Class
