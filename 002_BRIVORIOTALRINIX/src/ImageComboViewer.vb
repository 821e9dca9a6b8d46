''' <summary>
'''   This class represents control which is collection of Images(PictBox) ,it may be comboView means
'''   it will grow up when clicked on their child.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class ImageComboViewer
    Private Const IMAGE_WIDTH = 64
    Private Const IMAGE_HEIGHT = 64
    ''' <summary>
    ''' Raised with the item stored on the clicked tile.
    ''' </summary>
    Public Event ImageComboItemClick(ByVal sender As Object, ByVal e As ImageComboItemEventArgs)
    Public Event CancelViewing(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim m_TT As New ToolTip
    '''Initialize combo class with ImageCollection and set proper tooltip and handlers for Image item
    Public Sub New(ByRef ImageComboItems As List(Of ImageDataItem))

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' An empty list adds no tiles.
        Dim iPicCount As Integer = 1
        Dim imagePanel As Panel

        ' Add any initialization after the InitializeComponent() call.
        For Each IDI As ImageDataItem In ImageComboItems

            imagePanel = New Panel
            With imagePanel
                .Width = IMAGE_WIDTH
                .Height = IMAGE_HEIGHT
                .BackgroundImageLayout = ImageLayout.Center
                .BackgroundImage = IDI.Image
                .Margin = New Padding(0, 0, 0, 0)
                .BorderStyle = BorderStyle.Fixed3D
                ' Panel_Click reads the item back from Tag, so Tag must hold an ImageDataItem.
                .Tag = IDI
            End With
            ' One ToolTip instance serves every tile.
            m_TT.SetToolTip(imagePanel, IDI.ToolTip)

            FlowLayoutPanel1.Controls.Add(imagePanel)

            'Add event handlers
            AddHandler imagePanel.Click, AddressOf Panel_Click
            AddHandler imagePanel.MouseEnter, AddressOf Panel_MouseEnter
            AddHandler imagePanel.MouseLeave, AddressOf Panel_MouseLeave
            ' Counting starts at 1, so a break follows every fourth tile: nine items give rows of
            ' 4, 4 and 1.
            If iPicCount Mod 4 = 0 Then
                FlowLayoutPanel1.SetFlowBreak(imagePanel, True)
            End If
            iPicCount += 1
        Next

    End Sub


    '''When User clicks on image create and raise event ,whose subscriber will simulate click event and 
    ''' shrink its window.
    Private Sub Panel_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim IDI As ImageDataItem = CType(CType(sender, Panel).Tag, ImageDataItem)
        ' The sender passed on is the clicked tile, not this control.
        RaiseEvent ImageComboItemClick(sender, New ImageComboItemEventArgs(IDI))

    End Sub

    '''When mouse enters in Image area Change its look from flat to raised
    Private Sub Panel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, Panel).BorderStyle = BorderStyle.FixedSingle
    End Sub

    '''When mouse leaves Image area Change its look from raised to flat
    Private Sub Panel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ' Restores the border set when the tile was created; keep the two in step.
        CType(sender, Panel).BorderStyle = BorderStyle.Fixed3D
    End Sub

    '''Change mode to shrink combo when clicked on flow layout panel
    Private Sub FlowLayoutPanel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlowLayoutPanel1.MouseDown
        ''Change mode to shrink combo when clicked on empty flowlayout panel space
        RaiseEvent CancelViewing(Me, Nothing)
    End Sub

    '''Release the shared tooltip together with this control
    Private Sub ImageComboViewer_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        m_TT.Dispose()
    End Sub

End Class
