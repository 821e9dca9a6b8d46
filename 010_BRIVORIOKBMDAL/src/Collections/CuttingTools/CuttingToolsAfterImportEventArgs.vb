' Event data holding a list of cutting tools; Tools never returns Nothing and creates an empty
' list when the constructor was given Nothing.
Namespace Collections.CuttingTools
    Public Class CuttingToolsAfterImportEventArgs
        Inherits EventArgs
        Public Sub New(ByVal oTools As List(Of CuttingTool))
            m_Tools = oTools
        End Sub

        Private m_Tools As List(Of CuttingTool)
        Public ReadOnly Property Tools() As List(Of CuttingTool)
            Get
                If m_Tools Is Nothing Then m_Tools = New List(Of CuttingTool)
                Return m_Tools
            End Get
        End Property
    End Class
End Namespace
