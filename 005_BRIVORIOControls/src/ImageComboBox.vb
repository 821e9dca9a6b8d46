' A ComboBox that, while ShowIcons is on, replaces the normal dropdown list with a
' ToolStripDropDown holding an ImageComboToolStripHost built from the ImageComboItem entries in
' Items. Each left click builds a fresh dropdown and host, so the previous ones are disposed or
' unhooked first. A click on a picture reaches OnImageComboItemClick through the host and selects
' the entry with the same Value. Escape, or pressing the popup background, closes the popup.
' Double clicks never reach the base control.
Imports System.Windows.Forms
<System.Drawing.ToolboxBitmap(GetType(ComboBox)), System.ComponentModel.ToolboxItem(True)> _
Public Class ImageComboBox
    Inherits ComboBox

    Private Const WM_LBUTTONDOWN As Integer = &H201
    Public Const WM_LBUTTONDBLCLK As Integer = &H203

    Private m_PopupControlHost As ImageComboToolStripHost
    Private m_DropDown As ToolStripDropDown
    Private m_ShowIcons As Boolean

    Public Property ShowIcons() As Boolean
        Get
            Return m_ShowIcons
        End Get
        Set(ByVal value As Boolean)
            m_ShowIcons = value
        End Set
    End Property

    ''' <summary>
    ''' Returning without calling MyBase.WndProc consumes the message, so the native list does not
    ''' open while the picture popup is in use. With ShowIcons off, a single click goes to the base
    ''' control as usual.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = WM_LBUTTONDOWN Then
            If ShowIcons Then

                ' Each click creates a new dropdown, so the one from the previous click is
                ' disposed here rather than reused.
                If m_DropDown IsNot Nothing Then
                    m_DropDown.Dispose()
                End If
                m_DropDown = New ToolStripDropDown
                Dim ParameterEnumItemList As New System.Collections.Generic.List(Of ImageComboItem)
                For Each Parm In Me.Items
                    Dim item As ImageComboItem = TryCast(Parm, ImageComboItem)
                    If item IsNot Nothing Then
                        ParameterEnumItemList.Add(item)
                    End If
                Next
                ' With no ImageComboItem entries the click is still consumed, so neither the popup
                ' nor the native list appears.
                If ParameterEnumItemList.Count = 0 Then
                    Exit Sub
                End If


                ' The old host's handlers are detached before the field is overwritten, so it
                ' stops raising into this combo box.
                RemoveHandlers()
                m_PopupControlHost = New ImageComboToolStripHost(ParameterEnumItemList)
                m_DropDown.Items.Add(m_PopupControlHost)


                AddHandler m_PopupControlHost.KeyDown, AddressOf OnPopupKeyDown
                AddHandler m_PopupControlHost.ImageComboItemClick, AddressOf OnImageComboItemClick
                AddHandler m_PopupControlHost.CancelViewing, AddressOf CancelViewing

                If m_DropDown.Visible = False Then
                    ' Drop-down coordinates are relative to the combo box, so (0, Height) places
                    ' the popup's top-left corner at the control's bottom-left edge.
                    Dim Location As System.Drawing.Point = New Point(0, Me.Height)
                    m_DropDown.Show(Me, Location, ToolStripDropDownDirection.BelowRight)
                End If


                Exit Sub
            End If
        ElseIf m.Msg = WM_LBUTTONDBLCLK Then
            Exit Sub
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub RemoveHandlers()
        If Not (m_PopupControlHost Is Nothing) Then
            RemoveHandler m_PopupControlHost.KeyDown, AddressOf OnPopupKeyDown
            RemoveHandler m_PopupControlHost.ImageComboItemClick, AddressOf OnImageComboItemClick
            RemoveHandler m_PopupControlHost.CancelViewing, AddressOf CancelViewing
        End If
    End Sub

    ''' <summary>
    ''' Raised through the host when the viewer's background, outside any picture panel, is pressed.
    ''' </summary>
    Private Sub CancelViewing(ByVal sender As Object, ByVal e As System.EventArgs)
        m_DropDown.Close(ToolStripDropDownCloseReason.CloseCalled)
    End Sub

    Private Sub OnImageComboItemClick(ByVal sender As Object, ByVal e As ImageComboItemEventArgs)
        ' Entries in Items that are not an ImageComboItem are skipped.
        ' Matching is by Value, so with duplicate values the last match wins.
        m_DropDown.Close(ToolStripDropDownCloseReason.ItemClicked)
        For i = 0 To Me.Items.Count - 1
            Dim PMI As ImageComboItem = TryCast(Me.Items.Item(i), ImageComboItem)
            If PMI IsNot Nothing AndAlso e.ParameterEnumItem.Value = PMI.Value Then
                Me.SelectedIndex = i
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only Escape closes the popup; every other key is ignored here.
    ''' </summary>
    Private Sub OnPopupKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            m_DropDown.Close(ToolStripDropDownCloseReason.Keyboard)
        End If
    End Sub

    Public Sub New()
        InitializeComponent()

    End Sub

End Class
