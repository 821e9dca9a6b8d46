' Lets the user browse, add, edit and remove allowance tables held by mOp, and switch a table's
' type of work between ID and OD. The list box is bound to mOp.edAllowancesList and shows each
' table's TableName, and mLi is refilled with those names before each add or edit dialog. After
' each add, edit or remove, mOp's list is rebuilt and PendingModification(True) is raised so the
' host can mark unsaved work. Combo index 0 means ID (ByDiameter) and 1 means OD
' (ByOuterDiameter), and selecting one table moves the combo to that table's stored type.
Imports BRIVORIO.ThreadLayer.Data
Imports System.ComponentModel

Public Class AllowanceClass

#Region "Variables"
    Private mUnit As ThreadEnums.Unit
    Private mLi As New List(Of String)

    Dim mPs As ThreadEnums.PageStyle
    ''' <summary>
    ''' Set when a table is selected and whenever the combo changes, so a row added to the table
    ''' gets the type of work shown.
    ''' </summary>
    Public TableTOW As ThreadEnums.TypeOfWork

#End Region ' Variables

#Region "Events"

    Public Event PendingModification(ByVal tb As Boolean)

#End Region 'Events

    Public Sub New(ByVal stUnit As ThreadEnums.Unit)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mUnit = stUnit
        ' If the group box text resource is empty, all designer captions stay as they are, though
        ' mUnit is already set and still reaches the dialogs.
        If String.IsNullOrEmpty(mGlobalThreadRes.SeylSpecRes("GroupBoxTextAllowanceForms")) Then Exit Sub

        GroupBoxAllowanceClass.Text = mGlobalThreadRes.SeylSpecRes("GroupBoxTextAllowanceForms")
        GroupBoxClassProperties.Text = mGlobalThreadRes.SeylSpecRes("GroupBoxTextClassProperties")
        lblTypeOfWork.Text = mGlobalThreadRes.SeylSpecRes("TypeOfWork")
        ButtonEdit.Text = mGlobalThreadRes.SeylSpecRes("Edit")
        ButtonRemove.Text = mGlobalThreadRes.SeylSpecRes("Remove")
        ButtonNewItem.Text = mGlobalThreadRes.SeylSpecRes("Add")
    End Sub

#Region "Methods"

#Region "Control's Events"

    Private Sub ThreadClass_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The combo is filled before the list is bound, so SetTableTypeOfWork has both entries to
        ' choose from once a table is selected.
        InitCombo()

        ListBoxAllowances.DataSource = mOp.edAllowancesList
        ListBoxAllowances.DisplayMember = "TableName"

        mLi.Clear()
        For Each c In mOp.edAllowancesList
            mLi.Add(c.TableName)
        Next
    End Sub

    Private Sub ButtonEdit_Click(sender As Object, e As EventArgs) Handles ButtonEdit.Click
        If ListBoxAllowances.SelectedItem Is Nothing Then Exit Sub

        ' Names are collected again here because tables may have been added or removed since load,
        ' so the dialog receives the current set.
        mLi.Clear()
        For Each c In mOp.edAllowancesList
        mLi.Add(c.TableName)
        Next

        Dim frm As New EditItemForm(ThreadEnums.Entity.ALLOWANCE, ListBoxAllowances.SelectedItem.ToString(), mUnit, mLi)
        If frm.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' After an edit the list is rebuilt with False, whereas add and remove pass True.
        mOp.CreateEdAllowanceList(False)
        RaiseEvent PendingModification(True)
    End Sub

    Private Sub ButtonNewItemForm_Click(sender As Object, e As EventArgs) Handles ButtonNewItem.Click
        mLi.Clear()
        For Each c In mOp.edAllowancesList
            mLi.Add(c.TableName)
        Next

        Dim frm As New AddItemForm(ThreadEnums.Entity.ALLOWANCECLASS, mUnit, mLi)
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            mOp.CreateEdAllowanceList(True)
            RaiseEvent PendingModification(True)

            ' Find returns -1 when no table carries the new name, and the selection is then left
            ' as the rebuild left it; otherwise any multi-selection is cleared so only the new
            ' table is selected.
            Dim nIndex = mOp.edAllowancesList.Find("TableName", frm.ItemName)
            If nIndex <> -1 Then
                ListBoxAllowances.SelectedItems().Clear()
                ListBoxAllowances.SelectedIndex = nIndex

            End If
        End If
    End Sub

#End Region


    Private Sub SetTableTypeOfWork()
        Dim td As DataTable
        If ListBoxAllowances.SelectedItem Is Nothing Then Exit Sub
        td = ListBoxAllowances.SelectedItem

        If td.Rows.Count = 0 Then Exit Sub
        ' Only the first row decides: "ID" selects index 0, and any other text, including an empty
        ' value, falls through to OD.
        Dim tow As String = td.Rows(0).Item("TypeOfWork").ToString
        Select Case tow

            Case "ID"
                TableTOW = ThreadEnums.TypeOfWork.ByDiameter
                ' Because the combo now matches the table, the combo handler finds nothing to
                ' rewrite, so no change is reported.
                ComboBoxTypeOfWork.SelectedIndex = 0

            Case Else ' OD
                TableTOW = ThreadEnums.TypeOfWork.ByOuterDiameter
                ComboBoxTypeOfWork.SelectedIndex = 1
        End Select
    End Sub

    Private Sub ListBoxAllowances_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListBoxAllowances.SelectedValueChanged
        If ListBoxAllowances.SelectedItems.Count = 0 Then Exit Sub

        ' With several tables selected, Edit and Add are disabled and the combo is not updated,
        ' since it can show only one table's type.
        If ListBoxAllowances.SelectedItems.Count > 1 Then
            ButtonEdit.Enabled = False
            ButtonNewItem.Enabled = False
        Else
            ButtonEdit.Enabled = True
            ButtonNewItem.Enabled = True
            SetTableTypeOfWork()
        End If


    End Sub

    Private Sub ButtonRemove_Click(sender As Object, e As EventArgs) Handles ButtonRemove.Click

        For Each it In ListBoxAllowances.SelectedItems
            ' Each selected item's string is taken as the table name to remove from
            ' mOp.edsAllowances.
            mOp.edsAllowances.Tables.Remove(it.ToString)
        Next

        mOp.CreateEdAllowanceList(True)
        RaiseEvent PendingModification(True)
    End Sub

    Private Sub InitCombo()

        ComboBoxTypeOfWork.Items.Clear()
        Try
            ' The order matters: index 0 must be ID and index 1 OD, which SetTableTypeOfWork and
            ' the combo handler both rely on.
            ComboBoxTypeOfWork.Items.Add(mGlobalThreadRes.SeylSpecRes("TypeOfWorkID"))
            ComboBoxTypeOfWork.Items.Add(mGlobalThreadRes.SeylSpecRes("TypeOfWorkOD"))
            ' Any other ToW value leaves the combo with no selection.
            Select Case mOp.ToW
                Case ThreadEnums.TypeOfWork.ByDiameter
                    ComboBoxTypeOfWork.SelectedIndex = 0

                Case ThreadEnums.TypeOfWork.ByOuterDiameter
                    ComboBoxTypeOfWork.SelectedIndex = 1

            End Select
        Catch ex As Exception
            ' Any exception ends setup silently, possibly with only some entries added.
            Exit Sub
        End Try
    End Sub

    Private Sub ComboBoxTypeOfWork_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTypeOfWork.SelectedIndexChanged
        ' TableTOW follows the combo even when no table is selected.
        TableTOW = If(ComboBoxTypeOfWork.SelectedIndex = 0, ThreadEnums.TypeOfWork.ByDiameter, ThreadEnums.TypeOfWork.ByOuterDiameter)
        If ListBoxAllowances.SelectedItem Is Nothing Then Exit Sub
        Dim td As DataTable = ListBoxAllowances.SelectedItem
        If td.Rows.Count = 0 Then Exit Sub
        ' Again only the first row is compared; if it differs from the combo, every row is
        ' rewritten. Example: the first row is "ID" and the user picks index 1, so all rows become
        ' "OD" and PendingModification(True) is raised.
        Select Case td.Rows(0).Item("TypeOfWork").ToString

            Case "ID"
                If ComboBoxTypeOfWork.SelectedIndex = 0 Then Exit Sub

                For Each r As DataRow In td.Rows
                    r("TypeOfWork") = "OD"

                Next
                RaiseEvent PendingModification(True)

            Case Else ' OD
                If ComboBoxTypeOfWork.SelectedIndex = 1 Then Exit Sub

                For Each r As DataRow In td.Rows
                    r("TypeOfWork") = "ID"

                Next
                RaiseEvent PendingModification(True)

        End Select
    End Sub

#End Region
End Class
