' Combo box that shows a parameter's current tool and lets the user pick another from a custom
' tool tree in a drop-down. ResetTools fills the box either with one text item (list and edit
' modes) or with every tool valid for the edited technology, selects the one matching the
' parameter's value, and then calls SetPopUp to rebuild the drop-down around a
' ParameterToolViewer. A left click opens that drop-down instead of the native list. The viewer's
' selection travels through the host's ParameterToolSelect event back to OnParameterToolitemClick,
' which selects the matching entry. ParameterToolItem wraps one tool technology and supplies the
' id, turret and icon that the box filters on and draws.
Imports EspritConstants
Imports ValvaFen
Imports Infragistics.Win.UltraWinEditors

Namespace TechControls

    <System.ComponentModel.ToolboxItem(False)> _
    Friend Partial Class ParameterToolComboBox
#Region " Class Members "

#Region " Constants "
        ''' <summary>
        ''' Win32 mouse message codes that WndProc intercepts, so the native list never opens on a
        ''' click.
        ''' </summary>
        Const WM_LBUTTONDOWN As Integer = &H201
        Public Const WM_LBUTTONDBLCLK As Integer = &H203
#End Region

        ''' <summary>
        ''' Wraps the tool viewer; it is rebuilt together with m_DropDown on each SetPopUp.
        ''' </summary>
        Private m_PopupControlHost As ParameterToolToolStripHost

        Private WithEvents m_DropDown As ToolStripDropDown

        ''' <summary>
        ''' Holds only the items backed by a tool, never the placeholder entry, so its Count tells
        ''' WndProc whether there is anything to pick.
        ''' </summary>
        Private m_ParameterToolItems As List(Of ParameterToolItem)
        Private m_Tools As EspritTools.Tools
        Private m_Techhandler As BaseTechHandler

        Private m_Parameter As ValvaFen.Parameter
        Private m_Techutils As ValvaFen.TechnologyUtility = New TechnologyUtilityClass

#End Region
#Region " Construction "
        Public Sub New()
            MyBase.New()

            InitializeComponent()

            m_Techutils = New TechnologyUtilityClass
            m_ParameterToolItems = New List(Of ParameterToolItem)
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
            Me.DoubleBuffered = True
            AddHandler Me.Disposed, AddressOf ParameterToolComboBox_Disposed
        End Sub
#End Region


        ''' <summary>
        ''' Rebuilds the items from the parameter and the tool set, then rebuilds the drop-down; it
        ''' is also the fallback of SetValueByToolId and the reaction to a reorder.
        ''' </summary>
        Public Sub ResetTools()
            Me.Items.Clear()
            If m_Tools Is Nothing Then Exit Sub

            m_ParameterToolItems.Clear()
            ' In list and edit modes the box shows one text item and returns before SetPopUp, and
            ' the tool list stays empty, so a click opens no drop-down.
            Select Case m_Techhandler.TechEditType
                Case EspritConstants.espTechEditType.espTechEditList
                    Me.Items.Clear()
                    Dim pti As New ParameterToolItem(Nothing)
                    pti.ToolId = m_Parameter.Expression
                    Me.Items.Add(pti)
                    Me.BackColor = System.Drawing.ColorTranslator.FromWin32(m_Parameter.Background)
                    Me.ForeColor = System.Drawing.ColorTranslator.FromWin32(m_Parameter.Foreground)
                    Me.SelectedIndex = 0
                    Exit Sub
                Case EspritConstants.espTechEditType.espTechEditEdit

                    Me.Items.Clear()
                    Dim pti As New ParameterToolItem(Nothing)
                    ' The setter replaces the lazily read tool id, so ToString and drawing show
                    ' the parameter's value.
                    pti.ToolId = CType(m_Parameter.Value, String)
                    Me.Items.Add(pti)
                    Me.BackColor = System.Drawing.ColorTranslator.FromWin32(m_Parameter.Background)
                    Me.ForeColor = System.Drawing.ColorTranslator.FromWin32(m_Parameter.Foreground)
                    Me.SelectedIndex = 0
                    Exit Sub
                Case Else


            End Select
            Dim SelectedToolItemIndex As Integer = -1

            Dim strParameterValue As String = m_Parameter.Value


            '//search for tools
            '//
            Dim ItemIndex As Integer = 0
            ' The tool collection is walked from 1 to Count.
            For itm As Integer = 1 To m_Tools.Count
                Dim tech As ValvaFen.Technology = m_Tools.Item(itm)
                ' Only tools whose type suits the edited technology's type are offered.
                If m_Techutils.IsToolValidForOperation(m_Techhandler.EditTechnology.TechnologyType, m_Techutils.ToolTypeFromTechnologyType(tech.TechnologyType), tech) Then
                    Dim pti As New ParameterToolItem(tech)

                    If Not (m_Techhandler.espDocument Is Nothing) Then

                        Select Case m_Techhandler.espDocument.MachiningType
                            ' For mill-mill and mill-turn documents, a tool is offered only if its
                            ' TurretId is above 0; a missing document adds no tool at all.
                            Case espMachiningType.espMillMill, espMachiningType.espMillTurn

                                If pti.TurretId > 0 Then
                                    Me.Items.Add(pti)
                                    ItemIndex += 1
                                    m_ParameterToolItems.Add(pti)
                                End If

                            Case Else
                                Me.Items.Add(pti)
                                ItemIndex += 1
                                m_ParameterToolItems.Add(pti)

                        End Select
                    End If

                    '//498 = tool id
                    If m_ParameterToolItems.Contains(pti) AndAlso LCase(tech.Parameter("498").Value).Equals(LCase(strParameterValue)) Then
                        ' ItemIndex counts items already added, so the current one sits at
                        ' ItemIndex - 1; for example, the third tool added gives index 2.
                        SelectedToolItemIndex = ItemIndex - 1
                    End If

                End If
            Next

            ' When no tool matches, a placeholder goes in at 0 and becomes the selection. Because
            ' the placeholder has no technology, its ToolId returns the same text that is written
            ' into the parameter here.
            If SelectedToolItemIndex = -1 Then
                Me.Items.Insert(0, New ParameterToolItem(Nothing))
                ' The changed value is then pushed through DoModify with the parameter's ClCode.
                m_Parameter.Value = "--??????--"
                '// need to refresh UTechno

                m_Techhandler.UTechnoProvider.DoModify(m_Parameter.ClCode)
                SelectedToolItemIndex = 0
            End If
            ' An exception from setting the selection is swallowed, so the colours and the
            ' drop-down are still refreshed.
            Try
                Me.SelectedIndex = SelectedToolItemIndex
            Catch ex As Exception
            End Try
            Me.BackColor = System.Drawing.ColorTranslator.FromWin32(m_Parameter.Background)
            Me.ForeColor = System.Drawing.ColorTranslator.FromWin32(m_Parameter.Foreground)

            SetPopUp()
        End Sub

        ''' <summary>
        ''' Replaces the drop-down and its host so that the viewer is built from the current tool
        ''' list.
        ''' </summary>
        Private Sub SetPopUp()
            If m_PopupControlHost IsNot Nothing Then
                ' Handlers are removed first, so the old host no longer reaches this control once
                ' it is disposed.
                RemoveHandler m_PopupControlHost.KeyDown, AddressOf OnPopupKeyDown
                RemoveHandler m_PopupControlHost.ParameterToolSelect, AddressOf OnParameterToolitemClick
                ' The old viewer clears the list it was given when it is disposed, so the filled
                ' list goes on as a new instance.
                m_ParameterToolItems = New List(Of ParameterToolItem)(m_ParameterToolItems)
                m_PopupControlHost.Dispose()
            End If
            If m_DropDown IsNot Nothing Then m_DropDown.Dispose()
            m_DropDown = New ToolStripDropDown()
            m_PopupControlHost = New ParameterToolToolStripHost(m_Techhandler, m_ParameterToolItems)
            ' The viewer scales itself to the font it inherits (AutoScaleMode Font) once the drop-down
            ' shows it; in the drop-down's own larger font it outgrows the size its host and the
            ' drop-down took from it (Mono's host does not follow its control), so it keeps its font.
            m_DropDown.Font = m_PopupControlHost.Control.Font

            AddHandler m_PopupControlHost.KeyDown, AddressOf OnPopupKeyDown
            AddHandler m_PopupControlHost.ParameterToolSelect, AddressOf OnParameterToolitemClick
            m_DropDown.Items.Add(m_PopupControlHost)

        End Sub


        ''' <summary>
        ''' The match is case-sensitive against each item's ToString, which is its ToolId; when
        ''' nothing matches, the box is rebuilt and reselects from the parameter's value rather than
        ''' from the id given.
        ''' </summary>
        Friend Sub SetValueByToolId(ByVal ToolId As String)
            For itm As Integer = 0 To Me.Items.Count - 1
                If String.Compare(ToolId, Items(itm).ToString()) = 0 Then
                    Me.SelectedIndex = itm
                    Exit Sub
                End If
            Next
            ResetTools()
        End Sub

        ''' <summary>
        ''' Looks only at ParameterEnumItem entries and does not stop at a match, so the last equal
        ''' value is selected; with no match the selection stays as it was.
        ''' </summary>
        Friend Sub SetValue(ByVal Value As Integer)
            For itm As Integer = 0 To Me.Items.Count - 1
                If Not (TypeOf Items(itm) Is ParameterEnumItem) Then Continue For
                Dim pti As ParameterEnumItem = Items(itm)
                If Value = pti.Value Then
                    Me.SelectedIndex = itm
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns -1 when nothing is selected or when the selection is not a ParameterEnumItem.
        ''' </summary>
        Friend Function GetValue() As Integer

            If SelectedIndex < 0 Then Return -1
            If Not (TypeOf SelectedItem Is ParameterEnumItem) Then Return -1
            Dim pti As ParameterEnumItem = SelectedItem
            Return pti.Value
        End Function

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            Select Case m.Msg
                ' The click is consumed here and never reaches the base handler. It clears the
                ' document's active selection set and opens the tool drop-down only when it is
                ' hidden and has tools.
                Case WM_LBUTTONDOWN
                    If Not (m_Techhandler.espDocument Is Nothing) Then
                        m_Techhandler.espDocument.ActiveSelectionSet = Nothing
                    End If

                    If Not (m_DropDown Is Nothing) Then
                        If Not (m_DropDown.Visible) AndAlso m_ParameterToolItems.Count > 0 Then
                            ' The drop-down's top-left corner is placed at the control's
                            ' bottom-left edge.
                            Dim dp As New Point(0, Me.Height)
                            m_DropDown.Show(Me, dp, ToolStripDropDownDirection.BelowRight)
                            ' The tree is refreshed after Show, using the displayed tool id so
                            ' that it can mark the current tool.
                            m_PopupControlHost.RefreshTools(Me.Text)
                        End If
                    End If

                    Exit Sub
                Case WM_LBUTTONDBLCLK
                    ' Double clicks are swallowed as well, so they cannot open the native list.
                    Exit Sub

                Case Else



            End Select
            MyBase.WndProc(m)
        End Sub

        ''' <summary>
        ''' Closes the drop-down first, then selects the first item whose ToolId equals the chosen
        ''' one, with a case-sensitive comparison. The expression is cleared only when a match is
        ''' found; otherwise nothing changes.
        ''' </summary>
        Private Sub OnParameterToolitemClick(ByVal sender As Object, ByVal e As ParameterToolItemEventArgs)
            m_DropDown.Close(ToolStripDropDownCloseReason.ItemClicked)

            For itm As Integer = 0 To Me.Items.Count - 1
                Dim pti As ParameterToolItem = Items(itm)
                If String.Compare(e.ParameterToolItem.ToolId, pti.ToolId) = 0 Then

                    m_Parameter.Expression = ""
                    Me.SelectedIndex = itm
                    Exit Sub
                End If
            Next

        End Sub

        ''' <summary>
        ''' Mono's shown drop-down takes each key before the focused control and moves between its
        ''' own items with them; the keys but Escape are left to the tool tree that has the focus.
        ''' </summary>
        Private Sub m_DropDown_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles m_DropDown.PreviewKeyDown
            ' Escape is left to the drop-down, and OnPopupKeyDown closes it on that key.
            e.IsInputKey = e.KeyCode <> Keys.Escape AndAlso m_PopupControlHost.Control.ContainsFocus
        End Sub

        Private Sub OnPopupKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Escape Then
                m_DropDown.Close(ToolStripDropDownCloseReason.Keyboard)
            End If
        End Sub

        ''' <summary>
        ''' Owner-draws each item as an optional 16-pixel icon followed by its tool id; index -1,
        ''' the empty edit area, draws nothing.
        ''' </summary>
        Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)

            If e.Index = -1 Then
                Exit Sub
            End If

            '//adjust combo box width
            '//
            Dim r As Rectangle
            r = e.Bounds
            ' A zero-width item rectangle makes the box take its parent's width.
            If (r.Width = 0) AndAlso Me.Parent IsNot Nothing Then
                Me.Width = Me.Parent.Width
            End If

            Dim pti As ParameterToolItem = CType(Items(e.Index), ParameterToolItem)
            Dim brush As SolidBrush
            ' The highlight brush is a shared system brush, so only the brush created for
            ' unselected items is disposed at the end.
            If (e.State And DrawItemState.Selected) Then
                brush = CType(SystemBrushes.HighlightText, SolidBrush)
            Else
                brush = New SolidBrush(Me.ForeColor)
            End If

            e.DrawBackground()

            Dim tiPos As Integer
            Dim tiVPad As Integer
            Dim tiHPad As Integer

            tiPos = e.Bounds.Height
            ' Centres the 16-pixel icon vertically; for example, with bounds at top 40 and height
            ' 20 it is drawn at y 42.
            tiVPad = e.Bounds.Top + (e.Bounds.Height - 16) \ 2
            ' Centres the text line using the control's font height.
            tiHPad = e.Bounds.Top + (e.Bounds.Height - Me.FontHeight) \ 2

            If (pti.Image IsNot Nothing) Then
                e.Graphics.DrawImage(pti.Image, e.Bounds.Left, tiVPad)
                ' The text starts 16 pixels right so that it clears the icon.
                e.Graphics.DrawString(pti.ToolId, e.Font, brush, e.Bounds.Left + 16, tiHPad)
            Else
                e.Graphics.DrawString(pti.ToolId, e.Font, brush, e.Bounds.Left, tiHPad)
            End If

            If (e.State And DrawItemState.Selected) <> DrawItemState.Selected Then
                brush.Dispose()
            End If

        End Sub

        ''' <summary>
        ''' Appends a newly created tool to both the items and the tool list without checking its
        ''' type or turret as ResetTools does.
        ''' </summary>
        Private Sub m_Tools_OnCreate(ByVal Tool As Object)
            Dim tech As ValvaFen.Technology = CType(Tool, ValvaFen.Technology)
            Dim pti As New ParameterToolItem(tech)
            Me.Items.Add(pti)
            m_ParameterToolItems.Add(pti)
        End Sub

        ''' <summary>
        ''' If the deleted tool is the one displayed, a placeholder is put in and selected, and the
        ''' parameter is reset before the entries are removed. Only the first entry with a matching
        ''' id, ignoring case, is removed from each list.
        ''' </summary>
        Private Sub m_Tools_OnDelete(ByVal Tool As Object)
            '//search for deleted tool and remove it from list
            Dim tech As ValvaFen.Technology = CType(Tool, ValvaFen.Technology)
            Dim ToolId As String = tech.Parameter("498").Value
            If (LCase(Me.Text).Equals(LCase(ToolId))) Then
                Me.Items.Insert(0, New ParameterToolItem(Nothing))
                m_Parameter.Expression = ""
                m_Parameter.Value = "--??????--"
                Me.SelectedIndex = 0
            End If
            For i As Integer = m_ParameterToolItems.Count - 1 To 0 Step -1
                Dim pti As ParameterToolItem = m_ParameterToolItems(i)
                If LCase(pti.ToolId) = LCase(ToolId) Then

                    m_ParameterToolItems.RemoveAt(i)
                    Exit For
                End If
            Next

            For i As Integer = Me.Items.Count - 1 To 0 Step -1
                Dim pti As ParameterToolItem = Items(i)
                If LCase(pti.ToolId) = LCase(ToolId) Then

                    Me.Items.RemoveAt(i)
                    Exit For
                End If
            Next

        End Sub

        Private Sub m_Tools_OnReorder()

            ResetTools()
        End Sub

    End Class

    ''' <summary>
    ''' One combo and tree entry; a Nothing technology makes it the placeholder.
    ''' </summary>
    Friend Class ParameterToolItem
        Private m_ToolTech As ValvaFen.Technology
        Private m_ToolId As String
        Private m_TurretId As Integer
        Private m_StationId As Integer
        Private m_Image As Image

        Friend Sub New(ByRef ToolTech As ValvaFen.Technology)

            m_ToolTech = ToolTech
            SetTechnologyImage()

        End Sub

        Public ReadOnly Property ToolTech() As ValvaFen.Technology
            Get
                Return m_ToolTech
            End Get
        End Property

        ''' <summary>
        ''' Lazily reads the tool id from parameter "498" and caches it. A Nothing technology yields
        ''' the placeholder text, and the setter overrides the cached value.
        ''' </summary>
        Public Property ToolId() As String
            Get
                If m_ToolId = "" Then
                    If (m_ToolTech Is Nothing) Then Return "--??????--"

                    m_ToolId = ToolTech.Parameter("498").Value

                End If
                Return m_ToolId
            End Get
            Set(ByVal value As String)
                m_ToolId = value
            End Set
        End Property

        ''' <summary>
        ''' TurretId and StationId are read from the technology on every call and return -1 for the
        ''' placeholder, so ResetTools' turret filter excludes the placeholder.
        ''' </summary>
        Public ReadOnly Property TurretId() As Integer
            Get
                If (m_ToolTech Is Nothing) Then Return -1
                Return ToolTech.Parameter("856").Value
            End Get
        End Property

        Public ReadOnly Property StationId() As Integer
            Get
                If (m_ToolTech Is Nothing) Then Return -1
                Return ToolTech.Parameter("857").Value
            End Get
        End Property

        Public ReadOnly Property Image() As Image
            Get
                Return m_Image
            End Get
        End Property


        ''' <summary>
        ''' Requests the technology's 16-pixel icon, matching the 16-pixel offset used in
        ''' OnDrawItem. A failing call is ignored and leaves the image as Nothing.
        ''' </summary>
        Private Sub SetTechnologyImage()
            If (m_ToolTech Is Nothing) Then
                m_Image = Nothing
            End If

            Dim ip As stdole.IPictureDisp = Nothing
            If (Not (m_ToolTech Is Nothing)) Then
                Try
                    ip = m_ToolTech.Icon(False, 16)
                Catch ex As Exception

                End Try

            End If

            If (Not (ip Is Nothing)) Then
                m_Image = Utilities.IpictureIcontoImage(ip)
            Else
                m_Image = Nothing
            End If

        End Sub


#Region " Overrides "
        Public Overrides Function ToString() As String
            Return ToolId
        End Function
#End Region

    End Class

#Region " ParameterToolTiems Event Args "
    ''' <summary>
    ''' Carries the item chosen in the tool viewer from the host to the combo box.
    ''' </summary>
    Friend Class ParameterToolItemEventArgs
        Inherits EventArgs

        Dim m_ParameterToolItem As ParameterToolItem
        Sub New(ByVal PTI As ParameterToolItem)
            m_ParameterToolItem = PTI
        End Sub

        Public ReadOnly Property ParameterToolItem() As ParameterToolItem
            Get
                Return m_ParameterToolItem
            End Get
        End Property

    End Class

#End Region

#Region " ToolStripHost "

    ''' <summary>
    ''' Hosts a ParameterToolViewer inside the ToolStripDropDown and relays its selection event, so
    ''' the combo box subscribes to the host only.
    ''' </summary>
    Friend Class ParameterToolToolStripHost
        Inherits ToolStripControlHost

        ''' <summary>
        ''' Assumes the hosted control is a ParameterToolViewer, which the constructor guarantees.
        ''' </summary>
        Friend Sub RefreshTools(ByVal SelectedToolId As String)
            Dim tvPtv As ParameterToolViewer = Me.Control
            tvPtv.RefreshTree(SelectedToolId)
        End Sub

        Public Sub New(ByRef oTechHandler As BaseTechHandler, ByRef ParameterToolItems As List(Of ParameterToolItem))
            MyBase.New(New ParameterToolViewer(oTechHandler, ParameterToolItems))

        End Sub

        Public Event ParameterToolSelect(ByVal sender As Object, ByVal e As ParameterToolItemEventArgs)

        ''' <summary>
        ''' The viewer's event is attached while the host subscribes to its control and detached in
        ''' OnUnsubscribeControlEvents, so the relay lives exactly as long as that subscription.
        ''' </summary>
        Protected Overrides Sub OnSubscribeControlEvents(ByVal control As Control)
            MyBase.OnSubscribeControlEvents(control)
            Dim PTV As ParameterToolViewer = Me.Control
            AddHandler PTV.ParameterToolSelect, AddressOf OnParameterToolSelect


        End Sub

        Protected Overrides Sub OnUnsubscribeControlEvents(ByVal control As Control)
            MyBase.OnUnsubscribeControlEvents(control)
            Dim PTV As ParameterToolViewer = Me.Control
            RemoveHandler PTV.ParameterToolSelect, AddressOf OnParameterToolSelect

        End Sub

        Private Sub OnParameterToolSelect(ByVal sender As Object, ByVal e As ParameterToolItemEventArgs)
            RaiseEvent ParameterToolSelect(sender, e)
        End Sub


    End Class

#End Region

End Namespace
