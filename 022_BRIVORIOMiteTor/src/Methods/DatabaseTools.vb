Imports Microsoft.VisualBasic
Imports BRIVORIO.MiteTor.DordatraEnums
Imports System
Imports System.IO
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Collections
Imports System.Data.OleDb
Imports BRIVORIO.MiteTor.IxriRia

Namespace Methods

''' <summary>
''' Opens the inch or metric Jet database in the user databases folder and writes DataSet edits back
''' with hand-built positional commands.
''' </summary>
Public Class DatabaseTools

    Private mSdConnStr As New OleDb.OleDbConnectionStringBuilder
    Private mUnit As Unit = Unit.Metric
    Private DatabaseName As String = ""
    Private DatabaseFolderPath As String = ""
    ''' <summary>
    ''' Conn and dbFilePath are shared, so every new instance replaces them. The shared
    ''' UpdateDatabase overload and ChangeTableDataType use whichever Conn was built last.
    ''' </summary>
    Public Shared Conn As OleDbConnection
    Public Shared dbFilePath As String = ""
    Private InitializationSucceed As Boolean = False

    ''' <summary>
    ''' InitializationSucceed is True only when the folder path was found and the file exists.
    ''' Otherwise UpdateDatabase does nothing.
    ''' </summary>
    Public Sub New(ByVal Unit As Unit)
        mUnit = Unit
        If BuildDatabaseParameters() Then
            If IO.File.Exists(dbFilePath) Then
                mSdConnStr.DataSource = dbFilePath
                ImportExportEntities.MainDatabaseFilePath = dbFilePath
                mSdConnStr.Provider = "Microsoft.Jet.OLEDB.4.0"
                Conn = New OleDbConnection
                Conn.ConnectionString = mSdConnStr.ConnectionString

                InitializationSucceed = True
            Else
                InitializationSucceed = False
            End If
        Else
            InitializationSucceed = False
        End If

    End Sub

    Private Function BuildDatabaseParameters() As Boolean
        DatabaseFolderPath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
        If Not String.IsNullOrEmpty(DatabaseFolderPath) Then
            If mUnit = Unit.Inch Then
                DatabaseName = "UDordatra-EDM_Inch.mdb"
            Else
                DatabaseName = "UDordatra-EDM_Metric.mdb"
            End If
            ' For example, folder C:\Data gives "C:\Data/UDordatra-EDM_Inch.mdb". Windows file
            ' APIs accept the forward slash.
            dbFilePath = DatabaseFolderPath & "/" & DatabaseName
            Return True
        Else
            MessageBox.Show("The [UserDatabasesPath] key is not set in ESPRIT. Please Set it and try again !", "Dordatra Database Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
    End Function

    Public Sub UpdateDatabase()
        If InitializationSucceed Then
            If ImportExportEntities.MainDataset.HasChanges = True Then
                ' The column changes run before Conn is opened here, because ChangeTableDataType
                ' closes Conn when it finishes.
                If String.IsNullOrEmpty(Conn.ConnectionString) Then Conn.ConnectionString = mSdConnStr.ConnectionString
                Dim BDataTypeChange As Boolean = ChangeTableDataType("Cuts", "SV", "Double")
                Dim BDataTypeChange2 As Boolean = ChangeTableDataType("Cuts", "V", "Double")
                If Conn.State = ConnectionState.Closed Then Conn.Open()
                For Each dt As DataTable In ImportExportEntities.MainDataset.Tables
                    If dt.GetChanges() IsNot Nothing Then
                        DatabaseTools.UpdateDatabase(dt)
                    End If
                Next
                If Conn.State = ConnectionState.Open Then Conn.Close()
                ' Conn is disposed after every pass, and only the constructor assigns a new one.
                Conn.Dispose()
            End If
        End If
    End Sub

    ' List of tables with Id (Primary Key Name Not the same as the Table Name
    ' Needed to fix Insert command rule 1) a) : Taking all columns except the ID column
    Public Shared Function InitIDHashtable() As Hashtable
        ' Maps table name to primary-key column. The update command leaves this column out of its
        ' SET list.
        Dim MyHashtable As New Hashtable
        With MyHashtable
            .Add("ControlId", "Id")
            .Add("Machine", "Id")
            .Add("Workpiece", "Id")
            .Add("MachiningFluid", "Id")
            .Add("Wire", "WireId")
            .Add("WireDiameter", "Id")
            .Add("MachiningType", "Id")
            .Add("ConditionNumber", "Id")
            .Add("NozzlePosition", "Id")
            .Add("Thickness", "Id")
            .Add("SurfaceFinish", "Id")
            .Add("Cuts", "Id")
            .Add("Aic", "Id")
            .Add("CutSettings", "Id")
        End With
        Return MyHashtable
    End Function

    ' List of tables Relation Key (Parent Key linked to the Primary Key ex : Machine (Primary Key or ID being Control Id : This cannot happen) 
    ' Needed to fix Insert command rule 1) b
    '
    ' Comment to disable updating parent Keys since parent non recordsets are readonly do not update them
    Public Shared Function InitRKHashtable() As Hashtable
        ' Maps table name to parent-key columns, which are also left out of SET.
        ' A table without an entry in BuildUpdateCommandString and SubmitUpdate has no parent-key
        ' columns left out.
        Dim MyHashtable As New Hashtable
        With MyHashtable
            .Add("Machine", New String() {"ControlId"})
            .Add("MachiningFluid", New String() {"MachineId"})
            .Add("WireDiameter", New String() {"MachiningFluid"})
            .Add("Wire", New String() {"WireDiameterId"})
            .Add("Workpiece", New String() {"WireId"})
            .Add("Thickness", New String() {"WorkpieceId"})
            .Add("MachiningType", New String() {"ThicknessId"})
            .Add("NozzlePosition", New String() {"MachiningTypeId"})
            .Add("CutSettings", New String() {"NozzlePositionId"})
            .Add("Cuts", New String() {"CutSettingsId"})
            .Add("Aic", New String() {"CutSettingsId"})
        End With
        Return MyHashtable
    End Function

    Public Shared Function CreateDataAdapterSelectCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlstr As String = BuildSelectCommandString(dt)
        Return New OleDbCommand(sqlstr, MyConn)
    End Function

    Public Shared Function CreateDataAdapterUpdateCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlstr As String = BuildUpdateCommandString(dt)
        Return New OleDbCommand(sqlstr, MyConn)
    End Function

    Public Shared Function CreateDataAdapterDeleteCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlstr As String = BuildDeleteCommandString(dt)
        Return New OleDbCommand(sqlstr, MyConn)
    End Function
    Public Shared Function CreateDataAdapterInsertCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlstr As String = BuildInsertCommandString(dt)
        Return New OleDbCommand(sqlstr, MyConn)
    End Function

    Private Shared Function BuildInsertCommandString(ByVal dt As DataTable) As String
        ' Every column is listed, the ID included, with one ? per column in column order. For
        ' columns Id and Name this gives "INSERT INTO [T] ([Id], [Name]) VALUES (?, ?)".
        Dim sqlstr As String = "INSERT INTO [" & dt.TableName & "] "
        Dim whereStr As String = ""
        Dim whereStr2 As String = ""
        Dim counter As Integer = 0
        Dim cntr As Integer = dt.Columns.Count()

        For Each dc As DataColumn In dt.Columns
            If counter < cntr - 1 Then
                whereStr &= "[" & dc.ColumnName & "], "
            Else
                whereStr &= "[" & dc.ColumnName & "]"
            End If
            counter = counter + 1
        Next
        counter = 0
        For Each dc As DataColumn In dt.Columns
            If counter < cntr - 1 Then
                whereStr2 &= "?, "
            Else
                whereStr2 &= "?"
            End If
            counter = counter + 1
        Next
        whereStr = "(" & whereStr & ")"
        whereStr2 = "(" & whereStr2 & ")"
        sqlstr &= whereStr & " VALUES " & whereStr2
        Return sqlstr
    End Function
    Private Shared Function BuildDeleteCommandString(ByVal dt As DataTable) As String
        ' The first column must match exactly, while the other columns (and a first column that
        ' is also the last) also match a NULL in the database. The placeholders are positional, so SubmitDelete adds exactly one value
        ' per column in column order.
        Dim sqlstr As String = "DELETE FROM [" & dt.TableName & "] WHERE ("
        Dim whereStr As String = ""
        Dim whereStr2 As String = ""
        Dim counter As Integer = 0
        Dim cntr As Integer = dt.Columns.Count()

        For Each dc As DataColumn In dt.Columns
            If counter = cntr - 1 Then
                whereStr &= "(([" & dc.ColumnName & "]=?) OR ([" & dc.ColumnName & "] IS NULL))"
            Else
                If counter = 0 Then
                    whereStr &= "([" & dc.ColumnName & "]= ?) AND"
                Else
                    whereStr &= "(([" & dc.ColumnName & "]=?) OR ([" & dc.ColumnName & "] IS NULL)) AND "
                End If
            End If
            counter = counter + 1
        Next
        sqlstr &= whereStr & ")"
        Return sqlstr
    End Function
    ' Creates sql select string for each table
    ' Fix select command issue by restricting values to current row elements 
    Private Shared Function BuildSelectCommandString(ByVal dt As DataTable) As String
        Dim sqlstr As String = "SELECT * FROM [" & dt.TableName & "] WHERE ("
        Dim whereStr As String = ""
        Dim whereStr2 As String = ""
        Dim counter As Integer = 0
        Dim cntr As Integer = dt.Columns.Count()


        For Each dc As DataColumn In dt.Columns
            If counter = cntr - 1 Then
                whereStr &= "([" & dc.ColumnName & "]= ?)"
            Else
                whereStr &= "([" & dc.ColumnName & "]= ?) AND "
            End If
            counter = counter + 1
        Next


        sqlstr &= whereStr & ")"

        Return sqlstr
    End Function

    Private Shared Function BuildUpdateCommandString(ByVal dt As DataTable) As String
        ' The WHERE clause compares every column to its original value and treats NULL as equal to
        ' NULL. Each column uses two placeholders, so the command needs (SET count + 2 × column
        ' count) values.
        Dim sqlstr As String = "UPDATE [" & dt.TableName & "] SET "
        Dim assignStr As String = ""
        Dim whereStr As String = ""
        Dim counter As Integer = 0
        Dim cntr As Integer = dt.Columns.Count()
        Dim ht As Hashtable = DatabaseTools.InitIDHashtable()
        Dim mHashTable As Hashtable = DatabaseTools.InitRKHashtable()
        Dim parentsList As List(Of String) = New List(Of String)

        If mHashTable.ContainsKey(dt.TableName) Then parentsList.AddRange(mHashTable(dt.TableName))

        For Each dc As DataColumn In dt.Columns
            If (dc.ColumnName <> ht(dt.TableName) And Not parentsList.Contains(dc.ColumnName)) Then
                If counter < cntr - 1 Then
                    assignStr &= "[" & dc.ColumnName & "] = ?, "
                Else
                    assignStr &= "[" & dc.ColumnName & "] = ?"
                End If
                counter = counter + 1
            Else
                counter = counter + 1
            End If
        Next
        counter = 0
        For Each dc As DataColumn In dt.Columns
            If counter = 0 Then
                whereStr &= "([" & dc.ColumnName & "] = ? OR (([" & dc.ColumnName & "] IS NULL ) AND (? IS NULL )))"
            Else
                whereStr &= " AND (((? IS NULL )AND ( [" & dc.ColumnName & "] IS NULL)) OR ([" & dc.ColumnName & "]= ?))"
            End If
            counter = counter + 1
        Next

        sqlstr &= assignStr & " WHERE " & whereStr

        Return sqlstr
    End Function

#Region "Update Database"

    Public Shared Function CheckRowValidity(ByVal dtsource As DataTable, ByVal dr As DataRow) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Compact the designated MS Access database using the JRO library.
    ''' </summary>
    Public Shared Function CompactDatabase(ByVal filePath As String) As Boolean
        ' Compacts into a temporary file through JRO by late binding, then replaces the original
        ' with it. Every connection to the file must be closed first. The function returns True
        ' whether or not the compaction succeeded, because errors are swallowed.
        Dim jetEngine As Object = Nothing
        Try
            Dim srcConnection As String
            Dim tempFilePath As String
            Dim dstConnection As String

            ' Get a temporary filename
            tempFilePath = Path.GetTempFileName()
            IO.File.Delete(tempFilePath)
            tempFilePath = tempFilePath & "FOO"
            Dim properties As Object() = New Object() {
                String.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Jet OLEDB:Engine Type=5", filePath),
                String.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Jet OLEDB:Engine Type=5", tempFilePath)
            }
            ' Compact the database using the JRO library
            jetEngine = CreateObject("JRO.JetEngine")
            jetEngine.GetType().InvokeMember("CompactDatabase", Reflection.BindingFlags.InvokeMethod, Nothing, jetEngine, properties)

            ' Close your database connections before using this.
            IO.File.Delete(filePath)
            ' If Delete throws, for example because the file is still open, Move is skipped and
            ' the original file stays in place.
            IO.File.Move(tempFilePath, filePath)

        Catch ex As Exception
            ' Compact failed!
        Finally
            If jetEngine IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(jetEngine) Then
                ' Releases the COM object so the JRO engine does not keep the database files open.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(jetEngine)
            End If
            jetEngine = Nothing
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Submits each added, deleted or modified row with its own command. Any exception ends the
    ''' loop and is shown to the user, and the returned Hashtable is always empty.
    ''' </summary>
    Public Shared Function UpdateDatabase(ByVal dtSource As DataTable) As Hashtable

        Dim cntrFields As Integer = dtSource.Columns.Count
        Dim colInsertDateTime As Integer = -1
        Dim resultsTable As Hashtable = New Hashtable()

        Try

            ' Setup the Data Adapter
            Dim ad As OleDbDataAdapter = New OleDbDataAdapter()
            Dim myRetvalue As Integer

            ' Add in each of the Insert, Update, and Delete commands
            ad.SelectCommand = CreateDataAdapterSelectCommand(dtSource, Conn)
            ad.UpdateCommand = CreateDataAdapterUpdateCommand(dtSource, Conn)
            ad.DeleteCommand = CreateDataAdapterDeleteCommand(dtSource, Conn)
            ad.InsertCommand = CreateDataAdapterInsertCommand(dtSource, Conn)

            ' use this to query the data table for rows of a certain state
            Dim states As DataViewRowState = DataViewRowState.Added Or DataViewRowState.Deleted Or DataViewRowState.ModifiedOriginal
            Dim rowCount As Integer = dtSource.Select("", "", states).Length

            ' ModifiedOriginal is what makes modified rows appear in this selection.
            For Each dr As DataRow In dtSource.Select("", "", states)

                Select Case dr.RowState
                Case DataRowState.Added
                    ' accept only if it is not the last row in the table
                    If CheckRowValidity(dtSource, dr) AndAlso Not dr(dr.Table.Columns(0).ColumnName).ToString = "[----- blank -----]" Then
                        myRetvalue = SubmitInsert(dtSource, dr, ad.InsertCommand)
                    Else
                        myRetvalue = 0
                    End If
                Case DataRowState.Deleted
                    myRetvalue = SubmitDelete(dtSource, dr, ad.DeleteCommand)
                Case DataRowState.Modified
                    myRetvalue = SubmitUpdate(dtSource, dr, ad.UpdateCommand)
                End Select

                ' Changes are accepted per row. A row that did not affect exactly one record keeps
                ' its state and gets a RowError.
                If myRetvalue = 1 Then
                    dr.AcceptChanges()
                Else
                    dr.RowError = "Update attempt failed"
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Dordatra Database Message", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return resultsTable

    End Function

    Public Shared Function ChangeTableDataType(ByVal tableName As String, ByVal colName As String, ByVal Datatype As String) As Boolean
        Dim cmd As OleDbCommand
        Dim myRetvalue As Integer
        Dim savedDataTypes() As String
        ' Datatype must equal an OleDbType name, ignoring case, for example "Double". Any other
        ' name returns False without touching the database. Only the type name is checked.
        savedDataTypes = System.Enum.GetNames(GetType(OleDbType))
        Dim bDataTypeExists As Boolean = False

        Try
            cmd = New OleDbCommand("", Conn)
            For Each dt As String In savedDataTypes
                If dt.ToString.ToLower.Equals(Datatype.ToLower) Then
                    bDataTypeExists = True
                    Exit For
                End If
            Next
            If Not bDataTypeExists Then Return False
            cmd.CommandText = "ALTER TABLE [" & tableName & "] ALTER COLUMN [" & colName & "] " & Datatype
            If Conn.State = ConnectionState.Closed Then Conn.Open()
            myRetvalue = cmd.ExecuteNonQuery()
            ' Conn is closed even if it was already open before the call.
            Conn.Close()

            Return If(myRetvalue = 1, True, False)
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Parameters must follow the placeholder order of BuildUpdateCommandString: first the current
    ''' value of each column kept in SET, then two copies of each original value. For Cuts with
    ''' columns Id, CutSettingsId and SV, this gives SV_New followed by Id_Orig1, Id_Orig2,
    ''' CutSettingsId_Orig1, CutSettingsId_Orig2, SV_Orig1 and SV_Orig2, which is 7 values. The
    ''' names are not used, because OLE DB binds by position.
    ''' </summary>
    Public Shared Function SubmitUpdate(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer

        ' clear all parameters
        Dim ht As Hashtable = DatabaseTools.InitIDHashtable()
        Dim mHashTable As Hashtable = DatabaseTools.InitRKHashtable()
        cmd.Parameters.Clear()

        Dim parameterSetter As OleDbParameterCollection = cmd.Parameters
        Dim parentsList As List(Of String) = New List(Of String)

        If mHashTable.ContainsKey(dt.TableName) Then parentsList.AddRange(mHashTable(dt.TableName))

        For Each dc As DataColumn In dt.Columns
            If (dc.ColumnName <> ht(dt.TableName) And Not parentsList.Contains(dc.ColumnName)) Then
                parameterSetter.AddWithValue(dc.ColumnName & "_New", row(dc.ColumnName, DataRowVersion.Current))
            End If
        Next

        ' Below is a hack to acoomodate for only a limited number of parameter placeholders in the generic update command
        ' We need original condition for values in case it was a null value. Access does not do isnull(value1, null)=null so we must specify for each variable and each other variable
        For Each dc As DataColumn In dt.Columns
            ' Both copies hold the same original value, so the order of the two placeholders
            ' inside each WHERE term does not matter.
            parameterSetter.AddWithValue(dc.ColumnName & "_Orig1", row(dc.ColumnName, DataRowVersion.Original))
            parameterSetter.AddWithValue(dc.ColumnName & "_Orig2", row(dc.ColumnName, DataRowVersion.Original))

        Next

        Return cmd.ExecuteNonQuery()
    End Function

    Public Shared Function SubmitInsert(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        ' drop all existing parameters
        cmd.Parameters.Clear()
        ' add unknown number of parameters programatically

        Dim parameterSetter As OleDbParameterCollection = cmd.Parameters
        For Each dc As DataColumn In dt.Columns
            ' Values are added in column order to match the positional placeholders built by
            ' BuildInsertCommandString.
            parameterSetter.AddWithValue(dc.ColumnName, row(dc.ColumnName))
        Next

        Return cmd.ExecuteNonQuery()

    End Function

    Public Shared Function SubmitDelete(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        ' clear all parameters
        cmd.Parameters.Clear()
        Dim parameterSetter As OleDbParameterCollection = cmd.Parameters
        For Each dc As DataColumn In dt.Columns
            ' The Original version is required, because reading the current values of a deleted
            ' row throws.
            parameterSetter.AddWithValue(dc.ColumnName, row(dc.ColumnName, DataRowVersion.Original))
        Next

        Return cmd.ExecuteNonQuery()

    End Function
#End Region



End Class
End Namespace
