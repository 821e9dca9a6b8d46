' Adds a designer-visible Look property to Infragistics expandable group boxes and, when it is
' turned on, restyles the box and installs this component as its draw filter. Per-box settings
' live in a hashtable keyed by the group box, with an entry created on the first read or write.
' The four arrow icons are loaded from embedded resources on first use, then cached and shared by
' every box this extender styles. While painting, the filter replaces the content-area border with
' one line across the header and shows hot arrow images while the mouse is over the header.
Imports System.ComponentModel
Imports System.Collections
Imports System.Drawing


''' <summary>
''' The extender convention pairs this attribute with the GetLook and SetLook methods below, which
''' the designer calls with the group box as the first argument.
''' </summary>
<ProvideProperty("Look", GetType(Infragistics.Win.Misc.UltraExpandableGroupBox))> _
Public Class ExpandableGroupBoxExtender
  Inherits System.ComponentModel.Component
  Implements IExtenderProvider, Infragistics.Win.IUIElementDrawFilter


  ''' <summary>
  ''' Lets the designer offer Look only on UltraExpandableGroupBox instances; any other object,
  ''' Nothing included, gets False.
  ''' </summary>
  Public Function CanExtend(ByVal extendee As Object) As Boolean Implements System.ComponentModel.IExtenderProvider.CanExtend
    If TypeOf extendee Is Infragistics.Win.Misc.UltraExpandableGroupBox Then
      Return True
    Else

      Return False
    End If

  End Function

  ''' <summary>
  ''' Maps each extended group box to its Properties; the code here only adds entries and never
  ''' removes them.
  ''' </summary>
  Private m_Properties As Hashtable = New Hashtable()

  ' Container for the current set of properties.
  Private Class Properties
    Public m_Look As Boolean = False

  End Class

  Private m_ArrowDown As Image = Nothing
  Private m_ArrowDownHot As Image = Nothing
  Private m_ArrowUp As Image = Nothing
  Private m_ArrowUpHot As Image = Nothing

  Private ReadOnly Property ArrowDown() As Image
    Get
      If m_ArrowDown Is Nothing Then
        m_ArrowDown = Utilities.EmbeddedIconBitmap("ESPRIT.Controls.ArrowDown.ico")
      End If
      Return m_ArrowDown
    End Get
  End Property

  Private ReadOnly Property ArrowDownHot() As Image
    Get
      If m_ArrowDownHot Is Nothing Then
        m_ArrowDownHot = Utilities.EmbeddedIconBitmap("ESPRIT.Controls.ArrowDownHot.ico")
      End If
      Return m_ArrowDownHot
    End Get
  End Property

  Private ReadOnly Property ArrowUp() As Image
    Get
      If m_ArrowUp Is Nothing Then
        m_ArrowUp = Utilities.EmbeddedIconBitmap("ESPRIT.Controls.ArrowUp.ico")
      End If
      Return m_ArrowUp
    End Get
  End Property

  Private ReadOnly Property ArrowUpHot() As Image
    Get
      If m_ArrowUpHot Is Nothing Then
        m_ArrowUpHot = Utilities.EmbeddedIconBitmap("ESPRIT.Controls.ArrowUpHot.ico")
      End If
      Return m_ArrowUpHot
    End Get
  End Property

  ''' <summary>
  ''' A missing key makes the Hashtable indexer return Nothing, so a default entry with Look False
  ''' is added; as a result, even GetLook on an unseen box records it.
  ''' </summary>
  Private Function EnsurePropertiesExists(ByVal key As Infragistics.Win.Misc.UltraExpandableGroupBox) As Properties

    Dim result As Properties = CType(m_Properties(key), Properties)

    If (result Is Nothing) Then
      result = New Properties()
      m_Properties.Add(key, result)

    End If

    Return result
  End Function ' EnsurePropertiesExists

  Public Function GetLook(ByVal b As Infragistics.Win.Misc.UltraExpandableGroupBox) As Boolean
    Return EnsurePropertiesExists(b).m_Look
  End Function ' GetLook

  Public Sub SetLook(ByVal b As Infragistics.Win.Misc.UltraExpandableGroupBox, ByVal value As Boolean)

    EnsurePropertiesExists(b).m_Look = value
    ' Turning Look on shows the indicator only on hot tracking, uses the plain arrows as the
    ' resting images, lets a header click toggle expansion, and hooks DrawElement in through
    ' DrawFilter.
    If value = True Then
      b.ExpansionIndicator = Infragistics.Win.Misc.GroupBoxExpansionIndicator.ShowOnHotTracking
      b.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedBorderRectangleRaised
      b.DrawFilter = Me
      b.ExpansionIndicatorCollapsed = ArrowDown
      b.ExpansionIndicatorExpanded = ArrowUp
      b.ShowFocus = False
      b.HeaderClickAction = Infragistics.Win.Misc.GroupBoxHeaderClickAction.ToggleExpand

    Else
      ' Turning it off clears the indicator, border and draw filter, but the indicator images,
      ' ShowFocus and HeaderClickAction keep the values they already had.
      b.ExpansionIndicator = Infragistics.Win.Misc.GroupBoxExpansionIndicator.None
      b.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
      b.DrawFilter = Nothing
    End If
  End Sub ' SetLook


  Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
    Dim expandbox As Infragistics.Win.Misc.UltraExpandableGroupBox = CType(drawParams.ControlElement.Control, Infragistics.Win.Misc.UltraExpandableGroupBox)

    ' Returning True skips the default content-area border, leaving only this line, which runs
    ' along the content area's top from the right edge of the header text element to 5 pixels left
    ' of the expansion indicator.
    If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawBorders AndAlso TypeOf drawParams.Element Is Infragistics.Win.Misc.GroupBoxContentAreaBorderUIElement Then
      ' Get the GroupBoxHeaderUIElement from the element being drawn
      '
      Dim headerElement As Infragistics.Win.UIElement = drawParams.ControlElement.GetDescendant(GetType(Infragistics.Win.Misc.GroupBoxHeaderUIElement))

      ' Calculate the X coords of the line we will draw
      '
      Dim x1 As Integer = headerElement.GetDescendant(GetType(Infragistics.Win.ImageAndTextUIElementEx)).Rect.Right
      Dim x2 As Integer = headerElement.GetDescendant(GetType(Infragistics.Win.Misc.GroupBoxExpansionIndicatorUIElement)).Rect.Left - 5

      ' Calculate the Y coord of the line we will draw
      '
      Dim y As Integer = drawParams.Element.Rect.Top

      ' Draw a line using the color specified by BorderColor
      '
      Using pen As New Pen(expandbox.Appearance.BorderColor)
        drawParams.Graphics.DrawLine(pen, x1, y, x2, y)
      End Using
      Return True
    End If
    If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawImage AndAlso TypeOf drawParams.Element Is Infragistics.Win.Misc.GroupBoxExpansionIndicatorUIElement Then

      ' Get the GroupBoxHeaderUIElement from the element being drawn
      Dim headerElement As Infragistics.Win.UIElement = drawParams.Element.GetAncestor(GetType(Infragistics.Win.Misc.GroupBoxHeaderUIElement))
      ' Determine if the mouse is over the header
      Dim isMouseOverHeader As Boolean = headerElement.Rect.Contains(drawParams.ControlElement.CurrentMousePosition)

      ' Off the header the method falls through to False, so the default drawing shows the resting
      ' ArrowUp or ArrowDown image set in SetLook.
      If isMouseOverHeader Then
        If expandbox.Expanded Then
          drawParams.DrawImage(ArrowUpHot, drawParams.Element.Rect, True, Nothing)
        Else
          drawParams.DrawImage(ArrowDownHot, drawParams.Element.Rect, True, Nothing)
        End If


        Return True
      End If

    End If

    Return False
  End Function

  Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
    ' Only these two phases reach DrawElement, and the type checks there choose the one element
    ' each phase handles.
    Return Infragistics.Win.DrawPhase.BeforeDrawImage Or Infragistics.Win.DrawPhase.BeforeDrawBorders

  End Function
End Class
