Imports System.Data.OleDb
Imports System.IO

Namespace AlviLia.Methods

    ''' <summary>
    ''' The data layer of the Fenrilia database, in the shape of the other brands' Operations: the master
    ''' files NFenrilia-EDM_&lt;unit&gt;.mdb under &lt;technology folder&gt;\Fenrilia\CYBERIO, the user's
    ''' custom copies UFenrilia-EDM_&lt;unit&gt;.mdb in the user database folder (copied from the master on
    ''' first use; UnitManager names the files), one Shared connection and one Shared DataSet whose
    ''' tables hold the rows under the items chosen now.
    ''' </summary>
    Public Class Operations

        ''' <summary>Shared: the last Operations built decides which database every caller reads.</summary>
        Public Shared conn As OleDbConnection
        Public Shared mainDs As New DataSet("Fenrilia_Database")
        Public MachineKey As DataTable = Nothing
        Public WireKey As DataTable = Nothing
        Public WorkpieceKey As DataTable = Nothing
        Public ProcessKey As DataTable = Nothing
        Public TaperKey As DataTable = Nothing
        Public MaterialThicknessKey As DataTable = Nothing
        Public ToleranceKey As DataTable = Nothing
        Public CutsKey As DataTable = Nothing
        Public UserDatabaseDirectory As String = ""
        Public MasterDatabaseDirectory As String = ""

        ''' <summary>
        ''' Opens (not yet Open()s) the default database of the unit, or the user's copy, made from the
        ''' default one when missing. Failures are shown, not thrown; conn then keeps what it held.
        ''' </summary>
        Public Sub New(ByVal unit As FenriliaEnums.Unit, ByVal dbType As FenriliaEnums.DatabaseType)
            mainDs.Tables.Clear()
            For Each table As String In {"Machines", "Wire Types", "Material Type", "Process", "Taper", "Material Thickness", "Tolerance", "Standard Cuts"}
                mainDs.Tables.Add(table)
            Next
            Dim files As New UnitManager(unit, dbType)
            Try
                MasterDatabaseDirectory = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder) & "\Fenrilia\CYBERIO"
                UserDatabaseDirectory = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
                Dim file As String = MasterDatabaseDirectory & "\" & files.UnitDefaultDatabaseName
                If dbType = FenriliaEnums.DatabaseType.UserDefinedDatabase Then
                    file = UserDatabaseDirectory & "\" & files.UnitCustomDatabaseName
                    If Not IO.File.Exists(file) Then
                        Directory.CreateDirectory(UserDatabaseDirectory)
                        IO.File.Copy(MasterDatabaseDirectory & "\" & files.UnitBaseDatabaseName, file)
                    End If
                End If
                conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file)
            Catch ex As Exception
                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess2"), mGlobalRes.SeylSpecRes("FenriliaDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>Loads a whole table into mainDs.</summary>
        Public Function LoadAllByName(ByVal TableName As String) As DataView
            Return Load(TableName, "SELECT * FROM [" & TableName & "]", Nothing).DefaultView
        End Function

        ''' <summary>Loads the rows of a table under one parent id into mainDs; True when there are any.</summary>
        Public Function LoadById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As Boolean
            Return Load(TableName, "SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=?", If(IDValue, "")).Rows.Count > 0
        End Function

        Private Function Load(ByVal TableName As String, ByVal sql As String, ByVal id As String) As DataTable
            Dim table As DataTable = mainDs.Tables(TableName)
            table.Reset()
            Dim adapter As New OleDbDataAdapter(sql, conn)
            If id IsNot Nothing Then adapter.SelectCommand.Parameters.AddWithValue("@ID", id)
            adapter.Fill(mainDs, TableName)
            Select Case TableName
                Case "Machines" : MachineKey = table
                Case "Wire Types" : WireKey = table
                Case "Material Type" : WorkpieceKey = table
                Case "Process" : ProcessKey = table
                Case "Taper" : TaperKey = table
                Case "Material Thickness" : MaterialThicknessKey = table
                Case "Tolerance" : ToleranceKey = table
                Case "Standard Cuts" : CutsKey = table
            End Select
            Return table
        End Function

    End Class

End Namespace
