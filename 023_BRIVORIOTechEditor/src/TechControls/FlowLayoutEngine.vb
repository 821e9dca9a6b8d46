' Lays out the children of a TechExpandableGroupBox in a single column. An optional caption is
' stretched across the top, and the rest follow in the box's m_OriginalOrder list. Each visible
' child is given the display width less two pixels and its preferred height, with VerticalGap
' pixels below it. Set CaptionControl before layout runs. Any container that is not a
' TechExpandableGroupBox makes the cast throw.
Imports BRIVORIO.TechEditor.IxriRia

Namespace TechControls
    Public Class FlowLayoutEngine
        Inherits System.Windows.Forms.Layout.LayoutEngine

        Private m_captionControl As Control = Nothing
        Public Property CaptionControl() As Control
            Get
                Return m_captionControl
            End Get
            Set(ByVal value As Control)
                m_captionControl = value
            End Set
        End Property
        Public Overrides Sub InitLayout(ByVal child As Object, ByVal specified As System.Windows.Forms.BoundsSpecified)
            MyBase.InitLayout(child, specified)
        End Sub
        Private m_VerticalGap As Integer = 3
        Public Property VerticalGap() As Integer
            Get
                Return Me.m_VerticalGap
            End Get
            Set(ByVal value As Integer)
                m_VerticalGap = value
            End Set
        End Property

        Public Overrides Function Layout(ByVal container As Object, ByVal layoutEventArgs As System.Windows.Forms.LayoutEventArgs) As Boolean
            ' CType throws InvalidCastException for any other container type.
            Dim panel As TechExpandableGroupBox = CType(container, TechExpandableGroupBox)

            Dim newLoc As Point = panel.DisplayRectangle.Location

            If CaptionControl IsNot Nothing Then
                ' Height is left out of the specified flags, so the caption keeps its own height.
                ' It spans the whole panel width, not just the display rectangle.
                CaptionControl.SetBounds(0, 0, panel.Width, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)

                ' Rows start one pixel in and below the caption: with the display origin at (0,0)
                ' and a 20-pixel caption, the first row goes at (1,20).
                newLoc.Offset(1, CaptionControl.Height)
            End If

            For Each Control As Control In panel.m_OriginalOrder
                ' The caption already has its bounds, so the loop skips it.
                If Control Is CaptionControl Then Continue For

                Dim controlSize As Size = Control.GetPreferredSize(panel.DisplayRectangle.Size)
                ' Mono's error provider puts a row's icon into the box as a control of no preferred
                ' size: it keeps its own height, on a line of its own below the row.
                If controlSize.IsEmpty Then controlSize = Control.Size
                ' Hidden controls keep their old bounds and take no vertical space.
                If Control.Visible Then
                    Control.SetBounds(newLoc.X, newLoc.Y, panel.DisplayRectangle.Width - 2, controlSize.Height, BoundsSpecified.All)
                    ' The next row starts below this one's real bottom plus the gap: a row at Y 20
                    ' that is 21 high, with gap 3, puts the next row at 44.
                    newLoc.Y = Control.Bottom + VerticalGap
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
