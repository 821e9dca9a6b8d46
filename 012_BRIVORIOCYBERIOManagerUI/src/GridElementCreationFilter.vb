' Lays out UltraWinGrid column headers through the creation filter hook. After the grid builds a
' header's child elements, string columns get a small square button placed before the caption, and
' other columns lose any such button. The button's state is kept in the column header's Tag, so it
' survives each rebuild of the header elements.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports System.Drawing
Friend Class GridElementCreationFilter
    Implements IUIElementCreationFilter

    ''' <summary>
    ''' Runs each time the grid rebuilds a header's children, so an existing button element is found
    ''' and reused rather than created again.
    ''' </summary>
    Public Sub AfterCreateChildElements(ByVal parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements
        If TypeOf parent Is Infragistics.Win.UltraWinGrid.HeaderUIElement Then
            Dim header As Infragistics.Win.UltraWinGrid.ColumnHeader = CType(CType(parent, Infragistics.Win.UltraWinGrid.HeaderUIElement).Header, Infragistics.Win.UltraWinGrid.ColumnHeader)

            If header.Column.DataType Is GetType(System.String) Then
                Dim aButtonUIElement As UIButton = CType(parent.GetDescendant(GetType(Infragistics.Win.ButtonUIElement)), UIButton)

                If aButtonUIElement Is Nothing Then aButtonUIElement = New UIButton(parent)

                ' With no text element there is no caption to shift, so the layout below is
                ' skipped.
                Dim aTextUIElement As TextUIElement = CType(parent.GetDescendant(GetType(Infragistics.Win.TextUIElement)), TextUIElement)
                If aTextUIElement Is Nothing Then
                    Exit Sub
                End If

                ' The header is found from the button's own ancestor. Its Tag carries the button
                ' state between rebuilds and is set to Normal the first time.
                Dim aHeader As Infragistics.Win.UltraWinGrid.ColumnHeader = CType(aButtonUIElement.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.HeaderUIElement)).GetContext(GetType(Infragistics.Win.UltraWinGrid.ColumnHeader)), Infragistics.Win.UltraWinGrid.ColumnHeader)

                If aHeader.Tag Is Nothing Then
                    aHeader.Tag = System.Windows.Forms.ButtonState.Normal
                Else
                    aButtonUIElement.ButtonState = CType(aHeader.Tag, UIElementButtonState)
                End If

                ' Removing before adding keeps a reused button from collecting one extra click
                ' subscription per rebuild.
                RemoveHandler aButtonUIElement.ElementClick, AddressOf Me.aButtonUIElement_ElementClick
                AddHandler aButtonUIElement.ElementClick, AddressOf Me.aButtonUIElement_ElementClick

                aButtonUIElement.ButtonType = CType(0, Infragistics.Win.UIElementButtonType)
                parent.ChildElements.Add(aButtonUIElement)
                ' The button is a square inset from the header's top left. For a header at X 0, Y
                ' 0, 100 wide and 24 high, it sits at (3, 5) and is 14 by 14. The caption then
                ' starts at X 20 with a width of 100 minus 17, that is 83.
                aButtonUIElement.Rect = New Rectangle(parent.Rect.X + 3, parent.Rect.Y + 5, parent.Rect.Height - 10, parent.Rect.Height - 10)
                aTextUIElement.Rect = New Rectangle(aButtonUIElement.Rect.Right + 3, aTextUIElement.Rect.Y, parent.Rect.Width - (aButtonUIElement.Rect.Right - parent.Rect.X), aTextUIElement.Rect.Height)
            Else
                ' For non-string columns, any leftover button is removed and disposed, so a header
                ' shows the button only while its column holds strings.
                Dim aButtonUIElement As Infragistics.Win.ButtonUIElement = CType(parent.GetDescendant(GetType(Infragistics.Win.ButtonUIElement)), Infragistics.Win.ButtonUIElement)

                If aButtonUIElement IsNot Nothing Then
                    parent.ChildElements.Remove(aButtonUIElement)
                    aButtonUIElement.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The empty body returns False, which leaves the grid to create the header's children itself
    ''' before AfterCreateChildElements adjusts them.
    ''' </summary>
    Public Function BeforeCreateChildElements(ByVal parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements
    End Function

    Private Sub aButtonUIElement_ElementClick(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs)
    End Sub
End Class

''' <summary>
''' Button element that gives itself a fresh Appearance object on construction; its InitAppearance
''' override only defers to the base class.
''' </summary>
Class UIButton
    Inherits ButtonUIElement
    Public Sub New(ByVal Parent As Infragistics.Win.UIElement)
        MyBase.New(Parent)
        MyBase.Appearance = New Infragistics.Win.Appearance
        Me.InitAppearance(New AppearanceData, 0)
    End Sub

    Protected Overloads Overrides Sub InitAppearance(ByRef appearance As AppearanceData, ByRef requestedProps As AppearancePropFlags)
        MyBase.InitAppearance(appearance, requestedProps)
    End Sub
End Class
