' Lays out one 64x64 bordered panel per ImageComboItem, showing the item's image centered with its
' tooltip, in a flow layout that breaks after every fourth panel. Clicking a panel raises
' ImageComboItemClick with the item kept in that panel's Tag. Pressing the flow panel's own
' background, outside every picture panel, raises CancelViewing. Hovering switches a panel's
' border style as a highlight.
Imports System.Windows.Forms
Public Class ImageComboViewer

    Private Const IMAGE_WIDTH As Integer = 64
    Private Const IMAGE_HEIGHT As Integer = 64

    Event ImageComboItemClick(ByVal sender As Object, ByVal e As ImageComboItemEventArgs)
    Event CancelViewing(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New(ByRef ImageComboItems As System.Collections.Generic.List(Of ImageComboItem))
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_TT = New ToolTip()


        ' Counts items from 1, so the flow break falls after the 4th, 8th and later panels. For
        ' example, 10 items give rows of 4, 4 and 2.
        Dim RowCounter As Integer = 1

        For Each PMI In ImageComboItems

            Dim p As New Panel
            With p
                .Width = IMAGE_WIDTH
                .Height = IMAGE_HEIGHT
                .BackgroundImageLayout = ImageLayout.Center
                .BackgroundImage = PMI.Image
                .Margin = New System.Windows.Forms.Padding(0, 0, 0, 0)
                .BorderStyle = BorderStyle.Fixed3D
                ' Keeping the item in Tag lets Panel_Click recover it straight from the clicked
                ' panel, with no lookup.
                .Tag = PMI
            End With


            m_TT.SetToolTip(p, PMI.ToolTip)
            FlowLayoutPanel1.Controls.Add(p)
            AddHandler p.Click, AddressOf Panel_Click
            AddHandler p.MouseEnter, AddressOf Panel_MouseEnter
            AddHandler p.MouseLeave, AddressOf Panel_MouseLeave


            If RowCounter Mod 4 = 0 Then
                FlowLayoutPanel1.SetFlowBreak(p, True)
            End If
            RowCounter += 1
        Next


    End Sub
    Private m_TT As System.Windows.Forms.ToolTip

    Private Sub Panel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim PMI As ImageComboItem = CType(CType(sender, Panel).Tag, ImageComboItem)
        RaiseEvent ImageComboItemClick(sender, New ImageComboItemEventArgs(PMI))
    End Sub
    Private Sub Panel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ' FixedSingle marks the hovered panel; MouseLeave restores Fixed3D, the border every panel
        ' starts with.
        CType(sender, Panel).BorderStyle = BorderStyle.FixedSingle
    End Sub
    Private Sub Panel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, Panel).BorderStyle = BorderStyle.Fixed3D
    End Sub
    Private Sub FlowLayoutPanel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlowLayoutPanel1.MouseDown
        ' The event data is Nothing, so handlers must not read e.
        RaiseEvent CancelViewing(Me, Nothing)
    End Sub
    ''' <summary>
    ''' The tooltip is released together with the viewer.
    ''' </summary>
    Private Sub ImageComboViewer_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        m_TT.Dispose()
    End Sub
End Class
