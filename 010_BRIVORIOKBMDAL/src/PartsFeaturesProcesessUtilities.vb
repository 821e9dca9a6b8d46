''' <summary>
''' Declares PartsFeaturesProcesessUtilities, a class with no members.
''' </summary>
Public Class PartsFeaturesProcesessUtilities

End Class
