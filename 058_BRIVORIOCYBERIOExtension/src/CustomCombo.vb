''' <summary>
''' Owner-drawn combo box, locked to the drop-down-list style, whose items must all derive from
''' CustomComboItemBase. The constructor switches the base control to fixed owner drawing and
''' DropDownList. After that, OnDropDownStyleChanged rejects any change to the editable DropDown
''' style. For each row, OnDrawItem picks an optional icon from ImageList, builds a font from the
''' item's FontStyle and takes colours from the item or the draw event, then paints the background,
''' icon and text itself before calling the base handler.
''' </summary>
Friend Class CustomCombo
    Inherits ComboBox

    Public Sub New()
        ' Set before the style assignments below, so any later switch to DropDown throws, while
        ' the DropDownList assignment itself passes the check.
        m_Constructed = True
        MyBase.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ' False while the ComboBox base is constructed: Mono's ComboBox sets the DropDown style in its
    ' own constructor, before this control sets DropDownList.
    Private m_Constructed As Boolean

    Protected Overrides Sub OnDropDownStyleChanged(ByVal e As EventArgs)
        If m_Constructed AndAlso MyBase.DropDownStyle = ComboBoxStyle.DropDown Then
            Throw New Exception("DropDown is not a valid value for this custom control!")
        End If
        MyBase.OnDropDownStyleChanged(e)
    End Sub

#Region "Properties"
    ' image list
    <System.ComponentModel.Category("Behavior")> _
    Public Property ImageList() As ImageList
        Get
            Return Me.m_ImageList
        End Get
        Set(ByVal value As ImageList)
            Me.m_ImageList = value
        End Set
    End Property
    Private m_ImageList As ImageList = Nothing
#End Region

#Region "Methods"
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        ' check for illegal index
        If e.Index < 0 Then
            Return
        End If
        ' prepare draw
        Dim item As CustomComboItemBase = DirectCast(MyBase.Items(e.Index), CustomComboItemBase)
        ' prepare draw values
        Dim FillColor As Color
        Dim FontColor As Color
        Dim TextRect As Rectangle
        ' prepare image
        Dim img As Image = Nothing
        If Not (Me.ImageList Is Nothing) Then
            ' get by index
            If (item.ImageIndex >= 0) AndAlso (item.ImageIndex <= (Me.ImageList.Images.Count - 1)) Then
                img = Me.ImageList.Images(item.ImageIndex)
            End If
            ' get by key
            If img Is Nothing Then
                If Me.ImageList.Images.ContainsKey(item.ImageKey) Then
                    img = Me.ImageList.Images(item.ImageKey)
                End If
            End If
        End If
        ' set the font
        Dim font As New Font(e.Font.FontFamily, e.Font.Size, item.FontStyle, e.Font.Unit)
        ' select draw colors
        If CBool((e.State And DrawItemState.Selected)) Then
            FillColor = Color.FromKnownColor(KnownColor.Highlight)
            FontColor = Color.FromKnownColor(KnownColor.HighlightText)
        Else
            If Not item.BackGroundColor.Equals(Color.Empty) Then
                FillColor = item.BackGroundColor
            Else
                FillColor = e.BackColor
            End If

            If Not item.ForeColor.Equals(Color.Empty) Then
                FontColor = item.ForeColor
            Else
                FontColor = e.ForeColor
            End If
        End If
        ' the rectangle to draw into
        If Not (Me.ImageList Is Nothing) Then
            ' With an image list the text moves right to leave room for the icon: for Bounds.X = 0
            ' and a 13-pixel font it starts at 15 and loses 15 pixels of width.
            TextRect = New Rectangle(e.Bounds.X + e.Font.Height + 2, e.Bounds.Y, e.Bounds.Width - e.Font.Height - 2, e.Bounds.Height)
        Else
            TextRect = e.Bounds
        End If

        ' draw the background
        Using FillPen As New Pen(FillColor)
            e.Graphics.DrawRectangle(FillPen, TextRect)
        End Using
        Using FillBrush As New SolidBrush(FillColor)
            e.Graphics.FillRectangle(FillBrush, TextRect)
        End Using

        ' draw image
        If Not (img Is Nothing) Then
            e.Graphics.DrawImage(img, (e.Bounds.Left + 1), e.Bounds.Top, e.Font.Height + 2, e.Font.Height + 2)
            img.Dispose()
        End If
        ' draw text
        Using FontBrush As New SolidBrush(FontColor)
            e.Graphics.DrawString(item.ToString(), font, FontBrush, TextRect)
        End Using
        font.Dispose()

        ' default draw
        MyBase.OnDrawItem(e)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
