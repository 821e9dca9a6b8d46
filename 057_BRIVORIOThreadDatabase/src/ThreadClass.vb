' Shows the data tables held in Launcher.mOp.edThreadsList by their TableName and lets the user
' add, edit or remove them. Before each dialog, the handlers rebuild mLi with the current table
' names and pass it in. After a confirmed change, they rebuild the list through
' Launcher.mOp.CreateEdThreadList and raise PendingModification(True). The add and edit handlers
' then reselect the changed table by name.
Imports System.Windows.Forms
Imports BRIVORIO.ThreadLayer.Data
Imports System.Data.OleDb

Public Class ThreadClass

    Private mPs As ThreadEnums.PageStyle

    Public Event PendingModification(ByVal tb As Boolean)

    Private mUnit As ThreadEnums.Unit

    Private mLi As New List(Of String)

    Public Sub New(ByVal stUnit As ThreadEnums.Unit)
        MyBase.New()

        ' Il s'agit d'un appel requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        mUnit = stUnit

        ' The four captions are replaced only when the GroupBoxTextThreadForms resource is
        ' non-empty; otherwise all keep their designer text.
        If Not String.IsNullOrEmpty(Managers.mGlobalThreadRes.SeylSpecRes("GroupBoxTextThreadForms")) Then
            Me.GroupBoxThreadForms.Text = Managers.mGlobalThreadRes.SeylSpecRes("GroupBoxTextThreadForms")
            Me.ButtonEdit.Text = Managers.mGlobalThreadRes.SeylSpecRes("Edit")
            Me.ButtonRemove.Text = Managers.mGlobalThreadRes.SeylSpecRes("Remove")
            Me.ButtonNewThreadForm.Text = Managers.mGlobalThreadRes.SeylSpecRes("Add")
        End If
    End Sub

    Private Sub ThreadClass_Load(sender As Object, e As EventArgs) Handles Me.Load

        ListBoxThreads.DataSource = Launcher.mOp.edThreadsList

        ' Binding to DisplayMember TableName makes each row show its table's name rather than the
        ' object's type.
        ListBoxThreads.DisplayMember = "TableName"
        mLi.Clear()

        Dim dt As DataTable
        For Each dt In Launcher.mOp.edThreadsList
            mLi.Add(dt.TableName)
        Next
    End Sub

    Private Sub ButtonEdit_Click(sender As Object, e As EventArgs) Handles ButtonEdit.Click

        ' The names are rebuilt here rather than reused from load, because tables may have been
        ' added or removed since then, and the dialog must get the names present now.
        mLi.Clear()

        Dim dt As DataTable
        For Each dt In Launcher.mOp.edThreadsList
            mLi.Add(dt.TableName)
        Next

        ' With nothing selected there is no name to edit, so the dialog is not opened.
        If ListBoxThreads.SelectedItem Is Nothing Then
            Exit Sub
        End If

        Dim f As New EditItemForm(ThreadEnums.Entity.FORMFILE, ListBoxThreads.SelectedItem.ToString, mUnit, mLi)
        If f.ShowDialog() = DialogResult.OK Then
            Launcher.mOp.CreateEdThreadList(False)
            RaiseEvent PendingModification(True)
            ' Find returns -1 when no table has the new name, and the selection is then left as
            ' the rebuilt list sets it.
            Dim i As Integer = Launcher.mOp.edThreadsList.Find("TableName", f.ItemNewName)
            If i <> -1 Then
                ' Clearing first ensures that only the renamed table stays selected when several
                ' were selected before.
                ListBoxThreads.SelectedItems.Clear()
                ListBoxThreads.SelectedIndex = i
            End If
        End If
    End Sub

    Private Sub ButtonNewThreadForm_Click(sender As Object, e As EventArgs) Handles ButtonNewThreadForm.Click

        mLi.Clear()

        Dim dt As DataTable
        For Each dt In Launcher.mOp.edThreadsList
            mLi.Add(dt.TableName)
        Next

        Dim f As New AddItemForm(ThreadEnums.Entity.FORMFILE, mUnit, mLi)
        If f.ShowDialog() = DialogResult.OK Then
            Launcher.mOp.CreateEdThreadList(True)
            RaiseEvent PendingModification(True)
            Dim i As Integer = Launcher.mOp.edThreadsList.Find("TableName", f.ItemName)
            If i <> -1 Then
                ListBoxThreads.SelectedItems.Clear()
                ListBoxThreads.SelectedIndex = i
            End If
        End If
    End Sub

    Private Sub ListBoxThreads_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListBoxThreads.SelectedValueChanged
        ' With zero items selected, both buttons keep whatever state they had; with two or more,
        ' adding and editing are disabled.
        If ListBoxThreads.SelectedItems.Count <> 0 Then

            If ListBoxThreads.SelectedItems.Count > 1 Then
                ButtonEdit.Enabled = False
                ButtonNewThreadForm.Enabled = False
            Else
                ButtonEdit.Enabled = True
                ButtonNewThreadForm.Enabled = True
            End If

        End If
    End Sub

    Private Sub ButtonRemove_Click(sender As Object, e As EventArgs) Handles ButtonRemove.Click


        For Each o As Object In ListBoxThreads.SelectedItems
            ' Each table is removed from edsThreads under its list item's ToString text.
            Launcher.mOp.edsThreads.Tables.Remove(o.ToString)
        Next
        ' The list is rebuilt once, after every selected table is gone.
        Launcher.mOp.CreateEdThreadList(True)
        RaiseEvent PendingModification(True)
    End Sub
End Class
