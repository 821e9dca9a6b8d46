' Builds the body of the picture popup: one bordered tile per item, laid out in rows inside
' FlowLayoutPanel1, each tile showing the item's image with its caption as tooltip. Tile size
' comes from the first item that has an image, and the column count comes from the caller or from
' the item count. Clicking a tile raises ParameterEnumitemClick with that item, and pressing on
' the empty background raises CancelViewing.
Imports System.ComponentModel
Imports BRIVORIO.TechEditor.Utilities
Namespace TechControls
    <ToolboxItem(False)> _
    Friend Class ParameterEnumIconViewer
        Inherits UserControl
        ''' <summary>
        ''' Defaults used when no item has an image; SetImageWidth overwrites them from the first
        ''' image it finds.
        ''' </summary>
        Private IMAGE_WIDTH As Integer = 64
        Private IMAGE_HEIGHT As Integer = 64
        ''' <summary>
        ''' Columns per row, replaced in the constructor before any tile is placed.
        ''' </summary>
        Private IMAGES_PER_LINE As Integer = 5

        Public Event ParameterEnumitemClick(ByVal sender As Object, ByVal e As ParameterEnumItemEventArgs)
        Public Event CancelViewing(ByVal sender As Object, ByVal e As EventArgs)

        Private m_TT As ToolTip
        ''' <summary>
        ''' The image size must be settled before the loop, since every tile takes its size from it.
        ''' </summary>
        Public Sub New(ByRef TechParameterEnumItems As List(Of ParameterEnumItem), ByVal ImageColumns As Integer)
            InitializeComponent()
            SetImageWidth(TechParameterEnumItems)
            If ImageColumns <= 0 Then
                SetImagePerLine(TechParameterEnumItems.Count)
            Else
                IMAGES_PER_LINE = ImageColumns
            End If

            m_TT = New ToolTip
            m_TT.AutomaticDelay = 100
            Dim i As Integer = 1
            Dim pnl As Panel
            For Each PMI As ParameterEnumItem In TechParameterEnumItems
                pnl = New Panel
                With pnl
                    ' Four extra pixels leave room for the border around the image.
                    .Width = IMAGE_WIDTH + 4
                    .Height = IMAGE_HEIGHT + 4
                    .BackgroundImageLayout = ImageLayout.Center
                    .BackgroundImage = PMI.Image
                    .Margin = New Padding(0, 0, 0, 0)
                    .BorderStyle = BorderStyle.Fixed3D
                    .Tag = CObj(PMI)
                End With

                m_TT.SetToolTip(pnl, PMI.ToolTip)
                Me.FlowLayoutPanel1.Controls.Add(pnl)

                AddHandler pnl.Click, AddressOf Panel_Click
                AddHandler pnl.MouseEnter, AddressOf Panel_MouseEnter

                ' i counts tiles from 1, so with 3 columns a row break follows tiles 3, 6, 9 and
                ' so on.
                If (i Mod IMAGES_PER_LINE) = 0 Then
                    Me.FlowLayoutPanel1.SetFlowBreak(pnl, True)
                End If

                i += 1
            Next
        End Sub
        ''' <summary>
        ''' Four items give a 2 by 2 grid, because that case is tested before the others; any other
        ''' count below 12, zero included, gives 3 columns, and 12 or more give 4.
        ''' </summary>
        Private Sub SetImagePerLine(ByVal Count As Integer)
            Select Case Count
                Case 4
                    IMAGES_PER_LINE = 2
                Case Is < 12
                    IMAGES_PER_LINE = 3
                Case Else
                    IMAGES_PER_LINE = 4
            End Select
        End Sub
        Private Sub SetImageWidth(ByRef oList As List(Of ParameterEnumItem))
            Dim PMI As ParameterEnumItem

            For Each PMI In oList
                If PMI.Image IsNot Nothing Then
                    IMAGE_HEIGHT = PMI.Image.Height
                    IMAGE_WIDTH = PMI.Image.Width
                    Exit Sub
                End If
            Next
        End Sub

        Private Sub Panel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim PMI As ParameterEnumItem = DirectCast(DirectCast(sender, Panel).Tag, ParameterEnumItem)
            RaiseEvent ParameterEnumitemClick(sender, New ParameterEnumItemEventArgs(PMI))


        End Sub

        ''' <summary>
        ''' Highlights only the tile under the mouse: it gets a flat border and every other tile
        ''' goes back to the sunken one, with tiles told apart by their Tag items.
        ''' </summary>
        Private Sub Panel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
            Dim pnl As Panel

            If DirectCast(sender, Panel).BorderStyle <> BorderStyle.FixedSingle Then DirectCast(sender, Panel).BorderStyle = BorderStyle.FixedSingle

            For Each ctl As Control In Me.FlowLayoutPanel1.Controls
                If ctl.Tag IsNot Nothing Then
                    pnl = TryCast(ctl, Panel)
                    If pnl IsNot Nothing Then
                        If Not pnl.Tag.Equals(DirectCast(sender, Panel).Tag) Then
                            If pnl.BorderStyle <> BorderStyle.Fixed3D Then
                                pnl.BorderStyle = BorderStyle.Fixed3D
                            End If
                        End If
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Tiles are child controls that take their own mouse presses, so this fires only for
        ''' presses on the bare background around them.
        ''' </summary>
        Private Sub FlowLayoutPanel1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles FlowLayoutPanel1.MouseDown
            RaiseEvent CancelViewing(Me, Nothing)
        End Sub


    End Class
End Namespace
