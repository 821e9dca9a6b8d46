Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' While the grid has nothing to show, its content is replaced by a centered hint message.
''' </summary>
Public Class EmptyGridCreationFilter
    Implements IUIElementCreationFilter

    ''' <summary>
    ''' Nothing is needed here, because all the work is done before the children are created.
    ''' </summary>
    Public Sub AfterCreateChildElements(ByVal parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements

    End Sub

    Public Function BeforeCreateChildElements(ByVal parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements

        If TypeOf parent Is UltraGridUIElement Then

            Dim grid As UltraGrid = TryCast(parent.Control, UltraGrid)
            If grid IsNot Nothing Then

                Dim isEmpty As Boolean = False

                ' A missing data source, no bands or no rows all count as empty, so the hint also
                ' shows before binding.
                If grid.DataSource Is Nothing OrElse grid.DisplayLayout.Bands.Count = 0 OrElse grid.Rows.Count = 0 Then
                    isEmpty = True
                End If

                If isEmpty Then
                    ' Remove everything - but be warned that if you do this,
                    ' you must take on the responsibility of making sure
                    ' there are no orphaned objects in the UIElement tree that
                    ' refer to subobjects that are not a level below them.

                    parent.ChildElements.Clear()

                    ' Now we create a text element and add it to the parent.
                    Dim textElement As New TextUIElement(parent, My.Resources.AddNcOutputMessage)
                    textElement.TextHAlign = Infragistics.Win.HAlign.Center
                    textElement.TextVAlign = Infragistics.Win.VAlign.Middle
                    ' The hint covers the whole grid area.
                    textElement.Rect = parent.Rect

                    parent.ChildElements.Add(textElement)

                    ' Return true so we won't draw our children.
                    Return True
                End If

            End If


        End If

        ' False lets the grid build its normal child elements.
        Return False
    End Function
End Class
