''' <summary>
''' Shows modal dialogs that edit a default technology group's name, description and unit, and that
''' edit a technology's default cutting parameters. The group editor maps the unit combo box indices
''' to SysUnit values in both directions, and wraps the dialog in BeginEdit, then EndEdit on OK or
''' CancelEdit otherwise. The Add overloads route to the same editor, and the single-argument
''' overloads pass Nothing as parent. EditTech attaches a DefaultTechHandlerOld to a new
''' TechnologyUtility while the edit runs and disposes it afterward.
''' </summary>
Public Class DefaultTechnologyUI
#Region " Add & Edit Default Group "
    Public Function EditDefaultGroup(ByRef DefaultGroup As BRIVORIO.KBMDAL.Collections.DefaultTechnology.DefaultTechGroup, ByVal Parent As Windows.Forms.Form) As Boolean
        Dim oForm As New frmAddEditDefaultTech

        'Load The Units
        oForm.ComboBoxUnit.Items.Add(My.Resources.String72)
        oForm.ComboBoxUnit.Items.Add(My.Resources.String73)
        oForm.ComboBoxUnit.Items.Add(My.Resources.String74)

        'Set Values
        oForm.TextBoxDescription.Text = DefaultGroup.Description
        oForm.TextBoxName.Text = DefaultGroup.Name

        Select Case DefaultGroup.Unit
            Case BRIVORIO.KBMDAL.Database.DataBaseConstants.SysUnit.Inch
                ' Index order follows the items added above (0 neutral, 1 inch, 2 metric), and it
                ' must match the mapping read back after OK.
                oForm.ComboBoxUnit.SelectedIndex = 1
            Case BRIVORIO.KBMDAL.Database.DataBaseConstants.SysUnit.Metric
                oForm.ComboBoxUnit.SelectedIndex = 2
            Case BRIVORIO.KBMDAL.Database.DataBaseConstants.SysUnit.Neutral
                oForm.ComboBoxUnit.SelectedIndex = 0
        End Select

        oForm.Text = My.Resources.String75
        ' BeginEdit comes before the dialog so each exit path below can either commit with EndEdit
        ' or roll back with CancelEdit.
        DefaultGroup.BeginEdit()

        Dim response As Windows.Forms.DialogResult
        If Not Parent Is Nothing Then
            response = oForm.ShowDialog(Parent)
        Else
            response = oForm.ShowDialog()
        End If
        Select Case response
            Case Windows.Forms.DialogResult.OK
                Select Case oForm.ComboBoxUnit.SelectedIndex
                    Case 0
                        DefaultGroup.Unit = BRIVORIO.KBMDAL.Database.DataBaseConstants.SysUnit.Neutral
                    Case 1
                        DefaultGroup.Unit = BRIVORIO.KBMDAL.Database.DataBaseConstants.SysUnit.Inch
                    Case 2
                        DefaultGroup.Unit = BRIVORIO.KBMDAL.Database.DataBaseConstants.SysUnit.Metric
                End Select
                ' Mid keeps at most the first 1000 characters of the description and 500 of the
                ' name; shorter text is kept whole.
                DefaultGroup.Description = Mid(oForm.TextBoxDescription.Text, 1, 1000)
                DefaultGroup.Name = Mid(oForm.TextBoxName.Text, 1, 500)
                DefaultGroup.EndEdit()
                oForm.Dispose()
                Return True
            ' Any result other than OK, including closing the window, rolls the group back and
            ' returns False.
            Case Else
                DefaultGroup.CancelEdit()
                oForm.Dispose()
                Return False
        End Select
    End Function
    Public Function EditDefaultGroup(ByRef DefaultGroup As BRIVORIO.KBMDAL.Collections.DefaultTechnology.DefaultTechGroup) As Boolean
        Return EditDefaultGroup(DefaultGroup, Nothing)
    End Function

    Public Function AddDefaultGroup(ByRef DefaultGroup As BRIVORIO.KBMDAL.Collections.DefaultTechnology.DefaultTechGroup, ByVal Parent As Windows.Forms.Form) As Boolean
        ' Adding uses the same dialog and edit bracket as editing; the caller supplies the new
        ' group object.
        Return EditDefaultGroup(DefaultGroup, Parent)
    End Function
    Public Function AddDefaultGroup(ByRef DefaultGroup As BRIVORIO.KBMDAL.Collections.DefaultTechnology.DefaultTechGroup) As Boolean
        Return AddDefaultGroup(DefaultGroup, Nothing)
    End Function
#End Region

#Region " Edit Default Technology "
    Public Function EditTech(ByVal Tech As ValvaFen.Technology, ByVal hwnd As Integer, ByVal DefaultUnit As BRIVORIO.KBMDAL.Database.DataBaseConstants.espUnit) As Boolean
        Dim m_TechUtils As ValvaFen.TechnologyUtility = New ValvaFen.TechnologyUtilityClass
        Dim m_MyTechUtilHandler As New DefaultTechHandlerOld(Tech, m_TechUtils, DefaultUnit)
        ' The handler is built before this call, so its event subscriptions are already active
        ' when defaults are fired.
        m_TechUtils.FireTechnologyDefaults(Tech)

        Dim result As Integer
        Try
            m_TechUtils.TechPageShowCustomTab = True
            ' If Edit throws, the message is shown and result stays 0, so the method returns
            ' False.
            result = m_TechUtils.Edit(Tech, hwnd, EspritConstants.espTechEditType.espEditDefaults)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
        ' Disposing clears the handler's references to the technology and utility.
        m_MyTechUtilHandler.Dispose()
        ' Only a result code of 1 from Edit counts as success.
        Select Case result
            Case 1
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region
End Class
