''' <summary>
''' A dialog for choosing foreground and background colors for a list of named entries, with a
''' sample text box that previews the selection. The list box is bound to a ColorItems list, and a
''' CurrencyManager tracks the selected entry. Its CurrentChanged handler loads that entry's colors
''' into the buttons and the sample. The two button handlers open a color dialog and write the
''' chosen color straight into the selected entry.
''' </summary>
Friend Class ColorSettings
    Dim WithEvents m_CMColoritems As CurrencyManager
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        ListBoxColors.DataSource = ColorItems
        ListBoxColors.DisplayMember = "Text"
        ' This must be the same list instance used as DataSource, so that the manager is the one
        ' the list box moves and selection changes raise CurrentChanged.
        m_CMColoritems = BindingContext.Item(ColorItems)
    End Sub

    ''' <summary>
    ''' The constructor reads this property, which creates the list, and binds the list box to it.
    ''' Assigning a different list later does not rebind the list box.
    ''' </summary>
    Public Property ColorItems() As ColorItems
        Get
            If m_ColorItems Is Nothing Then
                m_ColorItems = New ColorItems
            End If
            Return m_ColorItems
        End Get
        Set(ByVal Value As ColorItems)
            m_ColorItems = Value
        End Set
    End Property

    Private Sub m_CMColoritems_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_CMColoritems.CurrentChanged
        ' Position is -1 when the list is empty, so nothing is cast or shown in that case.
        If m_CMColoritems.Position < 0 Then Return
        Dim ThisItem As ColorItem = CType(m_CMColoritems.Current, ColorItem)
        ' Color.Empty marks an entry without its own background. For example, an entry built with
        ' Color.Empty hides the back color controls, and the sample is previewed on white.
        If ThisItem.BackColor.Equals(Color.Empty) Then
            LabelBackColor.Visible = False
            ButtonBackColor.Visible = False
            TextBoxSample.BackColor = Color.White
        Else
            LabelBackColor.Visible = True
            ButtonBackColor.Visible = True
            ButtonBackColor.BackColor = ThisItem.BackColor
            TextBoxSample.BackColor = ThisItem.BackColor
        End If
        ButtonForeColor.BackColor = ThisItem.ForeColor
        TextBoxSample.ForeColor = ThisItem.ForeColor
    End Sub

    Private Sub ButtonBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackColor.Click
        ' Both color handlers share this guard and the current-entry lookup with CurrentChanged.
        If m_CMColoritems.Position < 0 Then Return
        Dim ThisItem As ColorItem = CType(m_CMColoritems.Current, ColorItem)
        Dim ThisDialog As New Windows.Forms.ColorDialog
        With ThisDialog
            .AllowFullOpen = True
            .AnyColor = True
            .Color = ThisItem.BackColor
            .FullOpen = False
            .ShowHelp = False
            .SolidColorOnly = False
        End With
        Dim ThisResult As DialogResult = ThisDialog.ShowDialog(Me)

        ' Only OK changes anything. The button, the entry and the sample are updated together so
        ' they stay in step.
        If ThisResult = Windows.Forms.DialogResult.OK Then
            ButtonBackColor.BackColor = ThisDialog.Color
            ThisItem.BackColor = ThisDialog.Color
            TextBoxSample.BackColor = ThisDialog.Color

        End If
        ' The dialog is disposed whether the user confirmed or cancelled.
        ThisDialog.Dispose()
    End Sub

    Private Sub ButtonForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonForeColor.Click
        If m_CMColoritems.Position < 0 Then Return
        Dim ThisItem As ColorItem = CType(m_CMColoritems.Current, ColorItem)
        Dim ThisDialog As New Windows.Forms.ColorDialog
        With ThisDialog
            .AllowFullOpen = True
            .AnyColor = True
            .Color = ThisItem.ForeColor
            .FullOpen = False
            .ShowHelp = False
            .SolidColorOnly = False
        End With
        Dim ThisResult As DialogResult = ThisDialog.ShowDialog(Me)

        If ThisResult = Windows.Forms.DialogResult.OK Then
            ButtonForeColor.BackColor = ThisDialog.Color
            ThisItem.ForeColor = ThisDialog.Color
            TextBoxSample.ForeColor = ThisDialog.Color
        End If
        ThisDialog.Dispose()
    End Sub

    Private m_ColorItems As ColorItems
End Class

''' <summary>
''' A BindingList lets the bound list box follow items being added or removed.
''' </summary>
Friend Class ColorItems
    Inherits System.ComponentModel.BindingList(Of ColorItem)

    Public Sub New()
        MyBase.New()
    End Sub

    Private m_ListBox As ListBox

End Class

Friend Class ColorItem
    ''' <summary>
    ''' ForeColor comes before BackColor here, in the opposite order to the assignments below.
    ''' </summary>
    Public Sub New(ByVal Text As String, ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Key As String)
        Me.Text = Text
        Me.BackColor = BackColor
        Me.ForeColor = ForeColor
        Me.Key = Key
    End Sub
    Public Property Text() As String
        Get
            Return m_Text
        End Get
        Set(ByVal value As String)
            m_Text = value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property

    Public Property BackColor() As Color
        Get
            Return m_BackColor
        End Get
        Set(ByVal value As Color)
            m_BackColor = value
        End Set
    End Property

    Public Property ForeColor() As Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal value As Color)
            m_ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Text, matching the list box's DisplayMember.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Text
    End Function

    Private m_Text As String
    Private m_Key As String
    Private m_BackColor As Color
    Private m_ForeColor As Color
End Class
