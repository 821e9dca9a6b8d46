''' <summary>
''' A topmost form with five buttons, each storing its matching Result in Response and closing the
''' form. The caller reads Response after the form closes.
''' </summary>
Friend Class frmToolExists

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' TopMost keeps the form above other windows while it waits for a choice.
        Me.TopMost = True
    End Sub

#End Region


    Private Sub frmToolExists_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaulting to Cancel on load means closing the form without a button reports Cancel.
        Me.Response = Result.Cancel
    End Sub

    ''' <summary>
    ''' None is never assigned by this form's code; each value is fixed explicitly.
    ''' </summary>
    Friend Enum Result
        Yes = 0
        YesToAll = 1
        No = 2
        NoToAll = 3
        Cancel = 4
        None = 5
    End Enum

    Dim m_Result As Result
    Public Property Response() As Result
        Get
            Return m_Result
        End Get
        Set(ByVal value As Result)
            m_Result = value
        End Set
    End Property


    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Response = Result.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNo.Click
        Me.Response = Result.No
        Me.Close()
    End Sub

    Private Sub ButtonNoToAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNoToAll.Click
        Me.Response = Result.NoToAll
        Me.Close()
    End Sub

    Private Sub ButtonYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonYes.Click
        Me.Response = Result.Yes
        Me.Close()
    End Sub

    Private Sub ButtonYesToAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonYesToAll.Click
        Me.Response = Result.YesToAll
        Me.Close()
    End Sub
End Class
