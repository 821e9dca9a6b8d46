''' <summary>
''' Every CL handler for this tool type is empty, so changing any listed setting causes no
''' visibility, lock or value change on the page.
''' </summary>
Public Class espToolLatheCustom_167
    Inherits BaseTech

    ''' <summary>
    ''' Empty. No checks or settings run before the operation rules for this tool.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Does nothing. Unlike the mold operations, it does not call UnLockAll, so no lock state is
    ''' reset when defaults load.
    ''' </summary>
    Public Overrides Sub DoDefaults()

    End Sub

    'CL828
    Public Sub CL828()

    End Sub
    'CL7
    Public Sub CL7()

    End Sub
    'CL856
    Public Sub CL856()

    End Sub
    'CL860
    Public Sub CL860()

    End Sub
    'CL857
    Public Sub CL857()

    End Sub
    'CL859
    Public Sub CL859()

    End Sub
    'CL2504
    Public Sub CL2504()

    End Sub
    'CL2501
    Public Sub CL2501()

    End Sub
    'CL872
    Public Sub CL872()

    End Sub
    'CL110
    Public Sub CL110()

    End Sub
    'CL101
    Public Sub CL101()

    End Sub
    'CL106
    Public Sub CL106()

    End Sub
    'CL383
    Public Sub CL383()

    End Sub
    'CL127
    Public Sub CL127()

    End Sub
    'CL115
    Public Sub CL115()

    End Sub
    'CL121
    Public Sub CL121()

    End Sub
    'CL1759
    Public Sub CL1759()

    End Sub
    'CL1758
    Public Sub CL1758()

    End Sub
    'CL1757
    Public Sub CL1757()

    End Sub
    'CL1756
    Public Sub CL1756()

    End Sub
    'CL1755
    Public Sub CL1755()

    End Sub
    'CL1754
    Public Sub CL1754()

    End Sub
    'CL1753
    Public Sub CL1753()

    End Sub
    'CL1752
    Public Sub CL1752()

    End Sub
    'CL1751
    Public Sub CL1751()

    End Sub
    'CL1772
    Public Sub CL1772()

    End Sub
    'CL1771
    Public Sub CL1771()

    End Sub
    'CL1770
    Public Sub CL1770()

    End Sub
    'CL412
    Public Sub CL412()

    End Sub
    'CL414
    Public Sub CL414()

    End Sub
    'CL402
    Public Sub CL402()

    End Sub
    'CL1760
    Public Sub CL1760()

    End Sub
    'CL700
    Public Sub CL700()

    End Sub
    'CL157
    Public Sub CL157()

    End Sub
    'CL159
    Public Sub CL159()

    End Sub
    'CL158
    Public Sub CL158()

    End Sub
    'CL420
    Public Sub CL420()

    End Sub
    'CL437
    Public Sub CL437()

    End Sub
    'CL440
    Public Sub CL440()

    End Sub
    'CL441
    Public Sub CL441()

    End Sub
    'CL195
    Public Sub CL195()

    End Sub
    'CL214
    Public Sub CL214()

    End Sub
    'CL498
    Public Sub CL498()

    End Sub
    'CL526
    Public Sub CL526()

    End Sub
    'CL813
    Public Sub CL813()

    End Sub
    'CL1356
    Public Sub CL1356()

    End Sub
    'CL815
    Public Sub CL815()

    End Sub
    'CL811
    Public Sub CL811()

    End Sub
    'CL266
    Public Sub CL266()

    End Sub

End Class
