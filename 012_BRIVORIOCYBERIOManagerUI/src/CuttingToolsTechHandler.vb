Option Explicit On 

Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL
Imports ValvaFen
Imports BRIVORIO.CYBERIORuleProcessor
Imports BRIVORIO.KBMDAL.TechnologyUtilities
Imports EspritMenus
Imports System.Windows.Forms

''' <summary>
''' Handles events from a technology and its utility while the technology editor is open. It
''' keeps a snapshot for "set original" and recolours parameters according to their source.
''' </summary>
Friend Class CuttingToolsTechHandler
    Implements IDisposable

    ''' <summary>
    ''' The Technology object that is associated with the EditTechnology.  
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents m_Tech As ValvaFen.Technology

    ''' <summary>
    ''' The TechnologyUtility that is setting the color
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents m_TechUtils As ValvaFen.TechnologyUtility

    ''' <summary>
    ''' Handles setting the signal colors
    ''' </summary>
    ''' <remarks></remarks>
    Private m_TechProcessor As New TechnologyProcessor

    ''' <summary>
    ''' Used to monitor when settings are changed
    ''' </summary>
    ''' <remarks></remarks>
    Private m_CYBERIOColors As CYBERIOSettings.Colors

    ''' <summary>
    ''' A duplicate taken in OnEdit after defaults are applied. Both "set original" commands
    ''' restore from it.
    ''' </summary>
    Private m_OriginalTech As ValvaFen.Technology

    ''' <summary>
    ''' A remembered unit.  Because the dynamic defaults create a new tech we must remember what unit
    ''' the tech already had when it went in so that when the dynamic defaults are fired we can build the
    ''' tech with the right unit (so no conversion takes place).
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Unit As Database.DataBaseConstants.espUnit

    Public Sub New(ByRef Tech As ValvaFen.Technology, ByRef TechUtils As ValvaFen.TechnologyUtility, ByVal DefaultUnit As Database.DataBaseConstants.espUnit)

        m_Unit = DefaultUnit
        m_Tech = Tech
        m_TechUtils = TechUtils
        m_CYBERIOColors = New CYBERIOSettings.Colors

    End Sub
    Private Sub m_TechUtils_OnConfig(ByVal RetrieveData As Boolean, ByRef pShowIcon As Boolean, ByRef pShowCustom As Boolean, ByRef pShowExprBuilderBtn As Boolean) Handles m_TechUtils.ib_OnConfig
        ' Enabling this button is what makes the editor raise ib_OnExpressionBuilder.
        pShowExprBuilderBtn = True
    End Sub

    Private Sub m_TechUtils_OnEdit(ByVal Technology As Object, ByVal TechEditType As EspritConstants.espTechEditType, ByRef Override As Boolean, ByRef ResultCode As Integer) Handles m_TechUtils.ib_OnEdit
        ' The handler switches to the object the editor passes in, so later events act on the
        ' instance being edited.
        m_Tech = Technology
        m_TechUtils.UTechno.Technology = m_Tech
        ' Defaults are applied before the duplicate is taken, so "set original" restores the
        ' defaulted values. Colours are set last, on the final values.
        m_TechUtils.UTechno.DoDefaults(True)
        m_OriginalTech = CType(Technology, ValvaFen.Technology).Duplicate

        m_TechProcessor.SetColors(m_Tech)


    End Sub


    Private Sub m_TechUtils_OnExpressionBuilder(ByVal ClCode As Integer, ByRef Expr As String) Handles m_TechUtils.ib_OnExpressionBuilder
        Dim builder As New ExpressionBuilder
        Dim result As String

        result = builder.EditExpression(Expr)
        ' An empty result means the builder was cancelled, and Expr is left unchanged.
        If result <> "" Then
            Expr = result
        End If
        builder = Nothing
    End Sub


    Private Sub m_Tech_OnExpression(ByVal ClCode As Integer, ByVal EditMode As EspritConstants.espTechEditType, ByVal bFromPropertiesDlg As Boolean, ByVal CurrentValue As Object, ByVal CurrentExpr As String, ByVal NewExpr As String, ByRef bHandled As Boolean, ByRef bCancel As Boolean) Handles m_Tech.OnExpression
        ' TrimStart with an empty char array removes leading whitespace. NewExpr is ByVal, so
        ' only the local copy changes.
        NewExpr = NewExpr.TrimStart(New Char() {})

        ' When the change does not come from the properties dialog, the text is stored as the
        ' plain value and the expression is cleared. bHandled stops the default handling.
        If bFromPropertiesDlg = False Then
            m_Tech.Item(CStr(ClCode)).Expression = ""
            m_Tech.Item(CStr(ClCode)).Value = NewExpr
            bHandled = True
        Else
            'from properties dialog  -  manual entry
            If Len(NewExpr) > 250 Then
                MessageBox.Show(My.Resources.String6, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                ' Manual input longer than 250 characters is rejected.
                bCancel = True
            End If
        End If
    End Sub

    Private Sub m_Tech_OnModify(ByVal ClCode As Integer, ByVal byUser As Boolean, ByVal TechEditType As EspritConstants.espTechEditType) Handles m_Tech.OnModify
        Dim s As String

        ' Colour settings are reloaded on every change, so edits made to the settings while
        ' the editor is open take effect.
        m_CYBERIOColors.Reload()

        If Not byUser Then
            Select Case m_Tech.Item(CStr(ClCode)).Source
                Case EspritConstants.espTechItemSourceType.espTechItemSourceTechUser
                    Select Case VarType(m_Tech.Item(CStr(ClCode)).Value)
                        Case VariantType.Integer, VariantType.Single, VariantType.Double, VariantType.Boolean, VariantType.Byte, VariantType.Long
                            ' The value is mirrored into Expression with six decimals. The
                            ' comma is then replaced so the result uses a dot under any
                            ' culture. For example, 2.5 becomes "2,500000" and then
                            ' "2.500000".
                            s = Format(m_Tech.Item(CStr(ClCode)).Value, "###0.000000")
                            m_Tech.Item(CStr(ClCode)).Expression = Replace(s, ",", ".")
                        Case VariantType.String
                            m_Tech.Item(CStr(ClCode)).Expression = CStr(m_Tech.Item(CStr(ClCode)).Value)
                    End Select

                    m_TechProcessor.SetColors(m_Tech.Item(CStr(ClCode)))
            End Select
        Else

            ' Any user edit is marked as User source so its colour shows it was typed in.
            m_Tech.Item(CStr(ClCode)).Source = EspritConstants.espTechItemSourceType.espTechItemSourceUser
            m_TechProcessor.SetColors(m_Tech.Item(CStr(ClCode)))


        End If

    End Sub

    Private Sub m_TechUtils_OnExpressionDebug(ByVal ClCode As Integer, ByRef Expr As String) Handles m_TechUtils.ib_OnExpressionDebug
        MessageBox.Show(My.Resources.String469, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub m_TechUtils_OnGetDefaults(ByVal Technology As Object) Handles m_TechUtils.ib_OnGetDefaults

    End Sub

    Private Sub m_TechUtils_OnGetMaterials(ByVal pIDispatch As Object, ByRef Materials As System.Array) Handles m_TechUtils.ib_OnGetMaterials
        Materials = m_TechProcessor.GetCutterMaterials
    End Sub


    Private Sub m_TechUtils_OnGetStations(ByVal pIDispatch As Object, ByVal Turret As String, ByRef Stations As System.Array) Handles m_TechUtils.ib_OnGetStations
        ' Set the caption for the Station parameter.
        m_Tech.Item("857").Caption = My.Resources.String503

        ' Returns "1".."100" in array slots 0..99.
        Dim i As Integer

        ' Allocate memory for the return array of stations.
        Dim stationList(99) As String

        ' Fill the stations array with values
        For i = 1 To 100
            stationList(i - 1) = i.ToString
        Next
        Stations = stationList
    End Sub

    Private Sub m_TechUtils_OnGetTurrets(ByVal pIDispatch As Object, ByRef Turrets As System.Array) Handles m_TechUtils.ib_OnGetTurrets
        ' Set the caption for the Turret parameter.
        m_Tech.Item("856").Caption = My.Resources.String502

        ' Returns "1".."25" in array slots 0..24.
        Dim i As Integer

        ' Allocate memory for the return array of turrets.
        Dim turretList(24) As String ' 0 based, so if 5 turrets returned index will be 0-4

        ' Fill the turrets array with values
        For i = 1 To 25
            turretList(i - 1) = i.ToString
        Next
        Turrets = turretList
    End Sub

    Private Sub m_TechUtils_OnGetTypeOfCuts(ByVal pIDispatch As Object, ByRef TypeOfCuts As System.Array) Handles m_TechUtils.ib_OnGetTypeOfCuts
        TypeOfCuts = m_TechProcessor.GetTypeofCuts
    End Sub

    Private Sub m_Tech_OnCYBERIOItemCommand(ByVal cmd As EspritConstants.cyberioItemMenuCommand, ByVal ClCode As Integer) Handles m_Tech.OnCYBERIOItemCommand
        Dim t As ValvaFen.Technology
        Dim p As ValvaFen.Parameter

        ' make sure our colors and such are properly updated... just in case anything has changed
        m_CYBERIOColors.Reload()

        Select Case cmd
            Case EspritConstants.cyberioItemMenuCommand.espCYBERIOItemMenuCmdSetOriginal
                ' Restores one parameter from the snapshot taken in OnEdit.
                m_TechProcessor.ResetTechnologyItem(m_Tech, m_OriginalTech, ClCode)

            Case EspritConstants.cyberioItemMenuCommand.espCYBERIOItemMenuCmdClear
                Dim utech As New ValvaFen.TechnologyUtility
                ' A fresh technology of the same type is built in the remembered unit of the
                ' edited technology. Its value for this parameter becomes the cleared value.
                t = utech.CreateTechnology(m_Tech.TechnologyType, CType(m_Unit, EspritConstants.espUnit))
                m_TechProcessor.ResetTechnologyItem(m_Tech, t, ClCode)
                t = Nothing
                utech = Nothing

                'this marks our new item as manually entered so it will still get the "CYBERIO" color (either orange"
                'or no color depending on the settings
                p = m_Tech.Item(CStr(ClCode))
                p.Source = EspritConstants.espTechItemSourceType.espTechItemSourceManual
                m_TechProcessor.SetColors(p)
                p = Nothing

        End Select

    End Sub

    Private Sub m_Tech_OnCYBERIOPageCommand(ByVal cmd As EspritConstants.cyberioPageMenuCommand) Handles m_Tech.OnCYBERIOPageCommand
        Dim t As ValvaFen.Technology
        Dim p As ValvaFen.Parameter

        ' make sure our colors and such are properly updated... just in case anything has changed
        m_CYBERIOColors.Reload()

        Select Case cmd
            Case EspritConstants.cyberioPageMenuCommand.espCYBERIOPageMenuCmdSetOriginal
                m_TechProcessor.ResetTechnology(m_Tech, m_OriginalTech)

            Case EspritConstants.cyberioPageMenuCommand.espCYBERIOPageMenuCmdClear
                Dim utech As New ValvaFen.TechnologyUtility
                t = utech.CreateTechnology(m_Tech.TechnologyType, CType(m_Unit, EspritConstants.espUnit))
                ' After the whole page is reset, every parameter is marked Manual before
                ' recolouring, so all of them take the same colour.
                m_TechProcessor.ResetTechnology(m_Tech, t)
                For Each p In m_Tech
                    p.Source = EspritConstants.espTechItemSourceType.espTechItemSourceManual
                Next
                t = Nothing
                utech = Nothing

                m_TechProcessor.SetColors(m_Tech)

        End Select

    End Sub


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Setting WithEvents fields to Nothing detaches their handlers, so no further
            ' editor events reach this object.
            m_Tech = Nothing
            m_TechUtils = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Private Sub m_Tech_OnShutdown(ByVal ResultCode As Integer) Handles m_Tech.OnShutdown
        ' The technology as it stands when the editor closes is saved as the last user
        ' settings.
        m_TechProcessor.SaveLastUserSettingsTechnologyFile(m_Tech)
    End Sub
    Private Sub m_TechUtils_OnItemMenu(ByVal pIDispatch As Object, ByVal ClCode As Integer) Handles m_TechUtils.ib_OnItemMenu
        With CType(pIDispatch, EspritMenus.Menu)
            ' The page menu handler disables the same two entries, so the item and page menus
            ' stay in step.
            .Item(3).Enabled = False
            .Item(4).Enabled = False
        End With
    End Sub

    Private Sub m_TechUtils_OnPageMenu(ByVal pIDispatch As Object) Handles m_TechUtils.ib_OnPageMenu
        With CType(pIDispatch, EspritMenus.Menu)
            .Item(3).Enabled = False
            .Item(4).Enabled = False
        End With
    End Sub

End Class
