' Dialog that asks for a new item name and, once accepted, adds an empty table with that name to
' one of two shared data sets. The caller passes the entity kind, which picks threads or
' allowances, and the list of names already in use, which blocks duplicates. The typed text is
' mirrored into ItemName as it changes and read back on OK, so a caller can read ItemName after
' the dialog closes with OK.
Imports BRIVORIO.ThreadLayer
Public Class AddItemForm
#Region "Private Vars"
    Private mLi As List(Of String)
    Private mItemName As Object
    Private mPs As Data.ThreadEnums.Entity
    Private mUnit As Data.ThreadEnums.Unit
#End Region
    Public Sub New(ByVal ps As Data.ThreadEnums.Entity, ByVal ut As Data.ThreadEnums.Unit, ByVal li As List(Of String))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mUnit = ut
        mPs = ps
        mLi = li
    End Sub
    Public Property ItemName() As String
        Get
            Return mItemName
        End Get
        Set(ByVal value As String)
            mItemName = value
        End Set
    End Property
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ItemName = TextBoxItemName.Text
        If Not ItemName = "" Then
            ' Contains is an exact, case-sensitive match, so with existing names A and B a typed
            ' "b" passes; a duplicate shows the error and leaves the dialog open with ItemName
            ' emptied.
            If mLi.Contains(ItemName) Then
                MessageBox.Show(mGlobalThreadRes.SeylSpecRes.Item("ThreadFormDuplication"), mGlobalThreadRes.SeylSpecRes.Item("ThreadDatabaseErrorMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ItemName = ""
            Else
                ItemName = TextBoxItemName.Text
                If mPs = Data.ThreadEnums.Entity.Normal Then
                    Dim mdt As DataTable = Launcher.mOp.edsThreads.Tables(0)
                    ' Clone copies the first table's columns and constraints but no rows, so each
                    ' new item table shares one schema and starts empty.
                    Dim mCopyTable As DataTable = mdt.Clone
                    mCopyTable.TableName = ItemName
                    Launcher.mOp.edsThreads.Tables.Add(mCopyTable)
                Else
                    Dim mdt As DataTable = Launcher.mOp.edsAllowances.Tables(0)
                    Dim mCopyTable As DataTable = mdt.Clone
                    mCopyTable.TableName = ItemName
                    Launcher.mOp.edsAllowances.Tables.Add(mCopyTable)
                End If
                ' Setting DialogResult closes a modally shown form and reports success to the
                ' caller.
                DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        Else
            ' An empty name on OK closes the dialog as cancelled instead of adding a table with no
            ' name.
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub TextBoxItemName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxItemName.TextChanged
        ItemName = TextBoxItemName.Text
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
