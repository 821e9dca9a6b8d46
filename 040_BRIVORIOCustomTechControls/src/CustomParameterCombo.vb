' Provides a list-only ComboBox tied to one parameter of a ValvaFen.Technology, chosen by CLCode.
' Set CLCode and ToolTipText first, then call InitializeControl. It fills the list from the
' technology's flyout values for that code and selects the entry matching the parameter's current
' value. It also stores the technology, which SetValue needs. When Showicons is on, a click opens
' a borderless modal window with a grid of image buttons instead of the native list. A button
' click passes its item's value to SetValue, then killForm closes the window and the list.
Option Strict On
Option Explicit On

Imports ValvaFen

Friend Class CustomParameterCombo
    Inherits ComboBox

#Region " Local Variables "

    Private m_TT As ToolTip
    ''' <summary>
    ''' Holds the same items as Items, in flyout order; CreateForm builds the button grid from this
    ''' list.
    ''' </summary>
    Private m_CustomParameterItems As List(Of CustomParameterItem)
    Private Const IMAGE_WIDTH As Integer = 64
    Private Const IMAGE_HEIGHT As Integer = 64
    ''' <summary>
    ''' Width and height of each picture button in the popup grid, and so of each grid cell.
    ''' </summary>
    Private Const BUTTON_SIZE As Integer = IMAGE_WIDTH + 2
    ''' <summary>
    ''' This combo-box message hides the drop-down list when sent with wParam 0.
    ''' </summary>
    Private Const CB_SHOWDROPDOWN As Integer = &H14F
    Private m_Showicons As Boolean
    Private m_tech As ValvaFen.Technology
    Private m_ToolTipText As String
    Private m_CLCode As Integer
    ' False while the ComboBox base is constructed: Mono's ComboBox sets the DropDown style in its
    ' own constructor, before this control sets DropDownList.
    Private m_Constructed As Boolean

#End Region

#Region " Win32 Declarations "

    Private Declare Function SetParent Lib "User32" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    Private Declare Function SendMessage Lib "User32" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()
        m_Constructed = True
        ' This assignment raises OnDropDownStyleChanged, which lets it through because only
        ' DropDown is rejected.
        Me.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

#End Region

#Region " Private Methods Close the combobox dropdown"

    Private Sub CloseDropDown()
        Try
            SendMessage(Me.Handle, CB_SHOWDROPDOWN, 0, 0)
        Catch ex As EntryPointNotFoundException
            ' Without user32 (Mono) the list is closed through the control.
            Me.DroppedDown = False
        End Try
    End Sub

#End Region

#Region " Methods Initialize the CustomParameterCombo"


    ''' <summary>
    ''' Rebuilds the list from scratch on each call. GetValues returns the flyout entries for
    ''' CLCode, and each one becomes an item. If an item throws while being built or compared, its
    ''' remaining steps are skipped and the loop moves to the next entry; an item already added
    ''' stays in the list. If several items match the current value, the last one stays selected.
    ''' </summary>
    Friend Sub InitializeControl(ByRef Tech As ValvaFen.Technology)

        m_CustomParameterItems = New List(Of CustomParameterItem)
        Dim Flyout As ValvaFen.FLYOUTITEM
        Dim FlyOutItem As ValvaFen.IFlyout
        Dim CustomParam As CustomParameterItem

        Me.Items.Clear()
        If m_TT IsNot Nothing Then
            m_TT.Dispose()
        End If
        m_TT = New ToolTip()
        ' The tooltip text is read only here, so a later change to ToolTipText shows up only after
        ' InitializeControl runs again.
        m_TT.SetToolTip(Me, Me.ToolTipText)

        m_tech = Tech

        ' If the technology does not implement IFlyout, this cast throws InvalidCastException.
        FlyOutItem = CType(m_tech, ValvaFen.IFlyout)

        Dim objvalues As Array
        objvalues = FlyOutItem.GetValues(Me.CLCode)
        For Each itm As Object In objvalues
            Flyout = CType(itm, ValvaFen.FLYOUTITEM)
            Try
                CustomParam = New CustomParameterItem(Me.CLCode, Flyout)
                ' Marking the item as a base value keeps its default fore colour; False would turn
                ' it red.
                CustomParam.BaseValue = True
                Me.Items.Add(CustomParam)
                m_CustomParameterItems.Add(CustomParam)
                ' The parameter is looked up by the code written as a string, and its value is
                ' compared with the item's integer value.
                If CustomParam.Value.Equals(CType(Tech(CStr(Me.CLCode)), IParameter).Value) = True Then
                    Me.SelectedItem = CustomParam
                End If
            Catch ex As System.Exception
            End Try
        Next

    End Sub

    Public Property Showicons() As Boolean
        Get
            Return m_Showicons
        End Get
        Set(ByVal value As Boolean)
            m_Showicons = value
        End Set
    End Property

    Public ReadOnly Property Technology() As ValvaFen.Technology
        Get
            Return m_tech
        End Get
    End Property

    ''' <summary>
    ''' For vibrating-angle parameters the sign is dropped, so -30 selects the item valued 30. The
    ''' first item with an equal value is selected; if none matches, the selection is left as it
    ''' was. Needs InitializeControl to have run, because m_tech is read here.
    ''' </summary>
    Friend Sub SetValue(ByVal Val As Integer)

        If (CType(m_tech(CStr(Me.CLCode)), IParameter).TechnologyCodeType = EspritConstants.espTechnologyCodeType.espVIBRATINGANGLE) Then
            Val = Math.Abs(Val)
        End If

        Dim i As Integer
        For i = 0 To Me.Items.Count - 1
            Dim itm As CustomParameterItem = CType(Me.Items(i), CustomParameterItem)
            If itm.Value.Equals(Val) = True Then
                Me.SelectedItem = itm
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns Nothing when no item is selected.
    ''' </summary>
    Friend Function GetValue() As CustomParameterItem

        Return CType(Me.SelectedItem, CustomParameterItem)

    End Function

#End Region

#Region " Custom Properties "

    Property ToolTipText() As String
        Get
            Return m_ToolTipText
        End Get
        Set(ByVal Value As String)
            m_ToolTipText = Value
        End Set
    End Property

    <System.ComponentModel.Category("ParameterData")> _
Public Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
        Set(ByVal Value As Integer)
            ' Changing the code does not reload the items; call InitializeControl again.
            m_CLCode = Value

        End Set
    End Property

#End Region

#Region " Overrides "

    ''' <summary>
    ''' The DropDown style is refused with an exception once construction is done; DropDownList and
    ''' Simple are allowed.
    ''' </summary>
    Protected Overrides Sub OnDropDownStyleChanged(ByVal e As System.EventArgs)
        If m_Constructed AndAlso Me.DropDownStyle = ComboBoxStyle.DropDown Then
            Throw New System.Exception("DropDown is not a valid value for this custom control!")
        End If
        MyBase.OnDropDownStyleChanged(e)
    End Sub

    ''' <summary>
    ''' In icon mode the native list is shrunk to a height of 1 and the grid window is shown.
    ''' MyBase.OnClick is not called, so Click handlers do not run in that mode.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)

        If Me.Showicons = True Then
            DropDownHeight = 1
            CreateForm()
        Else 'Standard
            MyBase.OnClick(e)
        End If

    End Sub

#End Region

#Region " Graphical Parameter Form management "

    Private WithEvents m_Form As Form
    Private Sub CreateForm()

        ' Any window still open from an earlier click is closed before a new one is built.
        If Not m_Form Is Nothing Then
            killForm()
        End If

        m_Form = New Form

        Dim displayPoint As Point = PointToScreen(New Point(Me.Left, Me.Top + Me.Height))

        With m_Form
            .StartPosition = FormStartPosition.Manual
            .ShowInTaskbar = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            .BackColor = Color.White
            .Top = displayPoint.Y
            .Left = displayPoint.X
            .KeyPreview = True
        End With

        'Buttonhoogte instellen
        Dim hoogte As Integer
        Dim breedte As Integer
        hoogte = 1
        breedte = 1

        Dim toolTips As New ToolTip()
        Dim itm As CustomParameterItem
        For Each itm In m_CustomParameterItems

            ' Rows hold three buttons. With five items, items 1–3 fill row 1 and items 4–5 go in
            ' columns 1–2 of row 2.
            If breedte > 3 Then
                breedte = 1
                hoogte += 1
            End If

            ' While on the first row, the width is reset to one button and then widened below to
            ' the current column count.
            If hoogte = 1 Then
                m_Form.Width = BUTTON_SIZE * hoogte
            End If

            ' The form height follows the number of rows used: 2 rows give 132 pixels. The width
            ' grows to the widest row, at most 198 pixels.
            m_Form.Height = BUTTON_SIZE * hoogte

            If m_Form.Width < BUTTON_SIZE * breedte Then
                m_Form.Width = BUTTON_SIZE * breedte
            End If

            Dim btn As New Button()
            With btn
                .Width = BUTTON_SIZE
                .Height = BUTTON_SIZE
                .Image = itm.FlyoutImage
                ' Each position is the cell size times one less than the row or column number; the
                ' fifth item gets Top 66 and Left 66.
                .Top = .Height * hoogte - .Height
                .Left = .Width * breedte - .Width
                .Tag = itm
            End With

            AddHandler btn.Click, AddressOf Button_Click
            m_Form.Controls.Add(btn)

            toolTips.SetToolTip(btn, itm.Name)

            breedte += 1
        Next
        ' Blocks until killForm closes the window, either from a button click or from Escape; the
        ' grid tooltips are disposed only after that.
        m_Form.ShowDialog(Me)
        toolTips.Dispose()

    End Sub

    ''' <summary>
    ''' Selection goes by value through SetValue. If two items share a value, the first one in the
    ''' list is selected, not necessarily the button that was clicked.
    ''' </summary>
    Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim pm As CustomParameterItem
        pm = CType(CType(sender, Button).Tag, CustomParameterItem)
        SetValue(pm.Value)
        killForm()
    End Sub

    Private Sub killForm()
        If Not m_Form Is Nothing Then
            For Each ctl As Control In Me.Controls
                If ctl.GetType.Equals(GetType(Button)) Then
                    RemoveHandler ctl.Click, AddressOf Button_Click
                End If
            Next
            ' Closed first: Mono enables the owner window again only when a modal form closes.
            m_Form.Close()
            m_Form.Dispose()
            m_Form = Nothing
            ' The native list opened by the click is still pending, so it is hidden here as well.
            CloseDropDown()
            Me.Focus()
            Me.SelectedItem = Me.SelectedItem
        End If
    End Sub

    ''' <summary>
    ''' Releases the tooltip created by InitializeControl; the grid window is released only through
    ''' killForm.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso m_TT IsNot Nothing Then
            m_TT.Dispose()
            m_TT = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Because KeyPreview is set, the window receives Escape even while one of its buttons has
    ''' focus.
    ''' </summary>
    Private Sub m_Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_Form.KeyDown

        If e.KeyCode = Keys.Escape Then
            killForm()
        End If


    End Sub

#End Region

End Class
