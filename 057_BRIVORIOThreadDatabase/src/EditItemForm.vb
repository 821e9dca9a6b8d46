' Dialog that renames an existing item by changing the TableName of its table in one of two shared
' data sets. The constructor records the old name and shows it, the entity kind picks threads or
' allowances, and the list of names in use blocks renaming onto an existing item. The new name is
' tracked from its text box as it is typed and applied only when OK passes the checks.
Imports BRIVORIO.ThreadLayer
Public Class EditItemForm
#Region "Private Vars"
    'Private vars
    Private mOldName As String = ""
    Private mNewName As String = ""
    Private mPs As Data.ThreadEnums.Entity
    Private mUnit As Data.ThreadEnums.Unit
    Private mli As List(Of String)
#End Region
    Public Sub New(ByVal ps As Data.ThreadEnums.Entity, ByVal iName As String, ByVal stUnit As Data.ThreadEnums.Unit, ByVal li As List(Of String))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mPs = ps
        ItemOldName = iName
        TextBoxItemName.Text = iName
        mli = li
    End Sub
    Public Property ItemOldName() As String
        Get
            Return mOldName
        End Get
        Set(ByVal value As String)
            mOldName = value
        End Set
    End Property
    Public Property ItemNewName() As String
        Get
            Return mNewName
        End Get
        Set(ByVal value As String)
            mNewName = value
        End Set
    End Property

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Cancel clears the new name so a caller reading ItemNewName sees no rename.
        ItemNewName = ""
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' With an empty new name, OK does nothing and the dialog stays open.
        If Not ItemNewName = "" Then
            ' A name already in the list shows the duplication message and clears the field, so
            ' the user must type a different name.
            If mli.Contains(ItemNewName) Then
                MessageBox.Show(mGlobalThreadRes.SeylSpecRes.Item("ThreadFormDuplication"), mGlobalThreadRes.SeylSpecRes.Item("ThreadDatabaseErrorMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxNewName.Text = ""
                ItemNewName = ""
            Else
                ItemNewName = TextBoxNewName.Text
                If mPs = Data.ThreadEnums.Entity.Normal Then
                    ' The table is found by its old name, so ItemOldName must still match an
                    ' existing table; only the name changes and its rows and columns stay as they
                    ' were.
                    Launcher.mOp.edsThreads.Tables(ItemOldName).TableName = ItemNewName
                Else
                    Launcher.mOp.edsAllowances.Tables(ItemOldName).TableName = ItemNewName
                End If
                DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    Private Sub TextBoxNewName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNewName.TextChanged
        ItemNewName = TextBoxNewName.Text
    End Sub
End Class
