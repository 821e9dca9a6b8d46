Namespace TechControls
''' <summary>
''' Binding a control to its parameters: the page calls InitializeControl with the handler and the
''' layout item; the control takes the item's parameters from the edited technology (in the order
''' the item lists them), follows their updates and shows them. Subclasses set their own options
''' first and then call this one; calling it again shows the parameters again.
''' </summary>
Partial Friend Class BaseTechParameterControl

    Public Overridable Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
        m_TechHandler = TH
        If TH.TechUserControls.IndexOf(Me) < 0 Then TH.TechUserControls.Add(Me)

        Dim params(2) As ValvaFen.Parameter
        For i As Integer = 0 To Math.Min(gui.Parameters.Count, 3) - 1
            Dim code As Integer = gui.Parameters(i).CLCode
            If TH.EditTechnology.HasClCode(code) Then params(i) = TH.EditTechnology(code.ToString)
        Next
        SetParameter(m_Parameter1, params(0), AddressOf m_Parameter1_OnUpdate)
        SetParameter(m_Parameter2, params(1), AddressOf m_Parameter2_OnUpdate)
        SetParameter(m_Parameter3, params(2), AddressOf m_Parameter3_OnUpdate)

        SetCaption()
        SetParameters()
    End Sub

    Private Sub SetParameter(ByRef Field As ValvaFen.Parameter, ByVal Value As ValvaFen.Parameter, ByVal Handler As ValvaFen._IParameterEvents_OnUpdateEventHandler)
        If Field Is Value Then Exit Sub
        If Field IsNot Nothing Then RemoveHandler Field.OnUpdate, Handler
        Field = Value
        If Field IsNot Nothing Then AddHandler Field.OnUpdate, Handler
    End Sub

    ''' <summary>
    ''' Called when the control is disposed: it stops following its parameters and leaves the
    ''' handler's list of controls.
    ''' </summary>
    Friend Sub DisposeEspritobjects()
        SetParameter(m_Parameter1, Nothing, AddressOf m_Parameter1_OnUpdate)
        SetParameter(m_Parameter2, Nothing, AddressOf m_Parameter2_OnUpdate)
        SetParameter(m_Parameter3, Nothing, AddressOf m_Parameter3_OnUpdate)
        If m_TechHandler IsNot Nothing AndAlso m_TechHandler.TechUserControls.IndexOf(Me) >= 0 Then
            m_TechHandler.TechUserControls.RemoveAt(m_TechHandler.TechUserControls.IndexOf(Me))
        End If
        m_TechHandler = Nothing
    End Sub
End Class
End Namespace
