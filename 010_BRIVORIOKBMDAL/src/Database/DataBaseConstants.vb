Namespace Database
    ''' <summary>
    ''' Each enum member's number is its identity: casting an Integer to one of these types picks
    ''' the member with that value, so renumbering a member changes what existing integers mean.
    ''' </summary>
    Public Class DataBaseConstants
        Enum espFeatureType As Integer
            espChainFeature = 6
            espPtopFeature = 7
            espFeatureSet = 11
            espRuledFeature = 1002
            espDraftConicFeature = 1001
            espFreeFormFeature = 1003
        End Enum

        ''' <summary>
        ''' Inch and metric are 70 and 71 here and in SysUnit, so a value can be cast between the
        ''' two types; SysUnit adds Neutral = 1, which has no espUnit member.
        ''' </summary>
        Enum espUnit
            espInch = 70
            espMetric = 71
        End Enum

        Enum SysUnit
            Neutral = 1
            Inch = 70
            Metric = 71
        End Enum

        ''' <summary>
        ''' Most technology-insert members are their base category plus 100, e.g.
        ''' SolidTurnTraditional 11 gives 111 and SolidWireGeneric 4 gives 104;
        ''' SolidMillTechnologyInsert 101 has no base member at 1. Unknown is -1.
        ''' </summary>
        Enum dbTechCategory As Integer
            SolidTurnTraditional = 11
            SolidMillTurnTraditional = 12
            SolidMillTurnProduction = 13
            SolidMillFreeForm = 7
            SolidMillTraditional = 6
            SolidMillProduction = 8
            SolidWireTalvevio = 41
            SolidWireSelvotro = 48
            SolidWireMitsubishi = 49
            SolidWireLorvalor = 43
            SolidWireFanuc = 44
            SolidWireDordatra = 50
            SolidWireNorrato = 51
            MillingTool = 102
            TurningTool = 103
            SolidTurnTechnologyInsert = 111
            SolidMillTechnologyInsert = 101
            SolidWireTalvevioTechnologyInsert = 141
            SolidWireSelvotroTechnologyInsert = 148
            SolidWireMitsubishiTechnologyInsert = 149
            SolidWireLorvalorTechnologyInsert = 143
            SolidWireFanucTechnologyInsert = 144
            SolidWireGenericTechnologyInsert = 104
            SolidWireDordatraTechnologyInsert = 150
            SolidWireNorratoTechnologyInsert = 151
            Obsolete = 5000
            SolidMillMold = 58
            SolidMillMold5x = 59
            SolidMillTurnMold = 60
            SolidMillTurnMold5x = 61
            SolidWireGeneric = 4
            SolidWirePlatinum = 5
            SolidWireRotaryWork = 63
            Unknown = -1
        End Enum

        Enum CalculationCutStyle
            Unknown = -1
            Milling = 1
            Drilling = 2
            Turning = 3
            TapDieThreading = 4
            TurningGrooveCutoff = 5
            TurningThreading = 6
            ThreadMilling = 7
            Boring = 8
        End Enum

        ''' <summary>
        ''' Unlike espUnit, inch is 0 and metric is 1, so a default-initialised field of this type
        ''' reads as Inch, not Undefined.
        ''' </summary>
        Enum CalculationUnit
            Undefined = -1
            Inch = 0
            Metric = 1
        End Enum

        ''' <summary>
        ''' GreaterEqual is 0, so a field of this type that was never set means greater-or-equal.
        ''' </summary>
        Enum CalculationCompareStyle
            GreaterEqual = 0
            LessEqual = 1
        End Enum

    End Class
End Namespace
