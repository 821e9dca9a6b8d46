''' <summary>
''' The entries of the dialog's parameters and of its output values, by index: the number of rough
''' passes, the depth of each of the 20 passes, the first depth of cut, the total depth and the flag
''' that asks for the depths to be spread evenly.
''' </summary>
Public Class ThreadSpecifyDepthEnum
    Public Enum Entity
        NumberOfRoughPasses = 0
        Pass1
        Pass2
        Pass3
        Pass4
        Pass5
        Pass6
        Pass7
        Pass8
        Pass9
        Pass10
        Pass11
        Pass12
        Pass13
        Pass14
        Pass15
        Pass16
        Pass17
        Pass18
        Pass19
        Pass20
        FirstDepthOfCut
        TotalDepth
        FirstLaunch
    End Enum
End Class
