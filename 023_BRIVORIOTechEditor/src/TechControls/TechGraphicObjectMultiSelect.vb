' Lets the user pick several graphic objects in the Esprit document for one technology parameter,
' and stores them as one encoded geometry string in the parameter value. InitializeControl must
' run first: it gives the embedded MultiItemDigitizeControl the document and the digitize types,
' then calls the base setup. SetParameters moves data from the parameter to the control by
' decoding the string into the control's selection set. The AfterSSObjectsChanged handler moves it
' back by encoding the control's objects. The two flags shared by these paths keep the two
' directions from feeding each other, and keep setup from looking like a user edit.
Imports BRIVORIO.Brasalio
Imports BRIVORIO.TechPageGUI
Imports BRIVORIO.Controls

Namespace TechControls
Partial Friend Class TechGraphicObjectMultiSelect
    Inherits BaseTechParameterControl

    ''' <summary>
    ''' True only while InitializeControl runs, including the base call. While it is set, the
    ''' selection-change handler leaves the parameter's Source and Expression untouched.
    ''' </summary>
    Dim m_Initialize As Boolean
    Dim m_espDigitizetype() As EspritConstants.espDigitizeType
    ''' <summary>
    ''' True while the selection-change handler writes the parameter value, so that a SetParameters
    ''' call made during that write returns at once instead of reloading the selection set.
    ''' </summary>
    Dim m_InAfterSSObjectsChanged As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        ' The tree inside the digitize control is what takes keyboard focus, so it is the control
        ' registered for tabbing.
        TabControls.Add(Me.MultiItemDigitizeControl1.UltraTree1)
    End Sub

    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            ' The menu is also set on the tree so that the tree shows the same menu as this
            ' control.
            MyBase.ContextMenuStrip = value
            'assign it to the tree also
            Me.MultiItemDigitizeControl1.UltraTree1.ContextMenuStrip = value
        End Set
    End Property

    Public Overrides Sub MenuDelete()
        MultiItemDigitizeControl1.DeleteSelected()
    End Sub

    Public Overrides Sub MenuSelectAll()
        MultiItemDigitizeControl1.SelectAll()
    End Sub

    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As BRIVORIO.TechPageGUI.GuiItem)
        ' Set before any setup, so that selection-change events raised while the digitize control
        ' is being filled are not treated as user edits.
        m_Initialize = True
        Dim graphicgui As TechParameterGraphicObjectMultiSelect
        graphicgui = CType(gui, TechParameterGraphicObjectMultiSelect)
        If graphicgui.DigitizeTypes.Count > 0 Then
            MultiItemDigitizeControl1.ItemSelectionColor = graphicgui.ItemSelectionColor
            Dim DigitizeTypes() As EspritConstants.espDigitizeType
            'add face because it is always required for digitizing
            Dim digitypeList As New List(Of EspritConstants.espDigitizeType)
            ' Copies the gui's types into a list so that face can be appended. For example, if the
            ' gui lists two types and neither is face, the array passed on has three entries, with
            ' face last.
            For x As Integer = 0 To graphicgui.DigitizeTypes.Count - 1
                digitypeList.Add(graphicgui.DigitizeTypes(x))
            Next
            If digitypeList.Contains(EspritConstants.espDigitizeType.espDVFace) = False Then
                digitypeList.Add(EspritConstants.espDigitizeType.espDVFace)
            End If
            DigitizeTypes = digitypeList.ToArray
            ClearVisualAttributesOnDocSSChange = graphicgui.ClearVisualAttributesOnDocSSChange
            EnablePropertiesLocked = True
            ' Without a document the digitize control is not initialized, but its panel and button
            ' are still shown and enabled.
            If TH.espDocument IsNot Nothing Then
                MultiItemDigitizeControl1.InitializeControl(CType(TH.espDocument, Esprit.Document), DigitizeTypes)
            End If
            MultiItemDigitizeControl1.ShowActiveSelectionColor = True
            MultiItemDigitizeControl1.PanelDigitizeControl.Visible = True
            MultiItemDigitizeControl1.PanelDigitizeControl.Enabled = True
            MultiItemDigitizeControl1.ButtonDigitize.Enabled = True
            MultiItemDigitizeControl1.ShowSelectionArrow = False
        Else
            ' With no digitize types the digitize control is left unconfigured, but the base setup
            ' still runs.
            Utilities.ShowError("Missing digitize types in gui file for " & graphicgui.Name)
        End If
        MyBase.InitializeControl(TH, gui)
        m_Initialize = False
    End Sub

    Public Overrides Sub OnDigitizeButtonPressed()
        MultiItemDigitizeControl1.BeginSelection()
    End Sub

    Public Overrides Sub MenuCopy()
    End Sub

    Public Overrides Function GetPrintText() As String
        Return ""
    End Function

    ''' <summary>
    ''' Loads the parameter's stored geometry into the selection set, then writes the re-encoded
    ''' selection back to the active parameter.
    ''' </summary>
    Public Overrides Sub SetParameters()
        If m_InAfterSSObjectsChanged Then
            Exit Sub
        End If
        Dim objects As New List(Of Object)
        ' When Parameter1 is Nothing or its value is empty, objects stays empty. In that case the
        ' encoded empty selection is still compared with, and may overwrite, the active value.
        If Parameter1 IsNot Nothing Then
            ' An empty value skips decoding and clears the current selection set.
            If CStr(Parameter1.Value) <> "" Then
                If TechHandler.espDocument IsNot Nothing Then
                    ' The decoded result must be an object array, or the cast fails. Nothing
                    ' entries are dropped below.
                    Dim geoms() As Object = CType(CType(TechHandler.espDocument, Esprit.Document).DecodeTechnologyGeometry(CStr(Parameter1.Value)), Object())
                    MultiItemDigitizeControl1.SelectionSet.Clear()
                    Dim geom As Object
                    For Each geom In geoms
                        If geom IsNot Nothing Then
                            objects.Add(geom)
                        End If
                    Next geom
                    ' In one call: the set reports each call's objects, and the list then stores what
                    ' it holds as the user's edit, which one face at a time would cut short.
                    MultiItemDigitizeControl1.SelectionSet.Add(objects.ToArray(), Nothing)
                End If
            Else
                If MultiItemDigitizeControl1.SelectionSet IsNot Nothing Then MultiItemDigitizeControl1.SelectionSet.Clear()
                Me.Text = ""
            End If
            ' Background and Foreground hold Win32 color integers, which are turned into .NET
            ' colors.
            MultiItemDigitizeControl1.UltraTree1.Appearance.BackColor = ColorTranslator.FromWin32(CType(Parameter1.Background, Integer))
            MultiItemDigitizeControl1.UltraTree1.Appearance.ForeColor = ColorTranslator.FromWin32(CType(Parameter1.Foreground, Integer))
        End If
        Dim geomstr As String = ""
        If TechHandler.espDocument IsNot Nothing Then
            geomstr = CType(TechHandler.espDocument, Esprit.Document).EncodeTechnologyGeometry(objects.ToArray())
            ' The value is written only when it differs, so reloading an unchanged selection does
            ' not mark the parameter as changed.
            If geomstr <> CStr(ActiveParameter.Value) Then
                ActiveParameter.Value = geomstr
            End If
        End If
        MyBase.SetParameters()
    End Sub

    Public Property espDigitizetype() As EspritConstants.espDigitizeType()
        Get
            Return m_espDigitizetype
        End Get
        Set(ByVal Value() As EspritConstants.espDigitizeType)
            m_espDigitizetype = Value
        End Set
    End Property

    Public Overrides Sub SetControlLockedStatus()
        If Not Parameter1 Is Nothing Then
            Dim bLocked As Boolean
            ' Bitwise test. A parameter flagged as non-editable is locked whatever its Locked
            ' property says.
            If Parameter1.Flag And EspritConstants.espTechnologyFlags.espTechNonEditableNameValue Then
                bLocked = True
            Else
                bLocked = Parameter1.Locked
            End If
            If bLocked Then
                MultiItemDigitizeControl1.UltraTree1.Enabled = False
                ' A locked tree takes the system control color in place of the parameter's
                ' background, so it looks disabled.
                MultiItemDigitizeControl1.UltraTree1.Appearance.BackColor = Color.FromKnownColor(KnownColor.Control)
                MultiItemDigitizeControl1.PanelSelectionArrow.Enabled = False
            Else
                MultiItemDigitizeControl1.UltraTree1.Enabled = True
                MultiItemDigitizeControl1.UltraTree1.Appearance.BackColor = ColorTranslator.FromWin32(CType(Parameter1.Background, Integer))
                MultiItemDigitizeControl1.UltraTree1.Appearance.ForeColor = ColorTranslator.FromWin32(CType(Parameter1.Foreground, Integer))
                MultiItemDigitizeControl1.PanelSelectionArrow.Enabled = True
            End If
        End If
    End Sub

    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        ' The base call runs first, so the settings below override whatever it chose for these
        ' items.
        MyBase.MenuOpening(tp)
        Dim bLocked As Boolean = False
        If ActiveParameter IsNot Nothing Then
            bLocked = ActiveParameter.Locked
        End If
        tp.ToolStripMenuItemCopy.Enabled = False
        tp.ToolStripMenuItemCut.Enabled = False
        tp.ToolStripMenuItemSelectAll.Enabled = True
        tp.ToolStripMenuItemPaste.Enabled = False
        tp.ToolStripMenuItemDelete.Enabled = True
        tp.ToolStripMenuItemSetExpToValue.Enabled = True
        ' When editing a template, setting an expression to its value and both save commands are
        ' turned off. When editing a step, only the two save commands are turned off.
        If TechHandler.TechEditType = EspritConstants.espTechEditType.TechEditForTemplate Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If TechHandler.TechEditType = EspritConstants.espTechEditType.TechEditForStep Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub

    Public Property ClearVisualAttributesOnDocSSChange() As Boolean
        Get
            Return Me.MultiItemDigitizeControl1.ClearVisualAttributesOnDocSSChange
        End Get
        Set(ByVal value As Boolean)
            Me.MultiItemDigitizeControl1.ClearVisualAttributesOnDocSSChange = value
        End Set
    End Property

    ''' <summary>
    ''' Runs after the user changes the selection in the digitize control. It encodes the control's
    ''' objects and stores them in the active parameter only when the string differs.
    ''' </summary>
    Private Sub MultiItemDigitizeControl1_AfterSSObjectsChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MultiItemDigitizeControl1.AfterSSObjectsChanged
        If TechHandler.espDocument Is Nothing Then
            Exit Sub
        End If
        m_InAfterSSObjectsChanged = True
        Dim objects() As Object = Me.MultiItemDigitizeControl1.Objects
        Dim geomstr As String = ""
        geomstr = CType(TechHandler.espDocument, Esprit.Document).EncodeTechnologyGeometry(CType(objects, System.Array))
        If geomstr <> CStr(ActiveParameter.Value) Then
            If m_Initialize = False Then
                ' A change made outside initialization marks the value as coming from another
                ' source.
                Parameter1.Source = EspritConstants.espTechItemSourceType.espOtherTechItemSource
            End If
            ' The write is bracketed by the handler's before and after notifications, keyed by the
            ' parameter's ClCode.
            TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
            ActiveParameter.Value = geomstr
            TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
        End If
        m_InAfterSSObjectsChanged = False
        ' Runs even when the encoded string did not change. Any selection event outside
        ' initialization drops the expression, unless the values came from the expression dialog.
        If m_Initialize = False AndAlso Me.ValuesSetFromExpressionDialog = False Then
            Parameter1.Expression = ""
        End If
    End Sub

    Private Sub MultiItemDigitizeControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiItemDigitizeControl1.DoubleClick
        Select Case TechHandler.TechEditType
            ' The properties editor opens on double-click only when editing a step or a template.
            ' In other edit modes a double-click does nothing here.
            Case EspritConstants.espTechEditType.TechEditForStep, EspritConstants.espTechEditType.TechEditForTemplate
                MenuEditProperties()
        End Select
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        ' After the base layout runs, the digitize control is stretched to fill the panel
        ' rectangle.
        MultiItemDigitizeControl1.Bounds = PanelRect
    End Sub

    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            ' The reported height is the digitize control's height, not this control's own.
            Return MultiItemDigitizeControl1.Height
        End Get
    End Property
End Class
End Namespace
