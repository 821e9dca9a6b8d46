Partial Public Class ExpressionEvaluator

    ''' <summary>
    ''' The generated lines that declare the rule code's Feature variable. The generated procedures
    ''' take no arguments, so the feature is looked up in the document's graphics collection by its
    ''' key; without a feature (or one the document doesn't hold), Feature stays Nothing.
    ''' </summary>
    Private Function GetFeatureDeclaration(ByVal Feature As Object) As String
        Dim Declaration As New Text.StringBuilder
        Declaration.AppendLine(NextLineNum() & " Dim Feature As Object")
        Dim GraphicObject As Esprit.IGraphicObject = TryCast(Feature, Esprit.IGraphicObject)
        If Not GraphicObject Is Nothing Then
            Declaration.AppendLine(NextLineNum() & " Set Feature = Document.GraphicsCollection(""" & Replace(GraphicObject.Key, """", """""") & """)")
        End If
        Return Declaration.ToString
    End Function

End Class
