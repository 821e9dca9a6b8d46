Imports BRIVORIO.KBMDAL.CYBERIOSettings
Imports EspritConstants
''' <summary>
''' Handles editor events while default technology is edited. It marks every parameter as a KB
''' default in the configured colours and supplies the material and type-of-cut lists. It also
''' resets items or the whole page, either to the snapshot taken in OnEdit or to system defaults.
''' </summary>
Friend Class DefaultTechHandlerOld
    Implements IDisposable

    Private WithEvents m_Tech As ValvaFen.Technology
    Private WithEvents m_TechUtils As ValvaFen.TechnologyUtility

    Private m_TechProcessor As KBMDAL.TechnologyUtilities.TechnologyProcessor
    Private m_CYBERIOColors As KBMDAL.CYBERIOSettings.Colors
    Private m_OriginalTech As ValvaFen.Technology
    Private m_Unit As KBMDAL.Database.DataBaseConstants.espUnit      'This variable stores the type of unit used ( Metric or Imperial )

    Public Sub New(ByRef Tech As ValvaFen.Technology, _
       ByRef TechUtils As ValvaFen.TechnologyUtility, _
       ByVal DefaultUnit As KBMDAL.Database.DataBaseConstants.espUnit)
        m_Unit = DefaultUnit
        m_TechProcessor = New KBMDAL.TechnologyUtilities.TechnologyProcessor
        m_Tech = Tech
        m_TechUtils = TechUtils
        m_CYBERIOColors = New KBMDAL.CYBERIOSettings.Colors
    End Sub

    ' This event is fired when the user clicks on the more button
    Private Sub m_TechUtils_OnConfig(ByVal RetrieveData As Boolean, _
            ByRef pShowIcon As Boolean, _
            ByRef pShowCustom As Boolean, _
            ByRef pShowExprBuilderBtn As Boolean) Handles m_TechUtils.OnConfig
        ' Only the expression builder flag is set; the icon and custom flags keep whatever the
        ' caller passed.
        pShowExprBuilderBtn = True
    End Sub
    Private Sub m_TechUtils_OnEdit(ByVal Technology As Object, _
            ByVal TechEditType As EspritConstants.espTechEditType, _
            ByRef Override As Boolean, _
            ByRef ResultCode As Integer) Handles m_TechUtils.OnEdit
        ' The snapshot is taken after DoDefaults. Until this runs, m_OriginalTech is Nothing, so
        ' Cancel commands pass Nothing to the processor.
        m_TechUtils.UTechno.Technology = m_Tech
        m_TechUtils.UTechno.DoDefaults(True)
        m_OriginalTech = CType(Technology, ValvaFen.Technology).Duplicate()
    End Sub

    'Launches the expression builder for the specified cutting parameter.
    Private Sub m_TechUtils_OnExpressionBuilder(ByVal ClCode As Integer, ByRef Expr As String) Handles m_TechUtils.OnExpressionBuilder
        Dim eb As New CYBERIORuleProcessor.ExpressionBuilder
        Dim expression As String = eb.EditExpression(Expr)
        ' An empty result, such as a cancelled builder, keeps the previous expression.
        If expression <> "" Then
            Expr = expression
        End If
        eb = Nothing
    End Sub

    'Fires when the user clicks on the debug button on the expression editor
    Private Sub m_TechUtils_OnExpressionDebug(ByVal ClCode As Integer, ByRef Expr As String) _
    Handles m_TechUtils.OnExpressionDebug
        System.Windows.Forms.MessageBox.Show(My.Resources.String468, UIManager.AppName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
    End Sub

    'This event fires when the user clicks on the many types of cancel, undo buttons.
    Private Sub m_TechUtils_OnGetDefaults(ByVal Technology As Object) Handles m_TechUtils.OnGetDefaults
        Dim CuTechParameter As ValvaFen.Parameter
        ' Colours are reloaded on each call, so changed colour settings apply without restarting.
        m_CYBERIOColors.Reload()
        For Each CuTechParameter In CType(Technology, ValvaFen.Technology)
            CuTechParameter.Background = System.Drawing.ColorTranslator.ToWin32(m_CYBERIOColors.TechSourceKBDefaultsBackColor)
            CuTechParameter.Foreground = System.Drawing.ColorTranslator.ToWin32(m_CYBERIOColors.TechSourceKBDefaultsForeColor)
            CuTechParameter.Source = EspritConstants.espTechItemSourceType.espTechItemKBDefaults
        Next
    End Sub
    'This event gets raised when the user modifies the technology either by
    'Setting the Value from the property window or setting an expression
    'from the property or the parameter dialog.

    'ClCode: The cutting parameter whose value is modified
    'EditMode: As defined by espTechEditType
    'bFromPropertiesDlg : True if the modification comes from the properties dialog, false otherwise
    'CurrentValue: Value of the parameter before this Modification
    'CurrentExpr: Current expression of the parameter before the this modification
    'NewExpr: New expression entered by the user
    'bHandled: Set this to true if you want to handle the modification
    'bCancel: Set this to true if you want to cancel the modification.

    Private Sub m_Tech_OnExpression(ByVal ClCode As Integer, _
        ByVal EditMode As EspritConstants.espTechEditType, _
        ByVal bFromPropertiesDlg As Boolean, _
        ByVal CurrentValue As Object, _
        ByVal CurrentExpr As String, _
        ByVal NewExpr As String, _
        ByRef bHandled As Boolean, _
        ByRef bCancel As Boolean) Handles m_Tech.OnExpression
        ' NewExpr is ByVal, so trimming only affects the copy used for the length check and the
        ' stored value.
        NewExpr = NewExpr.TrimStart
        If bFromPropertiesDlg = False Then
            ' Input from the grid is stored as a plain value. The expression is cleared so the
            ' typed text is not evaluated.
            m_Tech(CStr(ClCode)).Expression = ""
            m_Tech(CStr(ClCode)).Value = NewExpr
            bHandled = True
        Else
            ' Over 250 characters after trimming, the edit is cancelled.
            If Len(NewExpr) > 250 Then
                System.Windows.Forms.MessageBox.Show(My.Resources.String71, UIManager.AppName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Hand)
                bCancel = True
            End If
        End If
    End Sub
    Private Sub m_Tech_OnModify(ByVal ClCode As Integer, ByVal byUser As Boolean, ByVal TechEditType As EspritConstants.espTechEditType) Handles m_Tech.OnModify
        'Set cutting parameter color and source
        Dim sValue As String
        Dim ItemSource As espTechItemSourceType
        m_CYBERIOColors.Reload()
        ' For non-user changes to Custom items, the value becomes the expression text. Numbers get
        ' six decimals with a dot: 12.5 gives "12.500000", and "12,500000" under a comma culture
        ' becomes the same. Other variant types leave the expression as it was.
        If byUser = False Then
            ItemSource = m_Tech(CStr(ClCode)).Source
            If ItemSource = espTechItemSourceType.espTechItemCustom Then
                Select Case VarType(m_Tech(CStr(ClCode)).Value)
                    Case VariantType.Single, VariantType.Double, VariantType.Integer, VariantType.Boolean, VariantType.Long, VariantType.Byte
                        sValue = Format(m_Tech(CStr(ClCode)).Value, "###0.000000")
                        m_Tech(CStr(ClCode)).Expression = Replace(sValue, ",", ".")
                    Case VariantType.String
                        m_Tech(CStr(ClCode)).Expression = CStr(m_Tech(CStr(ClCode)).Value)
                End Select
            End If
        End If
        ' Every modification, by the user or not, ends with KB-defaults source and colours.
        m_Tech(CStr(ClCode)).Source = EspritConstants.espTechItemSourceType.espTechItemKBDefaults
        m_Tech(CStr(ClCode)).Background = System.Drawing.ColorTranslator.ToWin32(m_CYBERIOColors.TechSourceKBDefaultsBackColor)
        m_Tech(CStr(ClCode)).Foreground = System.Drawing.ColorTranslator.ToWin32(m_CYBERIOColors.TechSourceKBDefaultsForeColor)
    End Sub

    'Retrieves a list of tool materials.
    'The ComboBoxControl variable is set to an array of valid tool materials
    'a user can select from a combo box.
    Private Sub m_TechUtils_OnGetMaterials(ByVal pIDispatch As Object, ByRef Materials As System.Array) Handles m_TechUtils.OnGetMaterials
        Materials = m_TechProcessor.GetCutterMaterials()
    End Sub

    'Retrieves a list of type of cut usable for the current operation.
    'The ComboBoxControl variable is set to an array of valid type of cuts that
    'the user can select from a combo box.
    Private Sub m_TechUtils_OnGetTypeOfCuts(ByVal pIDispatch As Object, ByRef TypeOfCuts As System.Array) Handles m_TechUtils.OnGetTypeOfCuts
        TypeOfCuts = m_TechProcessor.GetTypeofCuts()
    End Sub

    'Gets called when the user clicks on cancel, undo buttons in the 
    'right click menu for individual cutting parameters.
    Private Sub m_Tech_OnCYBERIOItemCommand(ByVal cmd As EspritConstants.cyberioItemMenuCommand, ByVal ClCode As Integer) Handles m_Tech.OnCYBERIOItemCommand
        Select Case cmd
            Case cyberioItemMenuCommand.espCYBERIOCancel
                m_CYBERIOColors.Reload()
                ' Cancel restores this item from the snapshot; CleanItem resets it to the system
                ' default for m_Unit.
                m_TechProcessor.ResetTechnologyItem(m_Tech, m_OriginalTech, ClCode)
            Case cyberioItemMenuCommand.espCYBERIOCleanItem
                m_CYBERIOColors.Reload()
                m_TechProcessor.ResetTechnologyItemToSystemDefault(m_Tech, ClCode, m_Unit)
            Case Else
                ' Other commands are only logged, and only in debug builds.
                Debug.Print("m_Tech_OnCYBERIOItemCommand: " & ClCode)
        End Select
    End Sub
    'Gets called when the user clicks the undo, cancel buttons for the entire
    ' group of cutting parameters.
    Private Sub m_Tech_OnCYBERIOPageCommand(ByVal cmd As EspritConstants.cyberioPageMenuCommand) Handles m_Tech.OnCYBERIOPageCommand
        Select Case cmd
            Case cyberioPageMenuCommand.espPageCancel
                m_CYBERIOColors.Reload()
                ' Cancel restores the whole page from the snapshot; CleanAll resets every item to
                ' system defaults for m_Unit.
                m_TechProcessor.ResetTechnology(m_Tech, m_OriginalTech)
            Case cyberioPageMenuCommand.espPageCleanAll
                m_CYBERIOColors.Reload()
                m_TechProcessor.ResetTechnologyToSystemDefault(m_Tech, m_Unit)
                m_CYBERIOColors.Reload()
            Case Else
                Debug.Print("m_Tech_OnCYBERIOPageCommand: " & CStr(cmd))
        End Select
    End Sub

    ' IDisposable
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Releasing the two WithEvents fields detaches all event handlers. Repeated calls do nothing,
    ''' and disposing is not checked.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            m_Tech = Nothing
            m_TechUtils = Nothing
        End If
        Me.disposedValue = True
    End Sub
#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
