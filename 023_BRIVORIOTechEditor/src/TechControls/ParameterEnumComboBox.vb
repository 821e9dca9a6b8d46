' Shows the values allowed for one technology parameter in an owner-drawn combo box and, when any
' value has a picture, offers a picture popup in place of the plain list. InitializeControl must
' run first: it reads the technology's flyout values for the parameter's code, filters and orders
' them, selects the one matching the parameter's current value, and builds the popup from the same
' item list. When ShowIcons is set, WndProc opens or closes that popup on a left click. A click
' inside the popup comes back through the host's events to OnParameterEnumItemClick, which selects
' the matching entry, and SetValue and GetValue move integer values in and out.
Imports System.ComponentModel
Imports BRIVORIO.TechEditor.Utilities
Imports ValvaFen
Imports EspritConstants
Namespace TechControls
    <ToolboxItem(True)> _
    Friend Class ParameterEnumComboBox
        Inherits ComboBox

        ''' <summary>
        ''' Raised at the end of each InitializeControl call, after the list is filled and the popup
        ''' is built or dropped; the event data passed is Nothing.
        ''' </summary>
        Public Event AfterInitialize(ByVal Sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' Windows message numbers for a left button press and a left double click, both
        ''' intercepted in WndProc.
        ''' </summary>
        Private Const WM_LBUTTONDOWN As Integer = &H201
        Public Const WM_LBUTTONDBLCLK As Integer = &H203
        ''' <summary>
        ''' Kept so that a left press can clear its active selection set; stays Nothing until
        ''' InitializeControl runs.
        ''' </summary>
        Private m_Document As Esprit.Document
        Private m_PopupControlHost As ParameterEnumToolStripHost
        ''' <summary>
        ''' Popup that holds m_PopupControlHost; it is Nothing when no option has a picture, and
        ''' each InitializeControl call replaces it.
        ''' </summary>
        Private m_DropDown As ToolStripDropDown
        ''' <summary>
        ''' Items in display order, handed to the popup host, which builds one tile per item.
        ''' </summary>
        Private m_TechParameterEnumItems As New List(Of ParameterEnumItem)
        Private m_Parameter As ValvaFen.Parameter
        ''' <summary>
        ''' False until set, so by default a left press goes to the normal list even when a popup
        ''' exists.
        ''' </summary>
        Private m_ShowIcons As Boolean
        Private hitTest As Integer
        Sub New()
            InitializeComponent()
            ' Owner draw makes OnDrawItem paint each caption itself.
            Me.DrawMode = DrawMode.OwnerDrawFixed
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        End Sub
        ''' <summary>
        ''' Nothing means no filter, so every value passes; otherwise the value must appear in the
        ''' array, e.g. with {2, 5} the value 5 passes and 3 is rejected.
        ''' </summary>
        Private Function ShowValue(ByVal AllowedValues() As Integer, ByVal Val As Integer) As Boolean
            If AllowedValues Is Nothing Then
                Return True
            Else
                For Each i As Integer In AllowedValues
                    If i.Equals(Val) Then
                        Return True
                    End If
                Next
                Return False
            End If
        End Function
        ''' <summary>
        ''' Rebuilds the list from scratch for one parameter. AllowedValues, when given, both
        ''' filters the values and sets their order. Imagecolumns goes to the popup, where zero or
        ''' less lets the popup choose its own column count.
        ''' </summary>
        Friend Sub InitializeControl(ByVal Doc As Esprit.Document, ByRef Param As ValvaFen.Parameter, ByRef Tech As ValvaFen.Technology, _
                                     ByVal AllowedValues() As Integer, ByVal Imagecolumns As Integer)
            Me.Sorted = False
            m_Document = Doc
            Me.Items.Clear()
            m_Parameter = Param
            m_TechParameterEnumItems.Clear()
            Dim aValues As System.Array
            Dim fi As ValvaFen.FLYOUTITEM
            Dim Hashtable As System.Collections.Hashtable
            Dim tfi As ValvaFen.IFlyout = Tech
            Dim Img As Image
            Dim PEI As ParameterEnumItem
            Dim MachiningMod As espMachiningMode
            MachiningMod = espMachiningMode.espMAXX_TOP
            If AddInApp IsNot Nothing AndAlso AddInApp.espApplication IsNot Nothing AndAlso AddInApp.espApplication.Document IsNot Nothing Then
                MachiningMod = AddInApp.espApplication.Document.MachiningMode
            End If
            ' Each returned flyout item supplies a caption, an integer value and an optional
            ' picture.
            aValues = tfi.GetValues(Param.ClCode)
            Dim showImages As Boolean = False
            ' Create hashtable for duplicate entries, so we only show the first one according to tech preselection
            ' (currently only the CH/CW values are like this)
            Hashtable = New Hashtable
            For Each fi In aValues
                If ShowValue(AllowedValues, fi.Value) Then
                    Try
                        ' One picture is enough to turn the popup on for the whole list; items
                        ' without one get a tile with no image.
                        If fi.Bitmap IsNot Nothing Then
                            Img = Utilities.IpictureBMPtoImage(fi.Bitmap)
                            showImages = True
                        Else
                            Img = Nothing
                        End If
                        PEI = New ParameterEnumItem(fi.Caption, fi.Value, Img)
                        ' A second item with the same value makes Hashtable.Add throw, so the
                        ' later item is left out of both lists and the catch shows its message.
                        Hashtable.Add(PEI.Value, PEI)
                        m_TechParameterEnumItems.Add(PEI)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
            Next

            ' With a filter the list is rebuilt in AllowedValues order, e.g. flyout values 1, 2, 3
            ' with AllowedValues {3, 1} show 3 then 1; allowed values the flyout lacks are
            ' skipped, and a value listed twice is added twice.
            If AllowedValues IsNot Nothing Then
                m_TechParameterEnumItems.Clear()
                For Each AllowedValue As Integer In AllowedValues
                    Dim TechParameterEnumItem As ParameterEnumItem = Nothing
                    If Hashtable.ContainsKey(AllowedValue) Then
                        TechParameterEnumItem = DirectCast(Hashtable(AllowedValue), ParameterEnumItem)
                        m_TechParameterEnumItems.Add(TechParameterEnumItem)
                        Me.Items.Add(CObj(TechParameterEnumItem))
                        ' Pocket type values are matched on the absolute value of the parameter,
                        ' so a stored -2 selects the item whose value is 2. If nothing matches, no
                        ' item is selected and GetValue returns -1.
                        If Param.TechnologyCodeType = espTechnologyCodeType.espTechPocketType Then
                            If TechParameterEnumItem.Value.Equals(Math.Abs(CInt(Param.Value))) Then
                                Me.SelectedItem = CObj(TechParameterEnumItem)
                            End If
                        Else
                            If TechParameterEnumItem.Value.Equals(CInt(Param.Value)) Then
                                Me.SelectedItem = CObj(TechParameterEnumItem)
                            End If
                        End If
                    End If
                Next
            Else
                ' Add all values 
                For Each PEI In m_TechParameterEnumItems
                    ' Without a filter every value read from the flyout is shown in flyout order,
                    ' with the same sign rule for pocket types.
                    Me.Items.Add(CObj(PEI))
                    If Param.TechnologyCodeType = espTechnologyCodeType.espTechPocketType Then
                        If PEI.Value.Equals(Math.Abs(CInt(Param.Value))) Then
                            Me.SelectedItem = CObj(PEI)
                        End If
                    Else
                        If PEI.Value.Equals(CInt(Param.Value)) Then
                            Me.SelectedItem = CObj(PEI)
                        End If
                    End If
                Next
            End If

            ' The popup exists only when some option has a picture; one made for an earlier list
            ' goes. WndProc checks for Nothing before using it.
            If showImages Then
                m_DropDown = New ToolStripDropDown
                m_PopupControlHost = New ParameterEnumToolStripHost(m_TechParameterEnumItems, Imagecolumns)
                AddHandler m_PopupControlHost.KeyDown, AddressOf OnPopupKeyDown
                AddHandler m_PopupControlHost.ParameterEnumitemClick, AddressOf OnParameterEnumItemClick
                AddHandler m_PopupControlHost.CancelViewing, AddressOf CancelViewing
                m_DropDown.Items.Add(m_PopupControlHost)
            Else
                m_DropDown = Nothing
            End If
            RaiseEvent AfterInitialize(Me, Nothing)
        End Sub
        ''' <summary>
        ''' Selects the entry equal to Value, comparing absolute values on both sides for pocket
        ''' types, so -4 and 4 match. When several entries match, the last one wins; when none
        ''' match, the selection is left as it was. Math.Abs throws OverflowException for
        ''' Integer.MinValue, and m_Parameter must already be set by InitializeControl.
        ''' </summary>
        Friend Sub SetValue(ByVal Value As Integer)
            Dim ParamEnumItem As ParameterEnumItem
            For i As Integer = 0 To Me.Items.Count - 1
                ParamEnumItem = CType(Me.Items(i), ParameterEnumItem)
                If m_Parameter.TechnologyCodeType = espTechnologyCodeType.espTechPocketType Then
                    If Math.Abs(Value).Equals(Math.Abs(ParamEnumItem.Value)) Then
                        Me.SelectedIndex = i
                    End If
                Else
                    If Value.Equals(ParamEnumItem.Value) Then
                        Me.SelectedIndex = i
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' -1 marks an empty selection, so an item whose real value is -1 cannot be told apart from
        ''' it here.
        ''' </summary>
        Friend Function GetValue() As Integer
            If Me.SelectedIndex < 0 Then
                Return -1
            Else
                Dim ParamEnumItem As ParameterEnumItem = CType(Me.SelectedItem, ParameterEnumItem)
                Return ParamEnumItem.Value
            End If
        End Function
        Public Function GetCurrentParameterEnumItem() As ParameterEnumItem
            If Me.SelectedIndex < 0 Then
                Return Nothing
            Else
                Return CType(Me.SelectedItem, ParameterEnumItem)
            End If
        End Function

        Public Property ShowIcons() As Boolean
            Get
                Return m_ShowIcons
            End Get
            Set(ByVal Value As Boolean)
                m_ShowIcons = Value
            End Set
        End Property
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            hitTest += 1
            Select Case m.Msg
                ' Double clicks are swallowed and never reach the base control.
                Case WM_LBUTTONDBLCLK
                    Exit Sub
                Case WM_LBUTTONDOWN
                    ' Each left press first clears the document's active selection set.
                    If m_Document IsNot Nothing Then m_Document.ActiveSelectionSet = Nothing
                    If Me.ShowIcons Then
                        If m_DropDown IsNot Nothing Then
                            ' With icons on and a popup built, the press toggles the popup and
                            ' returns early, so the base control does not open its own list for
                            ' it.
                            If m_DropDown.Visible Then
                                CloseDropDown()
                                Exit Sub
                            Else
                                ' (0, Height) puts the popup's top left corner at the combo box's
                                ' bottom left edge.
                                Dim origin As New Point(0, Height)
                                m_DropDown.Show(Me, origin, ToolStripDropDownDirection.BelowRight)
                                Exit Sub
                            End If
                        End If
                    End If
            End Select
            ' Every other message, and a left press when no popup is used, gets the normal
            ' handling.
            MyBase.WndProc(m)
        End Sub

        Private Sub CancelViewing(ByVal sender As Object, ByVal e As EventArgs)
            m_DropDown.Close(ToolStripDropDownCloseReason.CloseCalled)
        End Sub

        ''' <summary>
        ''' Called through the host when a tile is clicked: it closes the popup, selects the entry
        ''' with the same value and returns focus to the combo box.
        ''' </summary>
        Private Sub OnParameterEnumItemClick(ByVal sender As Object, ByVal e As ParameterEnumItemEventArgs)
            m_DropDown.Close(ToolStripDropDownCloseReason.ItemClicked)
            Dim ParamEnumItem As ParameterEnumItem
            For i As Integer = 0 To Me.Items.Count - 1
                ParamEnumItem = CType(Me.Items(i), ParameterEnumItem)
                If e.ParameterEnumItem.Value = ParamEnumItem.Value Then
                    Me.SelectedIndex = i
                End If
            Next
            Me.Focus()
        End Sub

        ''' <summary>
        ''' Escape in the popup closes it without changing the selection.
        ''' </summary>
        Private Sub OnPopupKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Escape Then
                m_DropDown.Close(ToolStripDropDownCloseReason.Keyboard)
            End If
        End Sub
        ''' <summary>
        ''' Draws only the caption, centred vertically, e.g. bounds 20 pixels high with a 14 pixel
        ''' font start the text 3 pixels down.
        ''' </summary>
        Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
            ' A zero-width item rectangle makes the control take its parent's width.
            If e.Bounds.Width = 0 Then
                If Me.Parent IsNot Nothing Then
                    Me.Width = Me.Parent.Width
                End If
            End If
            ' Index is -1 when there is no item to draw, such as an edit area with nothing
            ' selected.
            If e.Index < 0 Then Exit Sub

            Dim item As ParameterEnumItem = DirectCast(Me.Items(e.Index), ParameterEnumItem)

            Dim foreBrush As SolidBrush
            'HighlightText
            If (e.State And DrawItemState.Selected) <> 0 Then
                ' The system brush is shared and must not be disposed; only the brush created here
                ' is disposed at the end.
                foreBrush = DirectCast(SystemBrushes.HighlightText, SolidBrush)
            Else
                foreBrush = New SolidBrush(Me.ForeColor)
            End If

            e.DrawBackground()

            ' ----- Layout
            Dim itemHeight As Integer = e.Bounds.Height
            Dim imageTop As Integer = e.Bounds.Top + (e.Bounds.Height - 16) \ 2
            Dim textStart As Integer = e.Bounds.Top + (e.Bounds.Height - Me.FontHeight) \ 2

            e.Graphics.DrawString(item.Caption, e.Font, foreBrush, e.Bounds.Left, textStart)
            If (e.State And DrawItemState.Selected) = 0 Then foreBrush.Dispose()
        End Sub
        ''' <summary>
        ''' Closes the popup from outside and expects a popup to exist.
        ''' </summary>
        Friend Sub CloseDropDown()
            m_DropDown.Close(ToolStripDropDownCloseReason.CloseCalled)
        End Sub
        Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDown(e)
        End Sub
    End Class
End Namespace
