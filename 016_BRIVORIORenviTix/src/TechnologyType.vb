' Dialog form that creates or edits one technology description for a process. In edit mode it
' searches the passed table for the row with the process ID and replaces that row's description.
' Otherwise, or when no row matches, it builds a fresh one-row table with a new GUID. Either way
' SetTable packs the table's view into a new ItemManager in Im, and DialogResult becomes OK, which
' closes the dialog; callers then read CurrentDt and Im. OK stays disabled until the text box
' holds something other than empty text or the blank placeholder.
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient

Public Class TechnologyType

#Region "variables"

    Private mySkim() As String
    Private CurrentDv As DataView
    Private CurrentId As String = ""
    Private CurrentProcessId As String = ""
    Private Edit As Boolean = False
    Private Modified As Boolean = False
    Public TolHt As New Hashtable
    Public CurrentDt As DataTable
    Public Im As New ItemManager
    ''' <summary>
    ''' Placeholder shown in the label for a new entry; the TextChanged handler also refuses it as a
    ''' value.
    ''' </summary>
    Private BlankTechText As String = "[----- blank -----]"

#End Region

#Region "Table Creators"
    ''' <summary>
    ''' Builds an empty table with the five columns that the rows below fill; CopyID and
    ''' DataSourceID hold Long values.
    ''' </summary>
    Public Function TableCreator() As DataTable
        Dim dt As New DataTable("Technology Type")
        With dt
            .Columns.Add("TechnologyID", GetType(String))
            .Columns.Add("ProcessID", GetType(String))
            .Columns.Add("TechnologyDescription", GetType(String))
            .Columns.Add("CopyID", GetType(Long))
            .Columns.Add("DataSourceID", GetType(Long))
        End With
        Return dt
    End Function

#End Region


#Region "Constructor"
    Public Sub New(ByVal ProcessID As String, ByVal prevTechValue As String, ByVal dTable As DataTable)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        CurrentProcessId = ProcessID
        ' Edit mode makes ValidateEntries look for the process in dTable before it creates a new
        ' table.
        Edit = True
        LabelTechValue.Text = prevTechValue
        CurrentDt = dTable
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New(ByVal ProcessID As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        CurrentProcessId = ProcessID
        Edit = False
        LabelTechValue.Text = BlankTechText
        ' A new entry starts with OK disabled until valid text is typed.
        ButtonOk.Enabled = False
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

#Region "Validation Procedures"

    ''' <summary>
    ''' An empty text box only shows a warning and leaves the dialog open. Any exception is shown
    ''' to the user and sets DialogResult to Abort, which closes the dialog.
    ''' </summary>
    Private Sub ValidateEntries()
        Try
            'Make sure everything is set up correctly
            If TextBoxTechValue.Text <> "" Then
                'Check to see if this tolerance is already there 
                'just add a new one as long as this isn't a blankrow
                Dim Found As Boolean
                If Edit = True Then
                    Found = False
                    ' Only the first row with a matching ProcessID changes. If CurrentDt is
                    ' Nothing the loop throws, and the catch aborts the dialog.
                    For Each row As DataRow In CurrentDt.Rows
                        If row.Item("ProcessID") = CurrentProcessId Then
                            row.Item("TechnologyDescription") = TextBoxTechValue.Text
                            Found = True
                            Exit For
                        End If
                    Next

                    'we need to update that item that it has been modified
                    If Found Then
                        Im = SetTable()

                        ' Setting DialogResult on a modally shown form closes it, and Exit Sub
                        ' skips the remaining branches.
                        DialogResult = DialogResult.OK
                        Exit Sub
                    Else
                        ' No match replaces the caller's table with a new one holding only this
                        ' row, so the other rows of dTable are not carried over.
                        CurrentDt = TableCreator()

                        Dim row As DataRow = CurrentDt.NewRow
                        row.Item("TechnologyID") = Guid.NewGuid()
                        row.Item("ProcessID") = CurrentProcessId
                        row.Item("TechnologyDescription") = TextBoxTechValue.Text
                        row.Item("CopyID") = 0
                        row.Item("DataSourceID") = 2
                        CurrentDt.Rows.Add(row)
                        CurrentId = row.Item("TechnologyID")
                        Im = SetTable()

                        DialogResult = DialogResult.OK

                        Exit Sub
                    End If
                Else
                    CurrentDt = TableCreator()

                    Dim row As DataRow = CurrentDt.NewRow
                    row.Item("TechnologyID") = Guid.NewGuid()
                    row.Item("ProcessID") = CurrentProcessId
                    row.Item("TechnologyDescription") = TextBoxTechValue.Text
                    row.Item("CopyID") = 0
                    row.Item("DataSourceID") = 2
                    CurrentDt.Rows.Add(row)
                    CurrentId = row.Item("TechnologyID")
                    Im = SetTable()

                    DialogResult = DialogResult.OK

                    Exit Sub
                End If
            Else
                MessageBox.Show(mGlobalRes.SeylSpecRes("TechnologyValueMess"), mGlobalRes.SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DialogResult = DialogResult.Abort
        End Try
    End Sub
#End Region

#Region "Subs and functions"
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ValidateEntries()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Closing a modally shown form this way leaves its DialogResult as Cancel.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both the local and the global view point at the same DefaultView, and CurrentItemID holds
    ''' the process ID, not the technology ID.
    ''' </summary>
    Private Function SetTable() As ItemManager
        Dim Manager As New ItemManager
        Manager.CurrentTableName = "Technology Type"
        Manager.CurrentColumnID = "TechnologyID"
        Manager.CurrentColumnDescription = "TechnologyDescription"
        Manager.CurrentItemID = CurrentProcessId
        Manager.CurrentLocalDv = CurrentDt.DefaultView
        Manager.CurrentGlobalDv = CurrentDt.DefaultView
        Return Manager
    End Function
#End Region

    Private Sub TextBoxTechValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTechValue.TextChanged
        ' Typing the placeholder text itself, or clearing the box, keeps OK disabled.
        If TextBoxTechValue.Text <> BlankTechText AndAlso TextBoxTechValue.Text <> "" Then
            ButtonOk.Enabled = True
        Else
            ButtonOk.Enabled = False
        End If

    End Sub
End Class
