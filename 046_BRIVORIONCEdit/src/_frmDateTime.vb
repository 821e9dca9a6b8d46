''' <summary>
''' Shows the current date and time in nine formats in a list and turns the user's pick into the
''' text the caller will insert. The Load handler fills the list, and SetReturn maps the selected
''' index back to the same format. SetReturn runs from both the OK click and a double-click on the
''' list. It writes the result into the public InsertText field, which the caller reads once the
''' dialog closes.
''' </summary>
Friend Class frmDateTime
    ''' <summary>
    ''' This field stays Nothing when no item is selected, because a SelectedIndex of -1 matches no
    ''' case in SetReturn.
    ''' </summary>
    Public InsertText As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmDateTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order of these items must match the case numbers in SetReturn, so adding or
        ' reordering an entry needs the same change there.
        ListBox1.Items.Add(Date.Now.DayOfWeek.ToString())
        ListBox1.Items.Add(Date.Now.ToLongDateString())
        ListBox1.Items.Add(Date.Now.ToShortDateString())
        ListBox1.Items.Add(Date.Now.ToLongTimeString())
        ListBox1.Items.Add(Date.Now.ToShortTimeString())
        ListBox1.Items.Add(Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString())
        ListBox1.Items.Add(Date.Now.ToLongDateString & " " & Date.Now.ToLongTimeString())
        ListBox1.Items.Add(Date.Now.ToShortDateString & " @ " & Date.Now.ToShortTimeString())
        ListBox1.Items.Add(Date.Now.ToLongDateString & " @ " & Date.Now.ToLongTimeString())

        Me.LoadStrings()
    End Sub

    Private Sub LoadStrings()
        With Me
            .Text = My.Resources.IDS_287
            .ButtonCancel.Text = My.Resources.IDS_37
            .ButtonOK.Text = My.Resources.IDS_77
        End With
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.SetReturn()
    End Sub

    Private Sub SetReturn()
        ' The text is rebuilt from Date.Now instead of being copied from the list item, so it
        ' carries the time of confirmation rather than the time the form loaded.
        Select Case Me.ListBox1.SelectedIndex
            Case 0
                Me.InsertText = Date.Now.DayOfWeek.ToString()
            Case 1
                Me.InsertText = Date.Now.ToLongDateString()
            Case 2
                Me.InsertText = Date.Now.ToShortDateString()
            Case 3
                Me.InsertText = Date.Now.ToLongTimeString()
            Case 4
                Me.InsertText = Date.Now.ToShortTimeString()
            Case 5
                Me.InsertText = Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString()
            Case 6
                Me.InsertText = Date.Now.ToLongDateString & " " & Date.Now.ToLongTimeString()
            Case 7
                Me.InsertText = Date.Now.ToShortDateString & " @ " & Date.Now.ToShortTimeString()
            Case 8
                Me.InsertText = Date.Now.ToLongDateString & " @ " & Date.Now.ToLongTimeString()
        End Select
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        Me.SetReturn()
        ' Setting DialogResult closes the modal dialog, so a double-click confirms the choice
        ' without pressing OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
