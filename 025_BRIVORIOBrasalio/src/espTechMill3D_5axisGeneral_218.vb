Option Strict Off
Option Explicit On
''' <summary>
''' 5-axis milling rule class. Only 1762 runs a rule. Every other handler, including the defaults
''' and rebuild hooks, is empty, so no field here is derived, hidden or locked.
''' </summary>
Public Class espTechMill3D_5axisGeneral_218
    Inherits BRIVORIO.Brasalio.BaseTech


    ''' <summary>
    ''' The override has an empty body and never calls MyBase, so whatever BaseTech supplies for
    ''' this hook is replaced rather than extended; add MyBase.DoBeforeProcessOperationRules() here
    ''' if the base step should still run.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    ''' <summary>
    ''' The same applies before a rebuild: this empty override takes the place of the base
    ''' implementation instead of adding to it.
    ''' </summary>
    Public Overrides Sub DoBeforeRebuild()
    End Sub

    ''' <summary>
    ''' This class adds nothing after a rebuild; within this class the feed reference is updated by
    ''' CL1762 alone, not as part of a rebuild.
    ''' </summary>
    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' No defaults are applied; every parameter keeps the value it already has.
    ''' </summary>
    Public Overrides Sub DoDefaults()
    End Sub

    ''' <summary>
    ''' Empty handlers: a change to these parameters runs no rule.
    ''' </summary>
    Public Sub CL1360()

    End Sub

    ''' <summary>
    ''' Each handler is Public and takes no parameters, so renaming or removing one changes the
    ''' class's public members even while its body is empty; keep the names as they stand.
    ''' </summary>
    Public Sub CL272()

    End Sub
    Public Sub CL7()
    End Sub

    Public Sub CL1412()
    End Sub

    Public Sub CL1414()
    End Sub

    Public Sub CL1413()
    End Sub
    Public Sub CL613()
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

    Public Sub CL371()
    End Sub
    Public Sub CL2002()
    End Sub
    Public Sub CL2001()
    End Sub
    Public Sub CL2006()
    End Sub
    Public Sub CL2000()
    End Sub
    Public Sub CL2009()
    End Sub
    Public Sub CL1741()
    End Sub
    Public Sub CL2005()
    End Sub
    Public Sub CL2007()
    End Sub
    Public Sub CL2008()
    End Sub
    Public Sub CL2004()
    End Sub
    Public Sub CL640()
    End Sub
    Public Sub CL2003()
    End Sub

    Public Sub CL2023()
    End Sub
    Public Sub CL2020()
    End Sub
    Public Sub CL1206()
    End Sub
    Public Sub CL1212()
    End Sub
    Public Sub CL2022()
    End Sub
    Public Sub CL2025()
    End Sub
    Public Sub CL1209()
    End Sub
    Public Sub CL1207()
    End Sub
    Public Sub CL1211()
    End Sub
    Public Sub CL2028()
    End Sub
    Public Sub CL2026()
    End Sub
    Public Sub CL392()
    End Sub
    Public Sub CL2027()
    End Sub
    Public Sub CL1214()
    End Sub
    Public Sub CL1213()
    End Sub
    Public Sub CL1210()
    End Sub
    Public Sub CL1208()
    End Sub
    Public Sub CL1215()
    End Sub
    Public Sub CL2024()
    End Sub

    Public Sub CL2021()
    End Sub

    Public Sub CL409()

    End Sub


    Public Sub CL1773()

    End Sub


    ''' <summary>
    ''' Feed reference handling is the same as in the lathe threading classes, through
    ''' SpeedsFeeds.UseFeedSpeedKB.
    ''' </summary>
    Public Sub CL1762()
        ' Me is passed so the shared helper acts on this instance; the call returns nothing here,
        ' so its effect can only come through changes it makes to the object it receives.
        SpeedsFeeds.UseFeedSpeedKB(Me)

    End Sub


    ''' <summary>
    ''' Unlike CL1762, this handler makes no SpeedsFeeds call, so a change to this parameter leaves
    ''' the feed reference as it was.
    ''' </summary>
    Public Sub CL1230()

    End Sub


    Public Sub CL1774()

    End Sub


    Public Sub CL1223()

    End Sub


    Public Sub CL1220()

    End Sub


    Public Sub CL1229()

    End Sub


    Public Sub CL1768()

    End Sub


    Public Sub CL1218()

    End Sub


    Public Sub CL1222()

    End Sub


    Public Sub CL1221()

    End Sub


    Public Sub CL1775()

    End Sub


    Public Sub CL1226()

    End Sub


    Public Sub CL1225()

    End Sub


    Public Sub CL1228()

    End Sub


    Public Sub CL1219()

    End Sub


    Public Sub CL417()

    End Sub


    Public Sub CL416()

    End Sub


    Public Sub CL1234()

    End Sub


    Public Sub CL418()

    End Sub


    Public Sub CL1235()

    End Sub


    Public Sub CL1239()

    End Sub


    Public Sub CL1241()

    End Sub


    Public Sub CL1236()

    End Sub


    Public Sub CL1233()

    End Sub


    Public Sub CL1237()

    End Sub


    Public Sub CL432()

    End Sub


    Public Sub CL1263()

    End Sub


    Public Sub CL444()

    End Sub


    Public Sub CL175()

    End Sub


    Public Sub CL443()

    End Sub


    Public Sub CL1261()

    End Sub


    Public Sub CL172()

    End Sub


    Public Sub CL168()

    End Sub


    Public Sub CL1262()

    End Sub


    Public Sub CL191()

    End Sub


    Public Sub CL722()

    End Sub


    Public Sub CL1277()

    End Sub


    Public Sub CL177()

    End Sub


    Public Sub CL1276()

    End Sub


    Public Sub CL1271()

    End Sub


    Public Sub CL1545()

    End Sub


    Public Sub CL1268()

    End Sub


    Public Sub CL1266()

    End Sub


    Public Sub CL1267()

    End Sub


    Public Sub CL1265()

    End Sub


    Public Sub CL192()

    End Sub


    Public Sub CL1293()

    End Sub


    Public Sub CL1284()

    End Sub


    Public Sub CL1022()

    End Sub


    Public Sub CL194()

    End Sub


    Public Sub CL1288()

    End Sub


    Public Sub CL1021()

    End Sub


    Public Sub CL1289()

    End Sub


    Public Sub CL1287()

    End Sub


    Public Sub CL1285()

    End Sub


    Public Sub CL1295()

    End Sub


    Public Sub CL1023()

    End Sub


    Public Sub CL1294()

    End Sub


    Public Sub CL3200()

    End Sub


    Public Sub CL1853()

    End Sub


    Public Sub CL1852()

    End Sub


    Public Sub CL1851()

    End Sub


    Public Sub CL1854()

    End Sub


    Public Sub CL1024()

    End Sub


    Public Sub CL1296()

    End Sub


    Public Sub CL222()

    End Sub


    Public Sub CL216()

    End Sub


    Public Sub CL217()

    End Sub


    Public Sub CL1855()

    End Sub


    Public Sub CL498()

    End Sub


    Public Sub CL1046()

    End Sub


    Public Sub CL1045()

    End Sub


    Public Sub CL1359()

    End Sub


    Public Sub CL1358()

    End Sub


    ''' <summary>
    ''' Adding a body to this or any other empty handler makes a change to that parameter start
    ''' running a rule, and the class summary would then need updating to match.
    ''' </summary>
    Public Sub CL1357()
    End Sub
End Class
