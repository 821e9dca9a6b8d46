''' <summary>
''' Answers whether the geometry a technology refers to by CL code forms closed shapes. Each check
''' resolves a CL code to its element or elements through Utilities, then reads the IsClosed flag of
''' the resolved feature or feature chains. AreCurvesClosed reads a mode value from the technology
''' and uses it to choose which codes the single-feature check tests.
''' </summary>
Public Class Geometry
    Public Shared Function IsFeatureClosed(ByVal CLCode As Integer, ByRef BaseTech As BaseTech) As Boolean
        Dim GraphicObject As Esprit.GraphicObject
        Dim ComFeature As EspritFeatures.ComFeature
        Dim bClosed As Boolean = False
        GraphicObject = Utilities.TechElementByClCode(BaseTech, CLCode)
        ' A CL code with no element counts as not closed.
        If GraphicObject Is Nothing Then
            Return False
        End If
        ComFeature = GraphicObject.ComGraphicObject
        If Not ComFeature Is Nothing Then
            If ComFeature.IsClosed Then
                bClosed = True
            End If
        End If
        Return bClosed
    End Function
    Public Shared Function AreFeaturesClosed(ByVal CLCode As Integer, ByRef BaseTech As BaseTech) As Boolean
        Dim Features() As Object
        Dim FeatureChain As Esprit.FeatureChain
        Dim Index As Integer
        ' Starts True, so a Nothing result counts as closed; the loop stops at the first open
        ' chain.
        Dim bClosed As Boolean = True
        Features = Utilities.TechElementsByClCode(BaseTech, CLCode)
        If Not Features Is Nothing Then
            For Index = 0 To UBound(Features)
                FeatureChain = TryCast(Features(Index), Esprit.FeatureChain)
                If Not FeatureChain.IsClosed Then
                    bClosed = False
                    Exit For
                End If
            Next
        End If
        Return bClosed
    End Function
    Public Shared Function AreCurvesClosed(ByRef BaseTech As BaseTech) As Boolean
        Dim bClosed As Boolean = False
        ' Mode 0 needs both features closed, mode 1 tests one feature, and any other value returns
        ' False.
        Select Case CInt(BaseTech.GetValue(3375))
            Case 0
                ' And is not short-circuiting, so both features are always looked up.
                If IsFeatureClosed(3376, BaseTech) And IsFeatureClosed(3377, BaseTech) Then
                    bClosed = True
                End If
            Case 1
                bClosed = IsFeatureClosed(3204, BaseTech)
        End Select
        Return bClosed
    End Function
End Class
