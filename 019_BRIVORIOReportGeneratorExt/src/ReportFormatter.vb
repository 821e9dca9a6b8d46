' Fills report template text by swapping placeholder words for values from the ReportDataSets
' given to the constructor. FormatMainBody fills the report body from the general row and the
' machine set-up row. FormatToolSection and FormatOperationSection fill one section per tool or
' operation row, and also rewrite image names in the main body passed by reference. Both use
' FormatTechnologySection for technology columns and FormatParameterSection for CL-code tokens.
' Every replacement goes through ReplaceAll, a case-insensitive whole-word regex replace, and
' ReplaceNACLCodes fills whatever CL-code tokens remain with the template's NA string.
Imports EspritConstants
Friend Class ReportFormatter

	Dim mvarDistributionFolder As String
	''' <summary>
	''' Source of every value. The tool and operation methods set RowFilter on the DefaultView of
	''' its technology and parameter tables, and those filters stay in place after the call returns.
	''' </summary>
	Dim mvarDataSets As ReportDataSets

	Friend Sub New(ByVal DistributionFolder As String, ByVal DataSets As ReportDataSets)
		mvarDataSets = DataSets
		mvarDistributionFolder = DistributionFolder
	End Sub

	''' <summary>
	''' Runs two passes over the same string. The first replaces each general-info column name with
	''' its value, and the second does the same for the set-up table that matches the document's
	''' machining type. Because each pass rewrites the accumulated text, a value inserted earlier
	''' that contains a later column name as a whole word is itself replaced.
	''' </summary>
	Friend Function FormatMainBody(ByVal MainBody As String, ByVal template As ReportTemplate) As String
		Dim FormattedMainBody As String = MainBody
		Dim DC As DataColumn
		Dim DCLMain As DataColumnCollection
		Dim DRV As DataRowView
		'Get General Info
		DC = Nothing
		' DefaultView(0) needs at least one row. An empty general table throws here, and this
		' method does not catch it.
		DRV = mvarDataSets.DSGeneral.tblGeneral.DefaultView(0)
		DCLMain = Nothing

		DCLMain = mvarDataSets.DSGeneral.tblGeneral.Columns
		' A DBNull cell makes the CType to String throw, so that column's placeholder becomes "-"
		' instead.
		For Each DC In DCLMain
			Try
				'Replace occurences of the Column name with the corresponding value
				'in the current row.
				FormattedMainBody = ReplaceAll(FormattedMainBody, DC.ColumnName, CType(DRV.Row(DC.ColumnName), String), True)
			Catch ex As Exception
				'Just remove the value
				FormattedMainBody = ReplaceAll(FormattedMainBody, DC.ColumnName, "-", True)
			End Try
		Next

		' MillTurn, and any type not listed, leaves DRV and DCLMain on the general table, so the
		' second loop just repeats the general columns.
		Select Case FrmReportSelector.AddInApp.espApplication.Document.MachiningType
			Case espMachiningType.espMachiningTypeEDM
				DRV = mvarDataSets.dsEDMMachineSetUp.tblEDMMachineSetUp.DefaultView(0)
				DCLMain = mvarDataSets.dsEDMMachineSetUp.tblEDMMachineSetUp.Columns
			Case espMachiningType.espMachiningTypeLathe
				DRV = mvarDataSets.dsLatheMachineSetUp.tblLatheMachineSetUp.DefaultView(0)
				DCLMain = mvarDataSets.dsLatheMachineSetUp.tblLatheMachineSetUp.Columns
			Case espMachiningType.espMachiningTypeMill
				DRV = mvarDataSets.dsMillMachineSetUp.tblMillMachineSetup.DefaultView(0)
				DCLMain = mvarDataSets.dsMillMachineSetUp.tblMillMachineSetup.Columns
			Case espMachiningType.espMachiningTypeMillTurn
		End Select

		For Each DC In DCLMain
			Application.DoEvents()
			Try
				'Replace occurences of the Column name with the corresponding value
				'in the current row.
				FormattedMainBody = Utilities.ReplaceAll(FormattedMainBody, DC.ColumnName, CType(DRV.Row(DC.Ordinal), String))
			Catch ex As Exception
				'Just remove the value
				FormattedMainBody = Utilities.ReplaceAll(FormattedMainBody, DC.ColumnName, "-")
			End Try
		Next

		' Gives the part picture a per-template name; for example, with template name "Std",
		' "PartPic.jpg" becomes "Std_PartPic.jpg".
		FormattedMainBody = ReplaceAll(FormattedMainBody, "PartPic.jpg", template.Name & "_PartPic.jpg", True)
		'clean up
		Try
			DC.Dispose()
			DC = Nothing
		Catch ex As Exception

		End Try

		Return FormattedMainBody
	End Function
	''' <summary>
	''' Fills a tool section from the row's own columns, then its technology row, then its
	''' parameters under the "CL" prefix. MainBody is ByRef because holder and tool image names are
	''' rewritten there too.
	''' </summary>
	Friend Function FormatToolSection(ByRef MainBody As String, ByRef Section As String, ToolTechDRV As DataRowView, Template As ReportTemplate) As String
		Dim FormattedToolSection As String = Section
		Dim DC As DataColumn
		Dim DCLTools As DataColumnCollection
		Dim DVParams As DataView
		Dim DRVParam As DataRowView
		Dim TechID As Integer
		Dim DVITech As DataView
		Dim DRVITech As DataRowView
		Dim TempImageName As String
		Dim DVParamFilter As DataView
		Dim ImageName As String
		Dim ICLCode As Integer
		Dim IParamValue As Integer
		Dim ParamPrefix As String

		If Not ToolTechDRV Is Nothing Then
			DCLTools = ToolTechDRV.DataView.Table.Columns
			For Each DC In DCLTools
				Application.DoEvents()
				Try
					'Replace occurences of the Column name with the corresponding value
					'in the current row.
					FormattedToolSection = ReplaceAll(FormattedToolSection, DC.ColumnName, CType(ToolTechDRV.Row(DC.Ordinal), String), True)
				Catch ex As Exception
					'Just remove the value
					FormattedToolSection = ReplaceAll(FormattedToolSection, DC.ColumnName, "-", True)
				End Try
			Next
		End If

		' With no row there is nothing to look up, so only the column pass above has run.
		If ToolTechDRV Is Nothing Then Return FormattedToolSection
		'Get Technology Values and replace
		DVITech = mvarDataSets.dsTools.tblTechnology.DefaultView
		TechID = CInt(ToolTechDRV("Tech_ID"))
		DVITech = mvarDataSets.dsTools.tblTechnology.DefaultView
		' DVITech(0) throws if no technology row has this Tech_ID, and that exception leaves the
		' method.
		DVITech.RowFilter = "Tech_ID = " & TechID.ToString
		DRVITech = DVITech(0)
		FormattedToolSection = FormatTechnologySection(FormattedToolSection, DRVITech)

		TechID = CInt(DRVITech("Tech_ID"))
		DVParams = mvarDataSets.dsTools.tblParameter.DefaultView
		' Parameters belong to a technology through Param_ID matching Tech_ID.
		DVParams.RowFilter = "Param_ID = " & TechID.ToString
		'Replace all 'CL Code' parameter fields and Values
		FormattedToolSection = FormatParameterSection(FormattedToolSection, DVParams, "CL")
		'Fill in the 'TypeX' fields with the parameter value
		ICLCode = mvarDataSets.dsTools.tblParameter.Columns.IndexOf("Param_CLCode")
		IParamValue = mvarDataSets.dsTools.tblParameter.Columns.IndexOf("Param_Value")
		For Each DRVParam In DVParams
			Application.DoEvents()
			' Only these three CL codes get extra handling, mapped in order to the prefixes CLT1,
			' CLT2 and CLT3.
			Select Case CInt(DRVParam(ICLCode))
				Case 498, 711, 1707
					ImageName = CStr(DRVParam(IParamValue))
					Try
						DVParamFilter = Nothing
						If Not ToolTechDRV Is Nothing Then
							FormattedToolSection = FormatTechnologySection(FormattedToolSection, DRVITech)

							TechID = CInt(ToolTechDRV("Tech_ID"))
							DVParamFilter = mvarDataSets.dsTools.tblParameter.DefaultView
							DVParamFilter.RowFilter = "Param_ID = " & TechID.ToString
							ParamPrefix = String.Empty
							If DRVParam("Param_CLCode") = 498 Then ParamPrefix = "CLT1"
							If DRVParam("Param_CLCode") = 711 Then ParamPrefix = "CLT2"
							If DRVParam("Param_CLCode") = 1707 Then ParamPrefix = "CLT3"
							' Fills prefixed tokens from the tool's own parameters; for example, a
							' parameter with CL code 30 fills "CLT130V" and "CLT130C" when the
							' prefix is CLT1.
							FormattedToolSection = FormatParameterSection(FormattedToolSection, DVParamFilter, ParamPrefix)
							'Next, handle any Holder and Tool pictures' replacement...
							'Holder.jpg
							TempImageName = Template.Name & "_Holder-" & CInt(ToolTechDRV("Tech_ID")).ToString & ".jpg"

							' For code 498 and Tech_ID 7 with template "Std", "Holder498.jpg"
							' becomes "Std_Holder-7.jpg" in both the section and the main body.
							FormattedToolSection = ReplaceAll(FormattedToolSection, "Holder" & DRVParam(ICLCode) & ".jpg", TempImageName, True)
							MainBody = ReplaceAll(MainBody, "Holder" & DRVParam(ICLCode) & ".jpg", TempImageName, True)
							'Tool.jpg
							TempImageName = Template.Name & "_Tool-" & CInt(ToolTechDRV("Tech_ID")).ToString & ".jpg"

							FormattedToolSection = ReplaceAll(FormattedToolSection, "Tool" & DRVParam(ICLCode) & ".jpg", TempImageName, True)
							MainBody = ReplaceAll(MainBody, "Tool" & DRVParam(ICLCode) & ".jpg", TempImageName, True)

							' Each code fills its own link token with "Tool-" plus the Tech_ID.
							' Any failure in this block is swallowed, and the loop moves to the
							' next parameter.
							If DRVParam("Param_CLCode") = 498 Then FormattedToolSection = ReplaceAll(FormattedToolSection, "Tool_LinkT1", "Tool-" & CStr(ToolTechDRV("Tech_ID")), True)
							If DRVParam("Param_CLCode") = 711 Then FormattedToolSection = ReplaceAll(FormattedToolSection, "Tool_LinkT2", "Tool-" & CStr(ToolTechDRV("Tech_ID")), True)
							If DRVParam("Param_CLCode") = 1707 Then FormattedToolSection = ReplaceAll(FormattedToolSection, "Tool_Link1T3", "Tool-" & CStr(ToolTechDRV("Tech_ID")), True)
						End If
					Catch ex As Exception
					End Try
			End Select
		Next

		Return FormattedToolSection

	End Function
	''' <summary>
	''' Same flow as FormatToolSection for an operation row. The difference is that parameters with
	''' the three tool CL codes hold a tool key, and that tool's parameters, images and link are
	''' merged into the section from dsTools.
	''' </summary>
	Friend Function FormatOperationSection(ByRef MainBody As String, ByRef Section As String, OpDRV As DataRowView, Template As ReportTemplate) As String
		Dim FormattedOPSection As String = Section
		Dim DC As DataColumn
		Dim DCLTools As DataColumnCollection
		Dim DVParams As DataView
		Dim DRVParam As DataRowView
		Dim TechID As Integer
		Dim DVITech As DataView
		Dim DRVITech As DataRowView
		Dim TempImageName As String
		Dim ICLCode As Integer
		Dim IParamValue As Integer
		Dim ParamPrefix As String
		Dim ToolDRV As DataRowView
		Dim ToolDVParamFilter As DataView
		Dim ImageName As String

		If Not OpDRV Is Nothing Then
			DCLTools = OpDRV.DataView.Table.Columns
			For Each DC In DCLTools
				Application.DoEvents()
				Try
					'Replace occurences of the Column name with the corresponding value
					'in the current row.
					FormattedOPSection = ReplaceAll(FormattedOPSection, DC.ColumnName, CType(OpDRV.Row(DC.Ordinal), String), True)
				Catch ex As Exception
					'Just remove the value
					FormattedOPSection = ReplaceAll(FormattedOPSection, DC.ColumnName, "-", True)
				End Try
			Next
		End If
		'Replace Operation Link
		Try
			' Gives each operation its own page and link name, e.g. Op_Number 3 yields "Op-3.htm"
			' and "Op-3". The Try absorbs a Nothing row or a missing column.
			FormattedOPSection = ReplaceAll(FormattedOPSection, "OpDetailed.htm", "Op-" & CStr(OpDRV("Op_Number")) & ".htm", True)
			FormattedOPSection = ReplaceAll(FormattedOPSection, "OP_Link", "Op-" & CStr(OpDRV("Op_Number")), True)
		Catch ex As Exception

		End Try

		If OpDRV Is Nothing Then Return FormattedOPSection
		'Get Technology Values and replace
		DVITech = mvarDataSets.dsOperations.tblTechnology.DefaultView
		' The operation's OP_ID is used as the Tech_ID of its technology row.
		TechID = CInt(OpDRV("OP_ID"))
		DVITech = mvarDataSets.dsOperations.tblTechnology.DefaultView
		DVITech.RowFilter = "Tech_ID = " & TechID.ToString
		DRVITech = DVITech(0)
		FormattedOPSection = FormatTechnologySection(FormattedOPSection, DRVITech)
		TechID = CInt(DRVITech("Tech_ID"))
		DVParams = mvarDataSets.dsOperations.tblParameter.DefaultView
		DVParams.RowFilter = "Param_ID = " & TechID.ToString
		'Replace all 'CL Code' parameter fields and Values
		FormattedOPSection = FormatParameterSection(FormattedOPSection, DVParams, "CL")

		' The simulation image is renamed per technology, e.g. Tech_ID 12 gives "AfterOp12.jpg",
		' in both the section and the main body.
		FormattedOPSection = ReplaceAll(FormattedOPSection, "AfterSim.jpg", "AfterOp" & CStr(DRVITech("Tech_ID")) & ".jpg", True)
		MainBody = ReplaceAll(MainBody, "AfterSim.jpg", "AfterOp" & CStr(DRVITech("Tech_ID")) & ".jpg", True)

		'Fill in the 'TypeX' fields with the parameter value
		ICLCode = mvarDataSets.dsOperations.tblParameter.Columns.IndexOf("Param_CLCode")
		IParamValue = mvarDataSets.dsOperations.tblParameter.Columns.IndexOf("Param_Value")
		For Each DRVParam In DVParams
			Application.DoEvents()
			Select Case CInt(DRVParam(ICLCode))
				Case 498, 711, 1707
					Try
						ImageName = Nothing
						' An unreadable value, such as DBNull, skips this parameter.
						ImageName = CStr(DRVParam(IParamValue))
						'Get the tool from the Tools DB and format it into the main body
					Catch ex As Exception
						Continue For
					End Try
					Try
						ToolDRV = Nothing
						ToolDVParamFilter = Nothing
						Try
							' A lookup that throws skips the parameter. One that returns Nothing
							' falls through and changes nothing.
							ToolDRV = mvarDataSets.dsTools.GetDataRowViewByToolID(ImageName)
						Catch ex As Exception
							Continue For
						End Try
						If Not ToolDRV Is Nothing Then
							FormattedOPSection = FormatTechnologySection(FormattedOPSection, DRVITech)

							TechID = CInt(ToolDRV("Tech_ID"))
							ToolDVParamFilter = mvarDataSets.dsTools.tblParameter.DefaultView
							ToolDVParamFilter.RowFilter = "Param_ID = " & TechID.ToString
							ParamPrefix = String.Empty
							If DRVParam("Param_CLCode") = 498 Then ParamPrefix = "CLT1"
							If DRVParam("Param_CLCode") = 711 Then ParamPrefix = "CLT2"
							If DRVParam("Param_CLCode") = 1707 Then ParamPrefix = "CLT3"
							' The CLT prefix keeps the tool's parameter tokens apart from the
							' operation's own "CL" tokens filled above.
							FormattedOPSection = FormatParameterSection(FormattedOPSection, ToolDVParamFilter, ParamPrefix)
							'Holder.jpg
							TempImageName = Template.Name & "_Holder-" & CInt(ToolDRV("Tech_ID")).ToString & ".jpg"

							FormattedOPSection = ReplaceAll(FormattedOPSection, "Holder" & DRVParam(ICLCode) & ".jpg", TempImageName, True)
							MainBody = ReplaceAll(MainBody, "Holder" & DRVParam(ICLCode) & ".jpg", TempImageName, True)
							'Tool.jpg
							TempImageName = Template.Name & "_Tool-" & CInt(ToolDRV("Tech_ID")).ToString & ".jpg"

							FormattedOPSection = ReplaceAll(FormattedOPSection, "Tool" & DRVParam(ICLCode) & ".jpg", TempImageName, True)
							MainBody = ReplaceAll(MainBody, "Tool" & DRVParam(ICLCode) & ".jpg", TempImageName, True)

							If DRVParam("Param_CLCode") = 498 Then FormattedOPSection = ReplaceAll(FormattedOPSection, "Tool_LinkT1", "Tool-" & CStr(ToolDRV("Tech_ID")), True)
							If DRVParam("Param_CLCode") = 711 Then FormattedOPSection = ReplaceAll(FormattedOPSection, "Tool_LinkT2", "Tool-" & CStr(ToolDRV("Tech_ID")), True)
							If DRVParam("Param_CLCode") = 1707 Then FormattedOPSection = ReplaceAll(FormattedOPSection, "Tool_Link1T3", "Tool-" & CStr(ToolDRV("Tech_ID")), True)
						End If
					Catch ex As Exception
						'No tool found, don't do anything...
					End Try
			End Select
		Next
		Return FormattedOPSection
	End Function
	''' <summary>
	''' Replaces each column name of the row's table with that row's value. A DBNull value is
	''' written as "-".
	''' </summary>
	Friend Function FormatTechnologySection(ByVal Section As String, ByVal TechDRV As DataRowView) As String
		Dim DC As DataColumn
		Dim DCLTools As DataColumnCollection
		Dim FormattedToolSection As String = Section


		DCLTools = TechDRV.DataView.Table.Columns
		For Each DC In DCLTools
			Application.DoEvents()
			Try
				'Replace occurences of the Column name with the corresponding value
				'in the current row.
				FormattedToolSection = ReplaceAll(FormattedToolSection, DC.ColumnName, CType(TechDRV.Row(DC.Ordinal), String), True)
			Catch ex As Exception
				'Just remove the value
				FormattedToolSection = ReplaceAll(FormattedToolSection, DC.ColumnName, "-", True)
			End Try
		Next
		Return FormattedToolSection

	End Function
	''' <summary>
	''' For each row in ParamDV, writes the value into the token prefix &amp; CL code &amp; "V" and
	''' the caption into the token prefix &amp; CL code &amp; "C". A failed read leaves that token
	''' unchanged.
	''' </summary>
	Friend Function FormatParameterSection(ByVal Section As String, ByVal ParamDV As DataView, ByVal CLPrefix As String) As String
		Dim ValueIndex As Integer
		Dim CLCodeIndex As Integer
		Dim CaptionIndex As Integer
		Dim DRV As DataRowView
		Dim FormattedSection As String = Section

		' Column indexes come from dsOperations only when the view's data set has that name; any
		' other data set uses the dsTools parameter table.
		If ParamDV.Table.DataSet.DataSetName = "dsOperations" Then
			ValueIndex = mvarDataSets.dsOperations.tblParameter.Columns.IndexOf("Param_Value")
			CLCodeIndex = mvarDataSets.dsOperations.tblParameter.Columns.IndexOf("Param_CLCode")
			CaptionIndex = mvarDataSets.dsOperations.tblParameter.Columns.IndexOf("Param_Caption")
		Else
			ValueIndex = mvarDataSets.dsTools.tblParameter.Columns.IndexOf("Param_Value")
			CLCodeIndex = mvarDataSets.dsTools.tblParameter.Columns.IndexOf("Param_CLCode")
			CaptionIndex = mvarDataSets.dsTools.tblParameter.Columns.IndexOf("Param_Caption")
		End If

		For Each DRV In ParamDV
			Application.DoEvents()
			Try
				' Example: prefix "CL", code 498 and value "2.5" turn "CL498V" into "2.5". The
				' word boundaries stop the token "CL49V" from matching inside "CL498V".
				FormattedSection = ReplaceAll(FormattedSection, CLPrefix & CStr(DRV(CLCodeIndex)) & "V", CStr(DRV(ValueIndex)), True)
			Catch ex As Exception
			End Try
			Try
				FormattedSection = ReplaceAll(FormattedSection, CLPrefix & CStr(DRV(CLCodeIndex)) & "C", CStr(DRV(CaptionIndex)), True)
			Catch ex As Exception
			End Try
		Next
		Return FormattedSection
	End Function
	''' <summary>
	''' Any CL-code token still present is overwritten with Template.NAReplacementString, so this
	''' belongs after the section formatters have filled real values.
	''' </summary>
	Friend Function ReplaceNACLCodes(Source As String, Template As ReportTemplate) As String
		Dim MatchString As String

		' Raw regex, not escaped. It matches tokens such as "CLT1498V": C, one or more L, T, the
		' digit 1, the digits 498, then V.
		MatchString = "CL" & "+[T]+[1-3]+[0-9]+[C,V]"

		Source = ReplaceAll(Source, MatchString, Template.NAReplacementString, False)

		' Plain tokens such as "CL498C". The first pattern cannot match these, because it requires
		' a T after the L.
		MatchString = "CL" & "+[0-9]+[C,V]"

		Source = ReplaceAll(Source, MatchString, Template.NAReplacementString, False)

		Return Source
	End Function
	''' <summary>
	''' Regex replace that ignores case and only matches FindString as a whole word. For example,
	''' "Name" matches "name" but not the "Name" inside "PartName".
	''' </summary>
	Friend Function ReplaceAll(ByVal Source As String,
										ByVal FindString As String,
										ByVal ReplaceString As String,
										ByVal ExactMatch As Boolean) As String

		Dim NewStr As String
		Dim RegexOpt As System.Text.RegularExpressions.RegexOptions
		Dim MatchString As String

		If ExactMatch Then
			' ExactMatch escapes FindString so it is matched literally. Otherwise FindString is
			' used as a regex pattern.
			MatchString = "\b" & FixRegExString(FindString) & "\b"
		Else
			MatchString = "\b" & FindString & "\b"
		End If

		RegexOpt = System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline
		' ReplaceString goes through Regex substitution, so "$" is doubled to keep field values
		' as literal text.
		NewStr = System.Text.RegularExpressions.Regex.Replace(Source, MatchString, ReplaceString.Replace("$", "$$"), RegexOpt)

		Return NewStr
	End Function
	''' <summary>
	''' Escapes the listed regex metacharacters with a backslash.
	''' </summary>
	Private Function FixRegExString(ByVal MatchString As String) As String
		' Backslashes are doubled first, so the backslashes added by the later steps are not
		' doubled again.
		MatchString = Replace(MatchString, "\", "\\")
		MatchString = Replace(MatchString, "$", "\$")
		MatchString = Replace(MatchString, "^", "\^")
		MatchString = Replace(MatchString, "{", "\{")
		MatchString = Replace(MatchString, "}", "\}")
		MatchString = Replace(MatchString, "[", "\[")
		MatchString = Replace(MatchString, "(", "\(")
		MatchString = Replace(MatchString, "|", "\|")
		MatchString = Replace(MatchString, ")", "\)")
		MatchString = Replace(MatchString, "*", "\*")
		MatchString = Replace(MatchString, "+", "\+")
		Return MatchString
	End Function
End Class
