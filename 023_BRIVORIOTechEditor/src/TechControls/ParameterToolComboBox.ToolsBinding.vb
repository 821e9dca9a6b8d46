Namespace TechControls

    ''' <summary>
    ''' Binding the tool list to its parameter and to the document's tools: the list is filled from
    ''' the tools and follows them as tools are made, deleted or reordered, until it is disposed.
    ''' </summary>
    Partial Class ParameterToolComboBox

        Friend Sub InitializeControl(ByVal TH As BaseTechHandler, ByVal Param As ValvaFen.Parameter, ByVal Tools As EspritTools.Tools)
            m_Techhandler = TH
            m_Parameter = Param
            SetTools(Tools)
            ResetTools()
        End Sub

        Private Sub SetTools(ByVal Tools As EspritTools.Tools)
            If m_Tools IsNot Nothing Then
                RemoveHandler m_Tools.OnCreate, AddressOf m_Tools_OnCreate
                RemoveHandler m_Tools.OnDelete, AddressOf m_Tools_OnDelete
                RemoveHandler m_Tools.OnReorder, AddressOf m_Tools_OnReorder
            End If
            m_Tools = Tools
            If m_Tools IsNot Nothing Then
                AddHandler m_Tools.OnCreate, AddressOf m_Tools_OnCreate
                AddHandler m_Tools.OnDelete, AddressOf m_Tools_OnDelete
                AddHandler m_Tools.OnReorder, AddressOf m_Tools_OnReorder
            End If
        End Sub

        Private Sub ParameterToolComboBox_Disposed(ByVal sender As Object, ByVal e As EventArgs)
            SetTools(Nothing)
            If m_DropDown IsNot Nothing Then m_DropDown.Dispose()
        End Sub
    End Class
End Namespace
