' Keeps a list of cutting tools loaded from the SQL knowledge base and moves them between that
' database, PRC process files, CSV files and the clipboard. Every fill clears the list, runs one
' query and passes the result to FillFromTable. FillFromTable builds the tools on the calling
' thread, or on a worker thread when Asynchronous is set. OperationTechnologyFilter is read during
' that build, and GroupID is read again during later saves. Saves come back through the
' DatabaseAddItem, DatabaseUpdateItem and DatabaseDeleteItem overrides, which write the tool row,
' its technology and, when GroupID is set, the group link. CSV and PRC transfers raise Before and
' After events, and a BeforeImportPRC handler can cancel a PRC import or choose per tool whether
' to link an existing database tool or add a copy.
Imports System.Text
Imports System.Data.SqlClient
Imports System.IO
Imports BRIVORIO.KBMDAL.LicenseUtilities

Namespace Collections.CuttingTools
    Partial Public Class CuttingTools
        Inherits DataObjectCollectionBase

#Region " Properties "

        ''' <summary>
        ''' The default of -1 lets every row through in Internal_FillFromTable; any other value is
        ''' cast to an espTechnologyType and each row's tool type is tested against it. It is read
        ''' only while a fill runs, so it must be set before calling a Fill method to have any
        ''' effect.
        ''' </summary>
        Private m_OperationTechnologyFilter As Integer = -1
        ''' <summary>
        ''' Filters the tools that populate this collection based on their operation, where
        ''' -1 or no value means no filter is applied.
        ''' </summary>
        ''' <value>The type of the operation technology.</value>
        Public Property OperationTechnologyFilter() As Integer
            Get
                Return m_OperationTechnologyFilter
            End Get
            Set(ByVal Value As Integer)
                m_OperationTechnologyFilter = Value
            End Set
        End Property

#End Region

#Region " Events "

        ''' <summary>
        ''' ExportPrc raises AfterExportPRC only after SaveProcess returns, so an exception from the
        ''' save leaves listeners with a Before event and no After event.
        ''' </summary>
        Public Event BeforeExportPRC(ByVal sender As Object)
        Public Event AfterExportPRC(ByVal Sender As Object)
        ''' <summary>
        ''' Handlers receive the list of tools read from the file; setting Cancel stops the import,
        ''' and each ToolInfo's DatabaseOperation decides how a tool already in the database is
        ''' brought in.
        ''' </summary>
        Public Event BeforeImportPRC(ByVal sender As Object, ByVal e As CuttingToolsImportEventArgs)
        Public Event AfterImportPRC(ByVal sender As Object, ByVal e As CuttingToolsAfterImportEventArgs)
        Public Event BeforeExportCSV(ByVal Sender As Object, ByVal e As EventArgs)
        Public Event AfterExportCSV(ByVal Sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' ImportCSV raises AfterImportCSV before each error message once rows are being read, but
        ''' the early returns for a missing file or an unreadable table return without it.
        ''' </summary>
        Public Event BeforeImportCSV(ByVal Sender As Object)
        Public Event AfterImportCSV(ByVal Sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' These bracket Internal_Paste, including the save it runs before OnEndPaste.
        ''' </summary>
        Public Event OnBeginPaste(ByVal sender As Object, ByVal e As EventArgs)
        Public Event OnEndPaste(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region " Methods "

        ''' <summary>
        ''' Registers CuttingTool as the item type with the base collection and names the
        ''' collection.
        ''' </summary>
        Public Sub New()
            MyBase.New(GetType(CuttingTool))
            Me.Name = "CuttingTools"
        End Sub

        ''' <summary>
        ''' Returns each tool's ToolID in list order; duplicate ToolIDs are kept, and an empty
        ''' collection yields an empty list.
        ''' </summary>
        Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
            Dim names As New Generic.List(Of String)
            For Each Tool As CuttingTool In Me
                names.Add(Tool.ToolID)
            Next
            Return names

        End Function

        ''' <summary>
        ''' Saving is allowed only when the license reports the cutting tool KB feature as valid;
        ''' the True argument is passed straight to FeatureValid.
        ''' </summary>
        Public Overrides Function CanSave() As Boolean
            Return Globals.ESPRITLicense.FeatureValid(ESPRITLicense.LicenseFeature.Cutting_Tool_KB, True)
        End Function

        ''' <summary>
        ''' Loads the tools matching a ToolID string. Like the other fills, it waits for any earlier
        ''' fill, raises the begin event and clears the list first, and it sets GroupID to empty so
        ''' later saves add no group links.
        ''' </summary>
        Public Overloads Sub Fill(ByVal ToolId As String)
            WaitForFill()
            RaiseEvent_OnBeginFill()
            Clear()
            m_GroupID = System.Guid.Empty

            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@ToolId", ToolId)

            Dim mreader As Object
            Try
                mreader = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.GetToolMngrRsGetByToolId(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, params)
                FillFromTable(mreader)
            Catch ex As Exception
                ' On a query failure the completion event is still raised, so listeners that saw
                ' the begin event see the fill end; then the error is shown and the list stays
                ' empty.
                RaiseEvent_OnFillComplete()
                MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Finally

            End Try

        End Sub

        ''' <summary>
        ''' Loads only the tools of one group and keeps GroupId as GroupID, which the save overrides
        ''' later use to add or remove that group's links.
        ''' </summary>
        Public Sub FillByGroupId(ByVal GroupId As Guid)
            Dim params(0) As SqlParameter
            Dim mreader As Object

            WaitForFill()
            RaiseEvent_OnBeginFill()
            Clear()


            m_GroupID = GroupId
            params(0) = New SqlParameter("@CuttingToolGroupId", GroupId)
            mreader = Nothing

            Try
                mreader = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.GetToolMngrRsByGroupId(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, params)
                FillFromTable(mreader)
            Catch ex As Exception
                RaiseEvent_OnFillComplete()
                MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Loads every tool, with no parameters and no group.
        ''' </summary>
        Public Overrides Sub Fill()
            WaitForFill()
            RaiseEvent_OnBeginFill()
            Clear()
            m_GroupID = System.Guid.Empty
            Try
                Dim mReader As Object = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.GetToolMngrRsGetAll(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
                FillFromTable(mReader)
            Catch ex As Exception
                RaiseEvent_OnFillComplete()
                MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Loads one tool by its database Guid; Internal_Paste relies on this to read the tool it
        ''' copies. An unknown Id leaves the list empty.
        ''' </summary>
        Public Overloads Sub Fill(ByVal Id As System.Guid)
            WaitForFill()
            RaiseEvent_OnBeginFill()
            Clear()
            m_GroupID = Guid.Empty
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@ToolId", Id)

            Dim mReader As Object
            Try
                mReader = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.GetToolMngrRsGetById, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, params)
                FillFromTable(mReader)
            Catch ex As Exception
                RaiseEvent_OnFillComplete()
                MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Finally

            End Try

        End Sub

        ''' <summary>
        ''' Writes the technologies of the chosen tools to a process file through
        ''' TechnologyUtility.SaveProcess. A Nothing list returns before BeforeExportPRC is raised.
        ''' </summary>
        Public Sub ExportPrc(ByVal ToolIds As IList(Of Guid), ByVal Filename As String)
            If ToolIds Is Nothing Then
                Return
            End If
            RaiseEvent BeforeExportPRC(Me)

            Dim i As Integer
            ' The array is sized for every requested id, but i advances only for ids found in the
            ' collection, so found technologies fill the front and the remaining slots stay
            ' Nothing. Example: three ids with the second missing fill slots 0 and 1 and leave
            ' slot 2 Nothing.
            Dim technologies(ToolIds.Count - 1) As ValvaFen.Technology
            Dim TechUtil As New ValvaFen.TechnologyUtility()

            i = 0
            For Each id As Guid In ToolIds
                Dim ct As CuttingTool = Nothing
                Try
                    ' The Guid indexer throws for an unknown id; the empty Catch turns that into a
                    ' skipped entry.
                    ct = Me(id)
                Catch ex As Exception
                End Try
                If (Not ct Is Nothing) Then
                    Try
                        ' If GetTechnology or the cast fails, the slot stays Nothing, yet i still
                        ' advances because the tool was found.
                        technologies(i) = CType(ct.GetTechnology(), ValvaFen.Technology)
                    Catch ex As Exception
                    End Try
                    i += 1
                End If
            Next
            TechUtil.SaveProcess(technologies, Filename)
            RaiseEvent AfterExportPRC(Me)

        End Sub

        ''' <summary>
        ''' Since we are dealing with two separate technologies in the KB, cutting tool. The cutting tool in date and the parent cutting tool itself we need to transfer the ToolDB id stamp to the ToolDB date tools.
        ''' </summary>
        ''' <param name="Tech">This should be a valid Tapping tool.</param>
        Private Function GetToolDBIdFromTech(ByVal Tech As ValvaFen.Technology) As Guid
            ' Delegates to the tooling helper; ImportPrc treats a Guid.Empty result as a
            ' technology with no tool database stamp.
            Return BRIVORIO.KBMDAL.TechnologyUtilities.Tooling.GetToolDatabaseId(Tech)
        End Function

        ''' <summary>
        ''' Reads the Jet text engine Format value from the local machine registry, defaulting to a
        ''' comma when the value is absent.
        ''' </summary>
        Private Function GetCSVDelimiter() As String
            Dim retVal As String = ""
            Dim obj As Object = IxriRia.Registry.GetRegValue(IxriRia.Registry.RootNode.LocalMachine, "SOFTWARE\Microsoft\Jet\4.0\Engines\Text", "Format", ",")
            retVal = LCase(obj)
            ' Only a Delimited(x) setting yields its inner text; any other format falls back to a
            ' comma. Example: Delimited(;) is lowercased to delimited(;), and removing delimited(
            ' and ) leaves ;.
            If InStr(retVal, "delimited(", CompareMethod.Text) Then
                retVal = Replace(retVal, "delimited(", "")
                retVal = Replace(retVal, ")", "")
            Else
                retVal = ","
            End If

            Return retVal

        End Function

        ''' <summary>
        ''' Returns a file the Jet text driver can read with the system delimiter. With a comma
        ''' delimiter the original path comes back untouched; otherwise a converted copy with the
        ''' same file name is written to the TEMP folder and that path is returned.
        ''' </summary>
        Private Function GetModifiedCSVFile(ByVal FileName As String) As String
            Dim retVal As String
            Dim delim As String = GetCSVDelimiter()
            Dim arContents As ArrayList
            Dim i As Integer = 1
            Dim sCsvContents As New StringBuilder

            If delim.Equals(",") Then Return FileName

            retVal = String.Concat(Environment.GetEnvironmentVariable("TEMP"), "\", IO.Path.GetFileName(FileName))
            arContents = IxriRia.FileIO.GetTextFileArray(FileName)
            For Each csvline As String In arContents
                ' The header has no quoted cells, so all its commas become the delimiter; data
                ' rows swap only the comma that opens a quoted cell, so commas inside values
                ' survive. Example with ;: ,[v_101],[v_103] becomes ;[v_101];[v_103], and
                ' T[0_5],"1,5","2" becomes T[0_5];"1,5";"2".
                If i = 1 Then
                    sCsvContents.AppendLine(Replace(csvline, ",", delim))
                Else
                    sCsvContents.AppendLine(Replace(csvline, ",""", String.Concat(delim, """")))
                End If
                i += 1
            Next
            ' The copy keeps the source file name, so files with the same name from different
            ' folders map to one temporary path.
            IxriRia.FileIO.WriteTextFile(retVal, sCsvContents.ToString, False)

            Return retVal
        End Function

        ''' <summary>
        ''' Reads a CSV in the layout ExportCSV writes and adds one new tool per row. This method
        ''' runs no database command itself; the tools are only added to the list.
        ''' </summary>
        Public Sub ImportCSV(ByVal FileName As String, ByVal ToolGroupId As Guid)
            ' When the system delimiter is not a comma, FileName is replaced by the converted
            ' copy, so every later step reads the copy.
            FileName = GetModifiedCSVFile(FileName)

            Dim dt As DataTable
            Dim slashIdx As Integer
            Dim espTechnologyType As EspritConstants.espTechnologyType
            Dim csvFileName As String
            Dim oleConnectString As String
            Dim oleConnection As OleDb.OleDbConnection
            Dim oleDataAdapter As OleDb.OleDbDataAdapter
            Dim oleDataCommand As OleDb.OleDbCommand
            Dim mCuttingToolsHashtable As Hashtable
            Dim sCode As String
            Dim iCode As Integer
            Dim mCuttingTool As CuttingTool
            Dim mTechnology As ValvaFen.Technology
            Dim iLines As Integer
            Dim ds As DataSet
            Dim mColumn As DataColumn
            Dim mRow As DataRow

            If Not File.Exists(FileName) Then
                MessageBox.Show(Globals.Strings("String15"), Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' The Jet text provider treats the folder as the database and each file in it as a
            ' table, which is why the data source is the directory and the SELECT names the file.
            oleConnectString = String.Concat("Provider=Microsoft.Jet.OLEDB.4.0;Extended Properties=Text;Data Source=", Path.GetDirectoryName(FileName))
            oleConnection = New OleDb.OleDbConnection(oleConnectString)
            oleConnection.Open()

            'Get the csv file without the path attached
            slashIdx = FileName.LastIndexOf("\") + 1
            ' Keeps everything after the last backslash; a path without one gives LastIndexOf -1,
            ' so slashIdx is 0 and the whole name is kept.
            csvFileName = FileName.Substring(slashIdx, FileName.Length - slashIdx)
            oleDataCommand = New OleDb.OleDbCommand(String.Concat("SELECT * FROM [", csvFileName, "]"), oleConnection)
            oleDataAdapter = New OleDb.OleDbDataAdapter()
            oleDataAdapter.SelectCommand = oleDataCommand

            ds = New DataSet
            Try
                ' A file the provider cannot parse closes the connection and returns without
                ' raising AfterImportCSV.
                oleDataAdapter.Fill(ds, "test")
            Catch ex As Exception
                oleConnection.Close()
                MessageBox.Show("Error importing csv file." & vbCrLf & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try

            dt = ds.Tables(0)
            oleConnection.Close()

            ' Maps each header text to the CL code parsed from it; a header that holds no number
            ' maps to -1. Column names in a DataTable are unique, so Add here never meets a
            ' duplicate key.
            mCuttingToolsHashtable = New Hashtable

            'Create a hash of code descriptions and code numbers
            For Each mColumn In dt.Columns
                If mColumn.ColumnName <> "" Then
                    mCuttingToolsHashtable.Add(mColumn.ColumnName, CSVImport_GetCode(mColumn.ColumnName))
                End If
            Next

            'now we have a table of the CSV fields and associated ESPRIT code numbers
            'Now all we have to do is to run through the lines of the CSV file and
            'create the appropriate cutting tool objects.

            iLines = 1
            For Each mRow In dt.Rows
                ' The first cell holds Name[unit_type]. A type that parses to 0 is treated as a
                ' bad line and ends the import, leaving the tools from earlier rows in the list.
                espTechnologyType = CSVImport_GetTechType(mRow(0))
                If espTechnologyType Then
                    Try
                        ' Each row gets a fresh Guid, so importing the same file twice produces
                        ' two sets of tools.
                        mCuttingTool = New CuttingTool(System.Guid.NewGuid, CInt(espTechnologyType))
                        Add(mCuttingTool)
                    Catch ex As Exception
                        RaiseEvent AfterImportCSV(Me, Nothing)
                        MessageBox.Show(Globals.Strings("String14"), Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    End Try
                    mTechnology = mCuttingTool.GetTechnology
                    For Each sCode In mCuttingToolsHashtable.Keys
                        Dim value As Object = Nothing
                        iCode = mCuttingToolsHashtable(sCode)
                        ' DBNull cells are skipped, and so are codes the tool's technology does
                        ' not have, so those parameters keep the technology's defaults.
                        If Not mRow(sCode) Is System.DBNull.Value Then
                            value = CType(mRow(sCode), String)
                        End If
                        If Not value Is Nothing Then
                            If mTechnology.HasClCode(iCode) Then
                                Try
                                    'Watch out for the Empty string. If you pass that to the technology cl code you get an automation error (not parsable/invalid)
                                    If CStr(value) <> "" Then
                                        'before we do anything, strip the double quotes
                                        value = Replace(CStr(value), """", "")
                                        ' Quotes are stripped and || is turned back into line
                                        ' breaks, undoing the encoding ExportCSV applies. Example:
                                        ' "a||b" becomes a, a line break, then b.
                                        value = Replace(CStr(value), "||", vbCrLf)
                                        'Expect an error if invalid value for a given technology parameter
                                        mTechnology(CStr(iCode)).Value = value
                                    End If
                                Catch ex As Exception
                                    ' A value the technology rejects stops the whole import.
                                    ' iLines counts data rows from 1, so row 1 in the message is
                                    ' the first row after the header.
                                    RaiseEvent AfterImportCSV(Me, Nothing)
                                    MessageBox.Show("Error importing line " & iLines.ToString, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Return
                                End Try
                            End If
                        End If
                    Next
                    ' The edited technology is written back to the tool only after all columns of
                    ' the row are applied.
                    mCuttingTool.SetTechnology(mTechnology)
                Else
                    RaiseEvent AfterImportCSV(Me, Nothing)
                    MessageBox.Show("Invalid number of values to match columns on line " & iLines.ToString, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                iLines += 1
            Next
            RaiseEvent AfterImportCSV(Me, Nothing)
        End Sub

        ''' <summary>
        ''' Parses the technology type from a first cell such as Drill[0_5]: it takes the text from
        ''' the first [ on, removes the brackets, turns - into _, then keeps everything after the
        ''' first _. Example: Drill[0_5] gives [0_5], then 0_5, then 5, and [0-5] also yields 5. The
        ''' unit before the underscore is discarded. A non-numeric result returns 0, which ImportCSV
        ''' treats as invalid.
        ''' </summary>
        Private Function CSVImport_GetTechType(ByVal sLine As String) As EspritConstants.espTechnologyType

            Dim retVal As EspritConstants.espTechnologyType = 0
            Dim TypeText As String = ""

            TypeText = Mid(sLine, InStr(sLine, "["))
            TypeText = Replace(TypeText, "]", "")
            TypeText = Replace(TypeText, "[", "")
            TypeText = Replace(TypeText, "-", "_")
            TypeText = Mid(TypeText, InStr(TypeText, "_") + 1)

            If IsNumeric(TypeText) Then retVal = CInt(TypeText)
            Return retVal

        End Function

        ''' <summary>
        ''' Extracts the CL number from a column header: it lowercases the text, keeps what follows
        ''' v_ and cuts at the first ). Example: (V_103) becomes (v_103), then 103), then 103. Text
        ''' with no number, such as Name, returns -1.
        ''' </summary>
        Private Function CSVImport_GetCode(ByVal sCode As String) As Integer
            Dim retVal As Integer
            Dim CodeText As String = LCase(sCode)

            retVal = -1
            If InStr(CodeText, "v_") <> 0 Then
                CodeText = Mid(CodeText, InStr(CodeText, "v_") + 2)
            End If
            If InStr(CodeText, ")") <> 0 Then
                CodeText = Mid(CodeText, 1, InStr(CodeText, ")") - 1)
            End If
            If IsNumeric(CodeText) Then retVal = CInt(CodeText)

            Return retVal
        End Function

        ''' <summary>
        ''' Writes the chosen tools as CSV. The header has an empty first cell and then one [v_code]
        ''' column per exportable CL code found on any tool. Each tool gets one row, whose first
        ''' cell is Name[unit_type] and whose other cells are quoted values. A Nothing list returns
        ''' before any event.
        ''' </summary>
        Public Sub ExportCSV(ByVal ToolIds As IList(Of Guid), ByVal Filename As String)
            If ToolIds Is Nothing Then
                Return
            End If

            ' Used as a set of CL codes; ContainsKey keeps each code to one column even when many
            ' tools share it.
            Dim codes As New Dictionary(Of Integer, Integer)
            Dim technologies As New List(Of ValvaFen.Technology)
            Dim mCuttingTool As CuttingTool
            Dim Technology As ValvaFen.Technology
            Dim intTemp As Integer
            Dim mParameter As ValvaFen.Parameter

            Dim sCSV As StringBuilder

            RaiseEvent BeforeExportCSV(Me, Nothing)

            For Each id As Guid In ToolIds
                mCuttingTool = Nothing
                Try
                    mCuttingTool = Me(id)
                Catch ex As Exception

                End Try
                ' Ids not present in this collection are skipped, because the indexer's exception
                ' is swallowed above.
                If (Not mCuttingTool Is Nothing) Then
                    Technology = mCuttingTool.GetTechnology()
                    technologies.Add(Technology)

                    For Each mParameter In Technology
                        'determine if this parameter should be exported
                        If Not codes.ContainsKey(mParameter.ClCode) AndAlso IsValidCSVParameter(mParameter) Then
                            codes.Add(mParameter.ClCode, mParameter.ClCode)
                        End If
                    Next
                End If

            Next

            'write the header
            sCSV = New StringBuilder
            For Each intTemp In codes.Keys
                ' The leading comma leaves the first header cell empty, above the Name[unit_type]
                ' column. Example: codes 101 and 103 give ,[v_101],[v_103].
                sCSV.Append(",[v_" & intTemp.ToString & "]")
            Next
            sCSV.AppendLine()
            'write the cutting tool information to the csv stream
            For Each Technology In technologies
                ' The bracket holds the value of code 813 as an integer and then the technology
                ' type, which CSVImport_GetTechType reads back on import. Example: a tool named
                ' Drill with 813 at 0 and type 5 gives Drill[0_5].
                sCSV.Append(Technology.Name & "[" & CInt(Technology("813").Value).ToString & "_" & CInt(Technology.TechnologyType).ToString & "]")
                For Each intTemp In codes.Keys
                    Dim tmp As String = ""
                    ' A tool without a code still gets an empty quoted cell, so every row has one
                    ' cell per header column.
                    If Technology.HasClCode(intTemp) Then
                        Try
                            tmp = Technology(CStr(intTemp)).Value.ToString()
                        Catch ex As Exception

                        End Try
                        ' Line breaks are encoded as || so that each tool stays on one CSV line;
                        ' ImportCSV reverses this.
                        tmp = Replace(tmp, vbCrLf, "||")
                        ' For code type 2, commas in the value are turned into periods, so the
                        ' quoted field holds no comma. A failure reading the value leaves tmp
                        ' empty, and a cell is still written.
                        If CInt(Technology(CStr(intTemp)).TechnologyCodeType) = 2 Then
                            sCSV.Append(",""" & Replace(tmp, ",", ".") & """")
                        Else
                            sCSV.Append(",""" & tmp & """")
                        End If
                    Else
                        sCSV.Append(",""" & tmp & """")
                    End If
                    tmp = Replace(tmp, vbCrLf, "||")
                Next
                sCSV.AppendLine()
            Next

            Try
                ' A write failure still raises AfterExportCSV before the message is shown.
                IxriRia.FileIO.WriteTextFile(Filename, sCSV.ToString, False)
            Catch ex As Exception
                RaiseEvent AfterExportCSV(Me, Nothing)
                MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
            RaiseEvent AfterExportCSV(Me, Nothing)

        End Sub

        ''' <summary>
        ''' Parameters whose TechnologyCodeType is 0, 296, 234 or 410 get no CSV column; every other
        ''' type is exported.
        ''' </summary>
        Public Function IsValidCSVParameter(ByVal Param As ValvaFen.Parameter) As Boolean
            Select Case CInt(Param.TechnologyCodeType)
                Case 0, 296, 234, 410
                    Return (False)
            End Select

            Return (True)

        End Function

        ''' <summary>
        ''' Loads a process file and brings each technology in as a tool of this collection, asking
        ''' BeforeImportPRC handlers how to treat tools already in the database. A Guid.Empty group
        ''' returns before the file is opened.
        ''' </summary>
        Public Sub ImportPrc(ByVal FileName As String, ByVal ToolGroupId As Guid)
            If ToolGroupId.Equals(System.Guid.Empty) Then
                Return
            End If

            Dim Cuttools As New Generic.List(Of CuttingTool)
            Dim newTechnologies As ValvaFen.ITechnology()
            Dim utility As New ValvaFen.TechnologyUtility()
            newTechnologies = CType(utility.OpenProcess(FileName), ValvaFen.ITechnology())
            Dim args As New CuttingToolsImportEventArgs()
            For Each CuttTool As ValvaFen.ITechnology In newTechnologies
                Dim ExistsInDatabase As Boolean = False
                Dim ToolDBId As Guid = GetToolDBIdFromTech(CType(CuttTool, ValvaFen.Technology))
                ' A tool counts as existing only when it carries a non-empty tool database stamp
                ' that is found in the database. The code 498 value goes into each ToolInfo, the
                ' same code the fill reads into m_ToolID.
                If (Not ToolDBId.Equals(Guid.Empty)) AndAlso CuttingToolUtilities.ToolExistsinDatabase(ToolDBId) Then
                    args.Tools.Add(New CuttingToolsImportEventArgs.ToolInfo(ToolDBId, CStr(CuttTool("498").Value), CType(CuttTool, ValvaFen.Technology), True))
                Else
                    args.Tools.Add(New CuttingToolsImportEventArgs.ToolInfo(ToolDBId, CStr(CuttTool("498").Value), CType(CuttTool, ValvaFen.Technology), False))
                End If
            Next
            RaiseEvent BeforeImportPRC(Me, args)
            ' Handlers can cancel after seeing the list; no tool has been created by then, and
            ' AfterImportPRC is not raised.
            If args.Cancel Then
                Return
            End If
            Dim tool As CuttingTool
            Dim ToolId As Guid
            Dim Links As Boolean = False
            For Each info As CuttingToolsImportEventArgs.ToolInfo In args.Tools
                tool = Nothing
                ' An existing tool either gets a new Guid, becoming an independent copy, or keeps
                ' its database id and is linked. Tools not found in the database always get a new
                ' Guid.
                If info.ExistsInDatabase Then
                    Select Case info.DatabaseOperation
                        Case CuttingToolsImportEventArgs.DBOperation.AddNew
                            ToolId = Guid.NewGuid
                            Links = False
                        Case CuttingToolsImportEventArgs.DBOperation.LinkToGroup
                            ToolId = info.Id
                            Links = True
                    End Select
                Else
                    ToolId = Guid.NewGuid
                    Links = False
                End If

                'we need to get the tool back out of the database now and assign it to the tgrp collection
                tool = Me.Find(ToolId)
                If tool Is Nothing Then
                    tool = New CuttingTool(ToolId, CInt(CType(info.Technology, ValvaFen.ITechnology).TechnologyType))
                    With tool
                        .espCuttingCycle = CInt(CType(info.Technology, ValvaFen.ITechnology).TechnologyType)
                        .Id = ToolId
                    End With
                    Add(tool)
                End If

                'if we merged this tool then we need to change its state to modified so a db update takes place
                If Links Then
                    tool.BeginEdit()
                    tool.State = DataObjectBase.ObjectState.Modified
                    tool.EndEdit()
                End If


                tool.SetTechnology(info.Technology)

                Cuttools.Add(tool)
            Next

            ' Handlers receive every tool created or reused, in file order.
            RaiseEvent AfterImportPRC(Me, New CuttingToolsAfterImportEventArgs(Cuttools))
        End Sub

        ''' <summary>
        ''' Determines whether a cutting tool of the given type already exists in the collection
        ''' </summary>
        ''' <returns>True if a tool of the given type is found, otherwise False</returns>
        Public Function TechExists(ByVal espTechnologyType As Integer) As Boolean
            ' Compares against espCuttingCycle, which the constructors and ImportPrc set from the
            ' technology type.
            Dim tool As CuttingTool
            For Each tool In Me
                If tool.espCuttingCycle = espTechnologyType Then Return True
            Next
            Return False

        End Function

        ''' <summary>
        ''' Loads the tools returned by the orphans query and clears GroupID. Unlike the other
        ''' fills, it raises no begin event and has no error handler, so a query failure reaches the
        ''' caller.
        ''' </summary>
        Public Sub FillOrphansonly()
            WaitForFill()
            m_GroupID = System.Guid.Empty
            Clear()
            Dim mReader As Object = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.GetToolMngrRsGetOrphans(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
            FillFromTable(mReader)
        End Sub

        ''' <summary>
        ''' Inserts the tool row only if the id is not already in the database, so a tool linked
        ''' from elsewhere gets no second row; the technology is saved in both cases.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            Dim tool As CuttingTool = CType(obj, CuttingTool)
            If Not CuttingToolUtilities.ToolExistsinDatabase(tool.Id) Then
                Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingTools.Add(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
            End If

            tool.SaveTechnology()

            ' A group link is added only for items in the Added state, and only while the
            ' collection is bound to a group.
            If Not GroupID.Equals(Guid.Empty) AndAlso obj.State = DataObjectBase.ObjectState.Added Then
                Dim parameters(1) As SqlParameter
                parameters(0) = New SqlParameter("@ToolId", tool.Id)
                parameters(1) = New SqlParameter("@ToolGroupId", Me.GroupID)
                Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.IndexAdd, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, parameters)
            End If

        End Sub

        ''' <summary>
        ''' Deleted removes the tool row itself. Removed, set by RemoveFromGroup, keeps the tool:
        ''' its row is inserted if missing, and only the link to this collection's group is deleted.
        ''' Other states do nothing here.
        ''' </summary>
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)

            Dim tool As CuttingTool = CType(obj, CuttingTool)
            Select Case tool.State

                Case DataObjectBase.ObjectState.Deleted  'hard delete
                    Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingTools.Delete(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))

                Case DataObjectBase.ObjectState.Removed 'collection delete
                    Dim t As CuttingTool = CType(obj, CuttingTool)
                    If Not CuttingToolUtilities.ToolExistsinDatabase(t.Id) Then
                        Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingTools.Add, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
                    End If

                    If Not GroupID.Equals(Guid.Empty) Then
                        Dim parameters(1) As SqlParameter
                        parameters(0) = New SqlParameter("@ToolId", t.Id)
                        parameters(1) = New SqlParameter("@ToolGroupId", Me.GroupID)
                        Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.IndexDelete, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, parameters)
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Copies the specified Tool Ids to the clipboard
        ''' </summary>
        Public Sub Copy(ByVal ids As System.Collections.Generic.List(Of Guid))
            ' A null or empty list leaves the clipboard as it is. Otherwise only the ids go to the
            ' clipboard, and Internal_Paste re-reads the tools from the database.
            If ids Is Nothing Then
                Return
            End If
            If ids.Count = 0 Then
                Return
            End If

            Dim o As New CustomClipboardObject()
            o.CustomObjectType = CustomClipboardObject.ObjectType.CuttingTools
            o.Ids = ids
            ClipboardHelper.SetCustomClipboardObject(o)
        End Sub

        ''' <summary>
        ''' Performs the paste.
        ''' </summary>
        Friend Sub Internal_Paste()
            ' With nothing to paste, neither paste event is raised.
            Dim obj As CustomClipboardObject = Me.GetCustomClipboardObject()
            If obj Is Nothing Then
                Return
            End If

            RaiseEvent OnBeginPaste(Me, Nothing)
            For Each id As Guid In obj.Ids
                ' Each id is read fresh by database Guid through a temporary collection, so the
                ' copy comes from the saved tool; ids no longer in the database give an empty
                ' collection and are skipped.
                Dim cuttingTools As New CuttingTools()
                cuttingTools.Fill(id)
                If cuttingTools.Count > 0 Then
                    'Copy the tool
                    Dim oldTool As CuttingTool = cuttingTools(0)
                    ' The copy gets a new Guid and the same cutting cycle, and takes over the
                    ' source tool's technology.
                    Dim newTool As New CuttingTool(Guid.NewGuid, oldTool.espCuttingCycle)
                    newTool.SetTechnology(oldTool.GetTechnology())

                    Me.Add(newTool)
                End If
            Next
            ' Internal_SaveChanges runs before OnEndPaste, so handlers of the end event see the
            ' list after that save.
            Me.Internal_SaveChanges()
            RaiseEvent OnEndPaste(Me, Nothing)
        End Sub

        Public Sub Paste()
            If Me.Asynchronous Then
                Me.Internal_Paste()
            Else
                Me.Internal_Paste()
            End If
        End Sub

        Public ReadOnly Property CanPaste() As Boolean
            Get
                ' True when the clipboard holds a cutting tools object with at least one id.
                Return Me.GetCustomClipboardObject() IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Initial check to see if the paste should be enabled.
        ''' </summary>
        ''' <returns>
        ''' The clipboard object if it holds cutting tools, otherwise Nothing
        ''' </returns>
        Private Function GetCustomClipboardObject() As CustomClipboardObject
            ' Any other clipboard object type, or one with an empty id list, returns Nothing.
            Dim obj As Object = ClipboardHelper.GetCustomClipBoardObject(GetType(CustomClipboardObject))
            If Not obj Is Nothing Then
                Dim o As CustomClipboardObject = CType(obj, CustomClipboardObject)
                If o.CustomObjectType = CustomClipboardObject.ObjectType.CuttingTools AndAlso o.Ids.Count > 0 Then
                    Return o
                End If
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Updates the tool row, then tries to add the group link when GroupID is set; any error
        ''' from that link insert is ignored, and the technology is saved afterward either way.
        ''' </summary>
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            Dim tool As CuttingTool = CType(obj, CuttingTool)
            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingTools.Update, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
            Try
                If Not GroupID.Equals(Guid.Empty) Then
                    Dim parameters(1) As SqlParameter
                    parameters(0) = New SqlParameter("@ToolId", tool.Id)
                    parameters(1) = New SqlParameter("@ToolGroupId", Me.GroupID)
                    Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.IndexAdd, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, parameters)

                End If
            Catch ex As Exception
            End Try
            tool.SaveTechnology()
        End Sub

        ''' <summary>
        ''' Add and update send the same two values: the id and the cutting cycle.
        ''' </summary>
        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim parameters(1) As SqlParameter
            Dim t As CuttingTool = CType(obj, CuttingTool)
            parameters(0) = New SqlParameter("@Id", t.Id)
            parameters(1) = New SqlParameter("@EspCuttingCycleId", t.espCuttingCycle)
            Return parameters
        End Function

        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim parameters(1) As SqlParameter
            Dim t As CuttingTool = CType(obj, CuttingTool)
            parameters(0) = New SqlParameter("@Id", t.Id)
            parameters(1) = New SqlParameter("@EspCuttingCycleId", t.espCuttingCycle)
            Return parameters
        End Function

        ''' <summary>
        ''' Deleting needs only the id.
        ''' </summary>
        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim parameters(0) As SqlParameter
            Dim t As CuttingTool = CType(obj, CuttingTool)
            parameters(0) = New SqlParameter("@Id", t.Id)
            Return parameters
        End Function

        ''' <summary>
        ''' Builds tools from the table FillFromTable stored, possibly on a worker thread. When no
        ''' table was stored, nothing happens, not even the completion event.
        ''' </summary>
        Private Sub Internal_FillFromTable()
            If m_ThreadParamTable Is Nothing Then Return

            Dim Id As Guid
            Dim mCuttingTool As CuttingTool
            Dim mTechnology As Integer
            BeginUpdate()
            Dim tmp As Object = m_ThreadParamTable
            Dim deftab As DataTable = CType(tmp, DataTable)
            Dim udtRow As DataRow

            Dim technologyUtility As ValvaFen.TechnologyUtility
            Dim validforOperation As Boolean

            'Cutting tool header fields
            Static iIdIndex As Integer = -1
            ' Static locals keep their values across calls and across all CuttingTools instances.
            ' Each column position is therefore resolved from the first table that has that column
            ' and reused for later tables, so every fill query is expected to return one column
            ' layout.
            Static iToolNumberIndex As Integer = -1
            Static iEspCuttingCycleIndex As Integer = -1
            Static iUnitIndex As Integer = -1
            Static ToolIDIndex As Integer = -1
            Static iToolMaterial As Integer = -1
            Static iToolLength As Integer = -1
            Static iFluteLengthIndex As Integer = -1
            Static iToolDiameterIndex As Integer = -1
            Static iInsertDiameterIndex As Integer = -1
            Static iHolderBoringBarTypeIdIndex As Integer = -1
            Static iHolderClearanceAngleIndex As Integer = -1
            Static iHolderDiameterIndex As Integer = -1
            Static iHolderHandIndex As Integer = -1
            Static iHolderLeadAngleIndex As Integer = -1
            Static iHolderShankDiameterIndex As Integer = -1
            Static iHolderStyleIndex As Integer = -1
            Static iHolderTypeIndex As Integer = -1
            Static iInnerDiameterIndex As Integer = -1
            Static iInsertHandIndex As Integer = -1
            Static iInsertShapeIndex As Integer = -1
            Static iInsertSizeIndex As Integer = -1
            Static iInsertTypeIndex As Integer = -1
            Static iLatheToolOrientationIndex As Integer = -1
            Static iLengthCompRegisterIndex As Integer = -1
            Static iNumberOfFlutesIndex As Integer = -1
            Static iOrientationIndex As Integer = -1
            Static iOrientationAngleIndex As Integer = -1
            Static iOverallLengthIndex As Integer = -1
            Static iShankDiameterIndex As Integer = -1
            Static iSideReliefAngleIndex As Integer = -1
            Static iTaperAngleIndex As Integer = -1
            Static iThreadAngleIndex As Integer = -1
            Static iTipDiameterIndex As Integer = -1
            Static iToolAngleIndex As Integer = -1
            Static iToolAngle0Index As Integer = -1
            Static iToolAngle1Index As Integer = -1
            Static iToolFilletRadiusIndex As Integer = -1
            Static iToolNoseCompIndex As Integer = -1
            Static iToolNoseRadiusIndex As Integer = -1
            Static iToolNoseWidthIndex As Integer = -1
            Static iToolTipIndex As Integer = -1
            Static iCommentIndex As Integer = -1


            ' Columns are found by name: DBID for the Guid and CLnnn for each CL code. IndexOf
            ' returns -1 for a missing column, which leaves that index to be looked up again on
            ' the next fill.
            If iIdIndex = -1 Then iIdIndex = deftab.Columns.IndexOf("DBID")
            If iToolNumberIndex = -1 Then iToolNumberIndex = deftab.Columns.IndexOf("CL101")
            If iEspCuttingCycleIndex = -1 Then iEspCuttingCycleIndex = deftab.Columns.IndexOf("CL110")
            If iUnitIndex = -1 Then iUnitIndex = deftab.Columns.IndexOf("CL813")
            If ToolIDIndex = -1 Then ToolIDIndex = deftab.Columns.IndexOf("CL498")
            If iToolMaterial = -1 Then iToolMaterial = deftab.Columns.IndexOf("CL420")
            If iToolLength = -1 Then iToolLength = deftab.Columns.IndexOf("CL105")
            If iFluteLengthIndex = -1 Then iFluteLengthIndex = deftab.Columns.IndexOf("CL853")
            If iToolDiameterIndex = -1 Then iToolDiameterIndex = deftab.Columns.IndexOf("CL103")
            If iInsertDiameterIndex = -1 Then iInsertDiameterIndex = deftab.Columns.IndexOf("CL413")
            If iHolderBoringBarTypeIdIndex = -1 Then iHolderBoringBarTypeIdIndex = deftab.Columns.IndexOf("CL835")
            If iHolderClearanceAngleIndex = -1 Then iHolderClearanceAngleIndex = deftab.Columns.IndexOf("CL825")
            If iHolderDiameterIndex = -1 Then iHolderDiameterIndex = deftab.Columns.IndexOf("CL850")
            If iHolderHandIndex = -1 Then iHolderHandIndex = deftab.Columns.IndexOf("CL826")
            If iHolderLeadAngleIndex = -1 Then iHolderLeadAngleIndex = deftab.Columns.IndexOf("CL819")
            If iHolderShankDiameterIndex = -1 Then iHolderShankDiameterIndex = deftab.Columns.IndexOf("CL834")
            If iHolderStyleIndex = -1 Then iHolderStyleIndex = deftab.Columns.IndexOf("CL823")
            If iHolderTypeIndex = -1 Then iHolderTypeIndex = deftab.Columns.IndexOf("CL822")
            If iInnerDiameterIndex = -1 Then iInnerDiameterIndex = deftab.Columns.IndexOf("CL855")
            If iInsertHandIndex = -1 Then iInsertHandIndex = deftab.Columns.IndexOf("CL837")
            If iInsertShapeIndex = -1 Then iInsertShapeIndex = deftab.Columns.IndexOf("CL814")
            If iInsertSizeIndex = -1 Then iInsertSizeIndex = deftab.Columns.IndexOf("CL836")
            If iInsertTypeIndex = -1 Then iInsertTypeIndex = deftab.Columns.IndexOf("CL383")
            If iLatheToolOrientationIndex = -1 Then iLatheToolOrientationIndex = deftab.Columns.IndexOf("CL402")
            If iLengthCompRegisterIndex = -1 Then iLengthCompRegisterIndex = deftab.Columns.IndexOf("CL121")
            If iNumberOfFlutesIndex = -1 Then iNumberOfFlutesIndex = deftab.Columns.IndexOf("CL111")
            If iOrientationIndex = -1 Then iOrientationIndex = deftab.Columns.IndexOf("CL842")
            If iOrientationAngleIndex = -1 Then iOrientationAngleIndex = deftab.Columns.IndexOf("CL843")
            If iOverallLengthIndex = -1 Then iOverallLengthIndex = deftab.Columns.IndexOf("CL852")
            If iShankDiameterIndex = -1 Then iShankDiameterIndex = deftab.Columns.IndexOf("CL851")
            If iSideReliefAngleIndex = -1 Then iSideReliefAngleIndex = deftab.Columns.IndexOf("CL816")
            If iTaperAngleIndex = -1 Then iTaperAngleIndex = deftab.Columns.IndexOf("CL284")
            If iThreadAngleIndex = -1 Then iThreadAngleIndex = deftab.Columns.IndexOf("CL108")
            If iTipDiameterIndex = -1 Then iTipDiameterIndex = deftab.Columns.IndexOf("CL858")
            If iToolAngleIndex = -1 Then iToolAngleIndex = deftab.Columns.IndexOf("CL414")
            If iToolAngle0Index = -1 Then iToolAngle0Index = deftab.Columns.IndexOf("CL869")
            If iToolAngle1Index = -1 Then iToolAngle1Index = deftab.Columns.IndexOf("CL862")
            If iToolFilletRadiusIndex = -1 Then iToolFilletRadiusIndex = deftab.Columns.IndexOf("CL863")
            If iToolNoseCompIndex = -1 Then iToolNoseCompIndex = deftab.Columns.IndexOf("CL412")
            If iToolNoseRadiusIndex = -1 Then iToolNoseRadiusIndex = deftab.Columns.IndexOf("CL437")
            If iToolNoseWidthIndex = -1 Then iToolNoseWidthIndex = deftab.Columns.IndexOf("CL861")
            If iToolTipIndex = -1 Then iToolTipIndex = deftab.Columns.IndexOf("CL113")
            If iCommentIndex = -1 Then iCommentIndex = deftab.Columns.IndexOf("CL7")

            technologyUtility = New ValvaFen.TechnologyUtility

            For Each udtRow In deftab.Rows
                ' The CL110 column holds a tool type, which is converted to the technology type
                ' used for the new tool.
                mTechnology = technologyUtility.TechnologyTypeFromToolType(udtRow(iEspCuttingCycleIndex))
                validforOperation = False
                ' With a filter set, the row's technology is converted back to a tool type and
                ' checked against the filter operation; rows that fail the check are not added.
                If OperationTechnologyFilter = -1 Then
                    validforOperation = True
                Else
                    validforOperation = technologyUtility.IsToolValidForOperation(CType(OperationTechnologyFilter, EspritConstants.espTechnologyType), technologyUtility.ToolTypeFromTechnologyType(mTechnology))
                End If
                If validforOperation Then
                    Id = CType(udtRow.Item(iIdIndex), Guid)
                    mCuttingTool = New CuttingTool(Id, mTechnology)
                    With mCuttingTool
                        .m_ToolNumber = udtRow(iToolNumberIndex)
                        .m_Unit = udtRow(iUnitIndex)
                        .m_Comment = CType(udtRow.Item(iCommentIndex), String)
                        .m_HolderBoringBarType = udtRow(iHolderBoringBarTypeIdIndex)
                        .m_HolderClearanceAngle = udtRow(iHolderClearanceAngleIndex)
                        .m_HolderDiameter = udtRow(iHolderDiameterIndex)
                        .m_HolderHand = udtRow(iHolderHandIndex)
                        .m_HolderLeadAngle = udtRow(iHolderLeadAngleIndex)
                        .m_HolderShankDiameter = udtRow(iHolderShankDiameterIndex)
                        .m_HolderStyle = udtRow(iHolderStyleIndex)
                        .m_HolderType = udtRow(iHolderTypeIndex)
                        .m_InnerDiameter = udtRow(iInnerDiameterIndex)
                        .m_InsertDiameter = udtRow(iInsertDiameterIndex)
                        .m_InsertHand = udtRow(iInsertHandIndex)
                        .m_InsertShape = udtRow(iInsertShapeIndex)
                        .m_InsertSize = udtRow(iInsertSizeIndex)
                        .m_InsertType = udtRow(iInsertTypeIndex)
                        .m_LatheToolOrientation = udtRow(iLatheToolOrientationIndex)
                        .m_LengthCompRegister = udtRow(iLengthCompRegisterIndex)
                        .m_NumberOfFlutes = udtRow(iNumberOfFlutesIndex)
                        .m_Orientation = udtRow(iOrientationIndex)
                        .m_OrientationAngle = udtRow(iOrientationAngleIndex)
                        .m_OverallLength = udtRow(iOverallLengthIndex)
                        .m_ShankDiameter = udtRow(iShankDiameterIndex)
                        .m_SideReliefAngle = udtRow(iSideReliefAngleIndex)
                        .m_FluteLength = udtRow(iFluteLengthIndex)
                        .m_TaperAngle = udtRow(iTaperAngleIndex)
                        .m_ThreadAngle = udtRow(iThreadAngleIndex)
                        .m_TipDiameter = udtRow(iTipDiameterIndex)
                        .m_ToolAngle = udtRow(iToolAngleIndex)
                        .m_ToolAngle0 = udtRow(iToolAngle0Index)
                        .m_ToolAngle1 = udtRow(iToolAngle1Index)
                        .m_ToolDiameter = udtRow(iToolDiameterIndex)
                        .m_ToolFilletRadius = udtRow(iToolFilletRadiusIndex)
                        .m_ToolID = udtRow(ToolIDIndex)
                        .m_ToolLength = udtRow(iToolLength)
                        Try
                            ' CL420 holds a Guid that is turned into a material name. A DBNull or
                            ' unparsable value, or a failed lookup, gives an empty string.
                            .m_ToolMaterial = mCuttingTool.GetToolMaterialString(New System.Guid(CStr(udtRow(iToolMaterial))))
                        Catch ex As Exception
                            .m_ToolMaterial = ""
                        End Try
                        .m_ToolNoseComp = udtRow(iToolNoseCompIndex)
                        .m_ToolNoseRadius = udtRow(iToolNoseRadiusIndex)
                        .m_ToolNoseWidth = udtRow(iToolNoseWidthIndex)
                        .m_ToolNumber = udtRow(iToolNumberIndex)
                        .m_ToolTip = udtRow(iToolTipIndex)
                    End With
                    ' Add ignores an id already in the list, so for duplicate rows the first tool
                    ' is kept. The state is reset to Unchanged after Add, so a tool loaded from
                    ' the database is not treated as new or modified.
                    Add(mCuttingTool)
                    mCuttingTool.BeginEdit()
                    mCuttingTool.State = DataObjectBase.ObjectState.Unchanged
                    mCuttingTool.EndEdit()
                End If
            Next

            ' EndUpdate and the completion event come last, after every row has been added.
            deftab.Dispose()
            EndUpdate()
            RaiseEvent_OnFillComplete()
        End Sub

        Private Sub FillFromTable(ByVal Table As Object)
            ' The table goes into a field, not an argument, because a ThreadStart target takes no
            ' parameters. The worker thread is kept in m_FillThread.
            Me.m_ThreadParamTable = Table
            If Me.Asynchronous Then
                Dim Thread As New Threading.Thread(New System.Threading.ThreadStart(AddressOf Internal_FillFromTable))
                m_FillThread = Thread
                Thread.Start()
            Else
                Internal_FillFromTable()
            End If
        End Sub

        ''' <summary>
        ''' Set only by the fill methods: FillByGroupId stores the group, and every other fill
        ''' clears it.
        ''' </summary>
        Private m_GroupID As Guid
        Public ReadOnly Property GroupID() As Guid
            Get
                Return m_GroupID
            End Get
        End Property


#End Region

#Region " IList Interface "

        Public Sub RemoveFromGroup(ByVal cuttingTool As CuttingTool)
            ' The tool is marked Removed before it is taken out of the list; DatabaseDeleteItem
            ' checks that state to unlink the tool from the group instead of deleting it.
            cuttingTool.State = DataObjectBase.ObjectState.Removed
            List.Remove(cuttingTool)
        End Sub

        ''' <summary>
        ''' Parent is set before the duplicate check, so a tool whose id is already listed still
        ''' gets this collection as Parent but is not added. Example: adding two tools with the same
        ''' Guid keeps only the first in the list.
        ''' </summary>
        Public Sub Add(ByVal mCuttingTool As CuttingTool)
            mCuttingTool.Parent = Me
            Dim tool As CuttingTool = Me.Find(mCuttingTool.Id)
            If tool Is Nothing Then
                List.Add(mCuttingTool)
            End If
        End Sub

        Public Function Contains(ByVal cuttingTool As CuttingTool) As Boolean
            Return List.Contains(cuttingTool)
        End Function

        Public Function IndexOf(ByVal cuttingTool As CuttingTool) As Integer
            Return List.IndexOf(cuttingTool)
        End Function

        ''' <summary>
        ''' Unlike Add, Insert does not check for a duplicate id.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal cuttingTool As CuttingTool)
            cuttingTool.Parent = Me
            List.Insert(index, cuttingTool)
        End Sub

        Default Public Overloads Property Item(ByVal index As Integer) As CuttingTool
            Get
                Return CType(List.Item(index), CuttingTool)
            End Get
            Set(ByVal value As CuttingTool)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Searches by id and throws a localized error when no tool matches, which is why callers
        ''' such as ExportCSV wrap it in Try.
        ''' </summary>
        Default Public Overloads Property Item(ByVal Id As Guid) As CuttingTool
            Get
                Dim ctt As CuttingTool
                ctt = Find(Id)

                If ctt Is Nothing Then
                    Throw New Exception(Globals.Strings("String17"))
                End If

                Return Find(Id)
            End Get
            Set(ByVal value As CuttingTool)
                ' An unknown id makes Find return Nothing, IndexOf then returns -1 and the index
                ' setter fails; any such failure is rethrown as the same not-found error.
                Try
                    Me(IndexOf(Find(Id))) = value
                Catch ex As Exception
                    Throw New Exception(Globals.Strings("String17"))
                End Try

            End Set
        End Property

        ''' <summary>
        ''' A linear search by id; returns Nothing when no tool matches or when enumeration throws.
        ''' </summary>
        Public Function Find(ByVal ID As Guid) As CuttingTool
            Dim ct As CuttingTool
            Try
                For Each ct In Me
                    If ct.Id.Equals(ID) Then
                        Return (ct)
                    End If
                Next
            Catch ex As Exception
            End Try

            Return Nothing
        End Function

        Public Sub Remove(ByVal cuttingTool As CuttingTool)
            ' Removes the tool without changing its state, unlike RemoveFromGroup.
            List.Remove(cuttingTool)
        End Sub


#End Region

#Region " BindingList Overridable Methods "

        ''' <summary>
        ''' Creates a new cutting tool and adds it to the list
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            ' A new tool from a bound grid is added through Add and hooked to CancelAddNew, so a
            ' cancelled row can be taken out again.
            Dim ct As CuttingTool = New CuttingTool(True)

            Me.Add(ct)
            AddHandler ct.CancelAddNew, AddressOf CancelAddNew

            Return ct
        End Function

        ''' <summary>
        ''' Handles the situation when a user tries to cancel AddNew action
        ''' </summary>
        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim cuttingTool As CuttingTool = CType(Sender, CuttingTool)

            ' The tool is removed only when the cancel args ask for it; the handler is unhooked in
            ' both cases, so it runs once per tool.
            If e.Remove Then
                List.Remove(cuttingTool)
            End If

            RemoveHandler cuttingTool.CancelAddNew, AddressOf CancelAddNew
        End Sub

#End Region

    End Class


End Namespace
