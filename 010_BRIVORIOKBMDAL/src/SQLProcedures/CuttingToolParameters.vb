Option Explicit On

Imports System
Imports System.Text

Namespace SQLProcedures

  ''' <summary>
  ''' Builds the SQL text for storing and reading tool parameters, which are kept as one text value
  ''' per tool and numeric code in tblCuttingToolParameter. Each function returns only a string with
  ''' @-named placeholders. The caller binds the values and runs the statement, and no connection or
  ''' state is kept here. Add never checks for an existing pair and Update only changes pairs that
  ''' already exist, so keeping one row per pair depends on checking with GetById before choosing
  ''' Add or Update, or on deleting before adding. The five GetToolMngrRs functions turn each tool's
  ''' rows into one wide row with a fixed column list and differ only in which tool keys they start
  ''' from. FixCommas rewrites decimal commas so that the float conversions in those pivots can read
  ''' the values.
  ''' </summary>
  Friend Class CuttingToolParameters


    ''' <summary>
    ''' Inserts one value for one tool and code. This statement does not look for an existing row
    ''' with the same tool and code. Calling it twice for the same pair gives two rows unless the
    ''' table itself prevents that.
    ''' </summary>
    Friend Shared Function Add() As String
      ' The text names three placeholders: @Value, @CLFileCode and @CuttingToolId. All three have
      ' to be bound before the statement runs, or the server rejects it because the name is not
      ' declared.
      Dim sql As New System.Text.StringBuilder
      ' The leading spaces and tabs in these pieces only lay out the SQL text and have no effect
      ' on how it runs.
      sql.AppendLine(" INSERT INTO tblCuttingToolParameter")
      sql.AppendLine("		  (")
      ' The column list sets the order that the VALUES list has to follow: the value first, then
      ' the code, then the tool key. The two lists are matched by position alone, not by name.
      sql.AppendLine("		   fldValue_tblCuttingToolParameter,")
      sql.AppendLine("		   fldCLFileCode_tblCuttingToolParameter,")
      sql.AppendLine("		   fldfkCuttingToolId_tblCuttingToolParameter")
      sql.AppendLine("		  )")
      sql.AppendLine("		  VALUES")
      sql.AppendLine("		  (")
      ' Swapping two placeholders in this list would put each bound value into the other's column,
      ' or make the insert fail where the types do not convert. The order has to stay in step with
      ' the column list above.
      sql.AppendLine("		   @Value,")
      ' The value is bound as a parameter rather than pasted into the text, so commas, quotes and
      ' any other characters reach the column unchanged. A decimal comma stored here stays in
      ' place until FixCommas runs.
      sql.AppendLine("           @CLFileCode,")
      sql.AppendLine("		   @CuttingToolId")
      sql.AppendLine("		  )")
      ' A new builder is made on each call and turned into one string, so each call returns fresh
      ' text and nothing is shared between calls. Every function in this class follows the same
      ' pattern.
      Return sql.ToString
    End Function

    ''' <summary>
    ''' Removes every row for the given tool and code. If the pair was stored more than once, all
    ''' copies go. A pair that is not there deletes zero rows and raises no error.
    ''' </summary>
    Friend Shared Function Delete() As String
      ' Both @CuttingToolId and @CLFileCode are needed here. DeleteAll is the variant that takes
      ' only the tool key and removes every code of that tool.
      Dim sql As New System.Text.StringBuilder
      ' This "--" comment is closed by the newline that AppendLine adds. Joining the pieces with
      ' Append instead would leave the comment open, and the delete below would become part of it.
      sql.AppendLine("  --Delete all values from tblProcessStepParameter index")
      sql.AppendLine("		  delete from tblCuttingToolParameter")
      ' Example: with rows (tool 12, code 105), (tool 12, code 105) and (tool 12, code 103),
      ' binding 12 and 105 removes the first two rows and leaves the code 103 row in place.
      sql.AppendLine("		 Where fldfkCuttingToolId_tblCuttingToolParameter = @CuttingToolId and fldCLFileCode_tblCuttingToolParameter = @CLFileCode")



      Return sql.ToString

    End Function
    ''' <summary>
    ''' Removes every parameter row of one tool whatever its code. The tblCuttingTool row and any
    ''' tblCuttingToolGroupIndex rows for that tool are not touched by this statement.
    ''' </summary>
    Friend Shared Function DeleteAll() As String
      ' Only @CuttingToolId is read by this text, and every row of that tool goes whatever its
      ' code.
      Dim sql As New System.Text.StringBuilder
      sql.AppendLine(" delete from tblCuttingToolParameter")
      ' Example: tool 12 has rows under codes 101, 105 and 498. All three go in one statement, and
      ' GetByCuttingToolId with key 12 then returns no rows. After this, one Add per code rebuilds
      ' the tool's full set with no duplicates left over from before.
      sql.AppendLine("		 Where fldfkCuttingToolId_tblCuttingToolParameter = @CuttingToolId ")
      Return sql.ToString
    End Function

    ''' <summary>
    ''' Reads every parameter row of every tool. The aliases start with an underscore, and the
    ''' reader has to use those names rather than the column names.
    ''' </summary>
    Friend Shared Function GetAll() As String
      ' The text has no placeholders, so it runs without parameters and returns the whole table.
      ' Its size grows with every tool and code stored.
      Dim sql As New System.Text.StringBuilder

      ' The aliases _Value, _CLFileCode and _CuttingToolId appear in the same order in GetAll,
      ' GetByCuttingToolId, GetById and GetCuttingToolNames, so one row reader can read all four.
      ' Renaming an alias in one of them leaves the others out of step.
      sql.AppendLine("SELECT  fldValue_tblCuttingToolParameter AS _Value, ")
      sql.AppendLine("    fldCLFileCode_tblCuttingToolParameter AS _CLFileCode, ")
      sql.AppendLine("    fldfkCuttingToolId_tblCuttingToolParameter AS _CuttingToolId")
      sql.AppendLine("FROM tblCuttingToolParameter")
      ' ORDER BY may use the select alias here. Rows of the same tool come out together, but their
      ' order within a tool is not fixed.
      sql.AppendLine("Order By _CuttingToolId")

      Return sql.ToString

    End Function

    ''' <summary>
    ''' Reads all rows of one tool. Because the WHERE fixes the tool id, the ORDER BY below has
    ''' nothing to sort across tools.
    ''' </summary>
    Friend Shared Function GetByCuttingToolId() As String
      ' Returns the same three columns as GetAll, limited to the tool bound to @CuttingToolId. A
      ' tool with no parameter rows gives an empty result, and so does a key that does not exist
      ' at all.
      Dim sql As New System.Text.StringBuilder

      sql.AppendLine("SELECT ")
      sql.AppendLine("    fldValue_tblCuttingToolParameter AS _Value, ")
      sql.AppendLine("    fldCLFileCode_tblCuttingToolParameter AS _CLFileCode,")
      sql.AppendLine("    fldfkCuttingToolId_tblCuttingToolParameter AS _CuttingToolId")
      sql.AppendLine("FROM tblCuttingToolParameter ")
      sql.AppendLine("WHERE fldfkCuttingToolId_tblCuttingToolParameter =  @CuttingToolId")
      sql.AppendLine("Order by _CuttingToolId")


      Return sql.ToString
    End Function

    ''' <summary>
    ''' Reads the value or values for one tool and one code. An empty result means the pair is not
    ''' stored. More than one row means the pair was added more than once.
    ''' </summary>
    Friend Shared Function GetById() As String

      ' Matches on the same pair that Update and Delete use, so its result shows what those two
      ' would touch. Zero rows here means Update changes nothing. Two rows means both get the new
      ' value, or both are removed.
      Dim sql As New System.Text.StringBuilder
      sql.AppendLine("SELECT ")
      sql.AppendLine("    fldValue_tblCuttingToolParameter AS _Value, ")
      sql.AppendLine("    fldCLFileCode_tblCuttingToolParameter AS _CLFileCode, ")
      sql.AppendLine("    fldfkCuttingToolId_tblCuttingToolParameter AS _CuttingToolId")
      sql.AppendLine("FROM tblCuttingToolParameter")
      ' Both the tool and the code have to match. Leaving out the code condition would return
      ' every parameter of the tool, as GetByCuttingToolId does.
      sql.AppendLine("Where fldfkCuttingToolId_tblCuttingToolParameter = @CuttingToolId and fldCLFileCode_tblCuttingToolParameter = @CLFileCode")
      sql.AppendLine("Order By _CuttingToolId")


      Return sql.ToString
    End Function
    ''' <summary>
    ''' Looks up which tools carry a given value under code 498. It returns nothing when no tool has
    ''' that value and one row per match when several tools share it.
    ''' </summary>
    Friend Shared Function GetCuttingToolNames() As String
      ' Code 498 is written into the text as a number, so only @CuttingToolName is bound. The
      ' pivots read the same code into CL498, so a value found here matches that tool's CL498, up
      ' to the 250-character cut made there.
      Dim sql As New System.Text.StringBuilder

      ' Because the WHERE fixes the code, _CLFileCode is 498 in every row returned. _CuttingToolId
      ' gives the tool key of each match, and that key can then go to GetByCuttingToolId or
      ' GetToolMngrRsGetById.
      sql.AppendLine("SELECT ")
      sql.AppendLine("    fldValue_tblCuttingToolParameter AS _Value, ")
      sql.AppendLine("    fldCLFileCode_tblCuttingToolParameter AS _CLFileCode,")
      sql.AppendLine("    fldfkCuttingToolId_tblCuttingToolParameter AS _CuttingToolId")
      sql.AppendLine("FROM tblCuttingToolParameter ")
      ' This is a plain equality test on the stored text. Case and trailing-space handling follow
      ' the column collation, and no partial or pattern match takes place.
      sql.AppendLine("WHERE fldCLFileCode_tblCuttingToolParameter = 498 and fldValue_tblCuttingToolParameter = @CuttingToolName")


      Return sql.ToString
    End Function
    ''' <summary>
    ''' Pivots the parameter rows into one row per tool, for every tool that has at least one
    ''' parameter row. GetToolMngrRsGetById, GetToolMngrRsGetByToolId, GetToolMngrRsGetOrphans and
    ''' GetToolMngrRsByGroupId repeat this same column list with only the FROM part changed. A
    ''' column added to or removed from one of them leaves the others with a different shape.
    ''' </summary>
    Friend Shared Function GetToolMngrRsGetAll() As String
      ' The select list holds DBID followed by 42 CL columns, in the same order in all five
      ' pivots. CL498, CL420 and CL7 are text. The other 39 are numbers: 16 read with convert(int)
      ' and 23 with convert(float).
      Dim sql As New System.Text.StringBuilder
      ' DBID is the tool key taken from the derived table. The CLnnn columns below are named after
      ' the code they read, so a code and its column name have to be changed together.
      sql.AppendLine("SELECT IDtbl.ID AS DBID, ")
      ' Pivot pattern: for each parameter row, the CASE returns the converted value when the row's
      ' code matches and a default otherwise. MAX over the rows of one tool then keeps the real
      ' value. Example: a tool with rows (101, '5') and (105, '50.8') gives CL101 = MAX(5, 0) = 5
      ' and CL105 = MAX(0, 50.8) = 50.8.
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      ' For text columns the default is the empty string. Any non-empty value sorts above it, so
      ' MAX returns the stored value. A tool with no row for the code gets ''. The convert to
      ' nvarchar(250) cuts longer values to 250 characters.
      sql.AppendLine("     WHEN 498 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      ' The THEN and ELSE together set each column's result type. This CASE yields nvarchar, the
      ' convert(int) columns yield int and the convert(float) columns yield float. A reader of the
      ' pivot gets those types.
      sql.AppendLine("     ELSE '' END) AS CL498, /*Tool ID*/")
      ' Only rows whose code is 101 reach the convert inside this CASE. Text stored under any
      ' other code, such as a word under 420, is never converted to int by this column.
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      ' The value is stored as text and converted by code here. If a tool holds a value under code
      ' 101 that is not a whole number, such as '5.0' or 'abc', the convert raises an error. The
      ' whole query then fails, not just that tool.
      sql.AppendLine("     WHEN 101 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE 0 END) AS CL101, /*Tool Number*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      ' Example: a tool whose 110 row holds '0' gets CL110 = MAX(0, -100) = 0, while a tool with
      ' no 110 row gets -100. In the -100 columns a stored 0 and a missing row stay apart. In the
      ' 0-default int columns, CL101, CL121, CL111 and CL412, both read 0.
      sql.AppendLine("     WHEN 110 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      ' A tool with no row for this code reads -100. MAX also means a stored value below -100 is
      ' replaced by -100. The same holds for every column with a -100 default.
      sql.AppendLine("     ELSE -100 END) AS CL110, /*Tool Style - espToolType*/")
      ' Example: a tool whose 813 row holds '80' gets MAX(80, 70) = 80. A tool whose row holds
      ' '70' and a tool with no 813 row both read 70 and cannot be told apart in this column.
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 813 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      ' A tool with no row for code 813 reads 70, not 0. Because MAX is used, a stored value below
      ' 70 also comes out as 70.
      sql.AppendLine("     else 70 END) AS CL813, /*Unit - espUnitType*/")
      ' CL420 is one of the three text columns, together with CL498 and CL7. Its value goes
      ' through convert to nvarchar(250), not to a number, so it follows the same default and cut
      ' rules as CL498.
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 420 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else '' END) AS CL420, /*Tool Material*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      ' Float columns default to 0. Except in CL843, a stored negative value loses to 0 under MAX
      ' and reads as 0.
      ' convert(float, ...) fails on text with a decimal comma such as '50,8'. FixCommas rewrites
      ' such values to '50.8' for the codes it lists.
      sql.AppendLine("     WHEN 105 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL105, /*Tool Length*/")
      ' CL853 and the float columns after it have the same form as CL105 and differ only in their
      ' code. No column reads another, so one can be removed on its own, as long as the same
      ' change is made in the other four pivots.
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 853 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL853, /*Flute Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 103 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL103, /*Mill Tool Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 413 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL413, /*Insert Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      ' In an int column a value written with a decimal point, even '3.0', fails the convert.
      ' FixCommas does not list any of the codes read with convert(int), so it does not change
      ' these values.
      sql.AppendLine("     WHEN 835 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL835, /*Holder Boring Bar Type*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 825 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL825, /*Holder Clearance Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 850 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL850, /*Holder Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 826 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL826, /*Holder Hand - espHolderHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 819 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL819, /*Holder Lead Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 834 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL834, /*Holder Shank Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 823 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL823, /*Holder Style - espHolderStyle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 822 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL822, /*Holder Type - espHolderType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 855 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL855, /*Inner Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 837 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL837, /*Insert Hand - espInsertHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 814 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL814, /*Insert Shape - espInsertShape*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 836 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL836, /*Insert Size*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 383 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL383, /*Insert Type - espInsertType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 402 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL402, /*Lathe Tool Orientation - espLatheToolOrientation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 121 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL121, /*Length Comp Register*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 111 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL111, /*Number of Flutes*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 842 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL842, /*Tool Orientation - espMillToolOrientation*/")
      ' CL843 is the only column wrapped in COALESCE, in each of the five pivots. Its CASE gives
      ' NULL rather than a number for other codes, and MAX skips NULLs. Example: a 843 row holding
      ' '-15' gives MAX(-15, NULL, NULL) = -15, which is kept. A tool with no 843 row gives MAX
      ' over all NULLs = NULL, which COALESCE turns into 0. A stored 0 and a missing row both read
      ' 0.
      sql.AppendLine("COALESCE(Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 843 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else NULL END), 0) AS CL843, /*Tool Orientation Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 852 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL852, /*Overall Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 851 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL851, /*Shank diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 816 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL816, /*Side Relief Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 284 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL284, /*Taper Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 108 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL108, /*Thread Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 858 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL858, /*Tip Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 414 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL414, /*Tool Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 869 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL869, /*Tool Angle0*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 862 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL862, /*Tool Angle1*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 863 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL863, /*Tool Fillet Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 412 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      ' CL412 is an int column with default 0, so a 412 row holding '-1' reads MAX(-1, 0) = 0. The
      ' int columns with a -100 default let values down to -100 through unchanged.
      sql.AppendLine("     else 0 END) AS CL412, /*Tool Nose Compensation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 437 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL437, /*Tool Nose Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 861 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL861, /*Tool Nose Width*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 113 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL113,  /*Tool Tip*/")
      ' CL7 is the last column and has no trailing comma. A column added after it has to put a
      ' comma after "AS CL7", or the FROM that follows becomes a syntax error.
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 7 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE '' END) AS CL7/*Tool ID*/")
      ' The derived table returns the tool id once for every parameter row, not once per tool. A
      ' tool with 3 parameter rows therefore joins to its 3 rows 3 times, giving 9 rows. MAX
      ' ignores these repeats, and GROUP BY still gives one row per tool.
      sql.AppendLine("FROM (SELECT tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
      ' The alias ID, read as IDtbl.ID, is what the SELECT and GROUP BY use. The other four pivots
      ' give their derived table the same alias and column name, so everything after the derived
      ' table can stay the same in all five.
      sql.AppendLine("           AS ID")
      sql.AppendLine("      FROM tblCuttingToolParameter) ")
      ' The INNER JOIN drops any IDtbl row that has no matching parameter row. In this variant
      ' every IDtbl row comes from a parameter row, so nothing is dropped.
      sql.AppendLine("    IDtbl INNER JOIN")
      sql.AppendLine("    tblCuttingToolParameter ON ")
      ' The join matches on the tool key only, not on the code. This is why each tool's whole set
      ' of rows reaches every CASE expression above.
      sql.AppendLine("    IDtbl.ID = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
      ' One output row per tool. If a tool has two rows with the same code, MAX keeps the larger
      ' one: the larger number, or the later text in collation order.
      sql.AppendLine("GROUP BY IDtbl.ID")
      ' CL498 is text, so the sort is by characters, not by number. Example: '10' sorts before
      ' '9'. Tools with no code 498 row sort first with ''.
      sql.AppendLine("Order by CL498")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' Pivots a single tool chosen by its key, but the key is looked up in
    ''' tblCuttingToolGroupIndex. A tool that belongs to no group returns no row here, even when it
    ''' has parameters.
    ''' </summary>
    Friend Shared Function GetToolMngrRsGetById() As String
      ' Only the derived table differs from GetToolMngrRsGetAll. The 42 CL columns, their defaults
      ' and their conversions are the same, so what holds for a column there holds here too.
      Dim sql As New System.Text.StringBuilder
      ' DBID comes from the group index's tool column here. The join makes it equal to the
      ' parameter rows' tool key, so readers see the same value as in GetToolMngrRsGetAll.
      sql.AppendLine("SELECT IDtbl.ID AS DBID, ")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 498 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE '' END) AS CL498, /*Tool ID*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 101 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE 0 END) AS CL101, /*Tool Number*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 110 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE -100 END) AS CL110, /*Tool Style - espToolType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 813 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 70 END) AS CL813, /*Unit - espUnitType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 420 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else '' END) AS CL420, /*Tool Material*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 105 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL105, /*Tool Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 853 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL853, /*Flute Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 103 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL103, /*Mill Tool Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 413 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL413, /*Insert Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 835 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL835, /*Holder Boring Bar Type*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 825 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL825, /*Holder Clearance Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 850 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL850, /*Holder Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 826 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL826, /*Holder Hand - espHolderHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 819 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL819, /*Holder Lead Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 834 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL834, /*Holder Shank Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 823 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL823, /*Holder Style - espHolderStyle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 822 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL822, /*Holder Type - espHolderType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 855 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL855, /*Inner Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 837 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL837, /*Insert Hand - espInsertHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 814 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL814, /*Insert Shape - espInsertShape*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 836 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL836, /*Insert Size*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 383 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL383, /*Insert Type - espInsertType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 402 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL402, /*Lathe Tool Orientation - espLatheToolOrientation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 121 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL121, /*Length Comp Register*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 111 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL111, /*Number of Flutes*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 842 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL842, /*Tool Orientation - espMillToolOrientation*/")
      sql.AppendLine("COALESCE(Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 843 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else NULL END), 0) AS CL843, /*Tool Orientation Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 852 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL852, /*Overall Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 851 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL851, /*Shank diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 816 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL816, /*Side Relief Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 284 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL284, /*Taper Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 108 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL108, /*Thread Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 858 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL858, /*Tip Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 414 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL414, /*Tool Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 869 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL869, /*Tool Angle0*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 862 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL862, /*Tool Angle1*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 863 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL863, /*Tool Fillet Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 412 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL412, /*Tool Nose Compensation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 437 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL437, /*Tool Nose Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 861 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL861, /*Tool Nose Width*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 113 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL113,  /*Tool Tip*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 7 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE '' END) AS CL7/*Tool ID*/")
      ' @ToolId is compared here with the tool key in the group index. GetToolMngrRsGetByToolId
      ' uses the same parameter name for a stored code 498 value, so the same argument does not
      ' work for both.
      sql.AppendLine("FROM (SELECT tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
      sql.AppendLine("           AS ID")
      sql.AppendLine("      FROM tblCuttingToolGroupIndex")
      ' A tool listed in several groups appears several times in this derived table. GROUP BY
      ' below folds that back into one row.
      sql.AppendLine("      WHERE (fldpkCuttingToolID_tblCuttingToolGroupIndex = @ToolId)) ")
      sql.AppendLine("    IDtbl INNER JOIN")
      sql.AppendLine("    tblCuttingToolParameter ON ")
      ' Example: tool 12 sits in groups 1 and 2 and has 5 parameter rows. IDtbl holds two rows for
      ' it and the join gives ten rows. GROUP BY then returns one row whose CL values are the same
      ' as with a single group.
      sql.AppendLine("    IDtbl.ID = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
      ' IDtbl only ever holds the single @ToolId, so at most one row comes back. A key with no
      ' parameter rows also gives an empty result.
      sql.AppendLine("GROUP BY IDtbl.ID")
      ' With at most one row, this sort has no effect on the result.
      sql.AppendLine("Order by CL498")
      Return sql.ToString
    End Function
    Friend Shared Function GetToolMngrRsGetByToolId() As String
      Dim sql As New System.Text.StringBuilder

      ' The column list is the same as in GetToolMngrRsGetAll. Only the derived table below
      ' decides which tools appear.
      sql.AppendLine("SELECT IDtbl.ID AS DBID, ")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 498 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE '' END) AS CL498, /*Tool ID*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 101 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE 0 END) AS CL101, /*Tool Number*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 110 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE -100 END) AS CL110, /*Tool Style - espToolType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 813 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 70 END) AS CL813, /*Unit - espUnitType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 420 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else '' END) AS CL420, /*Tool Material*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 105 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL105, /*Tool Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 853 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL853, /*Flute Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 103 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL103, /*Mill Tool Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 413 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL413, /*Insert Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 835 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL835, /*Holder Boring Bar Type*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 825 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL825, /*Holder Clearance Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 850 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL850, /*Holder Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 826 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL826, /*Holder Hand - espHolderHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 819 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL819, /*Holder Lead Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 834 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL834, /*Holder Shank Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 823 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL823, /*Holder Style - espHolderStyle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 822 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL822, /*Holder Type - espHolderType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 855 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL855, /*Inner Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 837 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL837, /*Insert Hand - espInsertHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 814 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL814, /*Insert Shape - espInsertShape*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 836 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL836, /*Insert Size*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 383 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL383, /*Insert Type - espInsertType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 402 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL402, /*Lathe Tool Orientation - espLatheToolOrientation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 121 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL121, /*Length Comp Register*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 111 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL111, /*Number of Flutes*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 842 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL842, /*Tool Orientation - espMillToolOrientation*/")
      sql.AppendLine("COALESCE(Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 843 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else NULL END), 0) AS CL843, /*Tool Orientation Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 852 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL852, /*Overall Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 851 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL851, /*Shank diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 816 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL816, /*Side Relief Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 284 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL284, /*Taper Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 108 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL108, /*Thread Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 858 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL858, /*Tip Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 414 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL414, /*Tool Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 869 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL869, /*Tool Angle0*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 862 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL862, /*Tool Angle1*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 863 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL863, /*Tool Fillet Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 412 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL412, /*Tool Nose Compensation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 437 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL437, /*Tool Nose Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 861 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL861, /*Tool Nose Width*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 113 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL113,  /*Tool Tip*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 7 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE '' END) AS CL7/*Tool ID*/")
      ' IDtbl is read from tblCuttingToolParameter itself here, so each tool key comes from the
      ' code 498 row that matched.
      sql.AppendLine("FROM (SELECT tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
      sql.AppendLine("           AS ID")
      sql.AppendLine("      FROM tblCuttingToolParameter ")
      ' The filter keeps only the code 498 row of each tool, so this derived table has one row per
      ' matching tool. The join below then brings in all of that tool's other codes.
      sql.AppendLine("where (tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter = 498 and ")
      ' The closing brackets end both the WHERE group and the derived table, and the alias IDtbl
      ' has to follow them. Example: if one tool has two 498 rows that both equal @ToolId, IDtbl
      ' holds its key twice and the join doubles its rows. GROUP BY still returns one row for that
      ' tool.
      sql.AppendLine("     tblCuttingToolParameter.fldValue_tblCuttingToolParameter = @ToolId ))")
      sql.AppendLine("    IDtbl INNER JOIN")
      sql.AppendLine("    tblCuttingToolParameter ON ")
      sql.AppendLine("    IDtbl.ID = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
      ' Grouping is by tool key, so two tools with the same 498 value stay as separate rows with
      ' equal CL498. Their order relative to each other under the ORDER BY below is not fixed.
      sql.AppendLine("GROUP BY IDtbl.ID")
      sql.AppendLine("Order by CL498")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' Pivots the tools that have no row in tblCuttingToolGroupIndex. Tools that have no parameter
    ''' rows are still left out by the INNER JOIN further down.
    ''' </summary>
    Friend Shared Function GetToolMngrRsGetOrphans() As String
      ' The column list is the same as in the other pivots. What sets this variant apart is that
      ' its tool keys come from tblCuttingTool through a LEFT OUTER JOIN.
      Dim sql As New System.Text.StringBuilder
      sql.AppendLine("SELECT IDtbl.ID AS DBID, ")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 498 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE '' END) AS CL498, /*Tool ID*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 101 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE 0 END) AS CL101, /*Tool Number*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 110 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE -100 END) AS CL110, /*Tool Style - espToolType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 813 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 70 END) AS CL813, /*Unit - espUnitType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 420 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else '' END) AS CL420, /*Tool Material*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 105 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL105, /*Tool Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 853 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL853, /*Flute Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 103 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL103, /*Mill Tool Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 413 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL413, /*Insert Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 835 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL835, /*Holder Boring Bar Type*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 825 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL825, /*Holder Clearance Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 850 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL850, /*Holder Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 826 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL826, /*Holder Hand - espHolderHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 819 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL819, /*Holder Lead Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 834 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL834, /*Holder Shank Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 823 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL823, /*Holder Style - espHolderStyle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 822 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL822, /*Holder Type - espHolderType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 855 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL855, /*Inner Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 837 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL837, /*Insert Hand - espInsertHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 814 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL814, /*Insert Shape - espInsertShape*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 836 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL836, /*Insert Size*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 383 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL383, /*Insert Type - espInsertType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 402 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL402, /*Lathe Tool Orientation - espLatheToolOrientation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 121 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL121, /*Length Comp Register*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 111 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL111, /*Number of Flutes*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 842 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL842, /*Tool Orientation - espMillToolOrientation*/")
      sql.AppendLine("COALESCE(Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 843 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else NULL END), 0) AS CL843, /*Tool Orientation Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 852 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL852, /*Overall Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 851 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL851, /*Shank diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 816 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL816, /*Side Relief Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 284 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL284, /*Taper Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 108 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL108, /*Thread Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 858 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL858, /*Tip Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 414 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL414, /*Tool Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 869 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL869, /*Tool Angle0*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 862 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL862, /*Tool Angle1*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 863 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL863, /*Tool Fillet Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 412 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL412, /*Tool Nose Compensation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 437 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL437, /*Tool Nose Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 861 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL861, /*Tool Nose Width*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 113 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL113,  /*Tool Tip*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 7 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE '' END) AS CL7/*Tool ID*/")
      ' Example: tools 12, 15 and 20 exist, and only 15 has a group index row. The LEFT JOIN gives
      ' 12 with NULL, 15 with its index key and 20 with NULL, and the IS NULL test keeps 12 and
      ' 20. If 20 has no parameter rows, only 12 comes back.
      sql.AppendLine("FROM (SELECT fldpkID_tblCuttingTool AS ID, ")
      sql.AppendLine("    fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID")
      ' The LEFT OUTER JOIN keeps every tool. The IS NULL test then keeps only those with no group
      ' index row. Switching to an inner join would return no tools at all.
      sql.AppendLine("FROM tblCuttingTool LEFT OUTER JOIN")
      sql.AppendLine("    tblCuttingToolGroupIndex ON ")
      sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
      ' The IS NULL test is on the index column used in the join condition. A matched row has to
      ' carry an equal, non-NULL value there, so a NULL can only come from a tool that found no
      ' index row.
      sql.AppendLine("WHERE (tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
      sql.AppendLine("     IS NULL)) ")
      ' From here on the query is the same as the other tool-manager listings. Only which tool ids
      ' enter through IDtbl differs between them.
      sql.AppendLine("    IDtbl INNER JOIN")
      sql.AppendLine("    tblCuttingToolParameter ON ")
      sql.AppendLine("    IDtbl.ID = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
      ' The LEFT JOIN with the IS NULL test gives one IDtbl row for each qualifying tblCuttingTool
      ' row. So here, unlike in GetToolMngrRsGetAll, the join brings in each parameter row only
      ' once for each such tool row.
      sql.AppendLine("GROUP BY IDtbl.ID")
      sql.AppendLine("Order by CL498")
      Return sql.ToString
    End Function
    Friend Shared Function GetToolMngrRsByGroupId() As String

      Dim sql As New System.Text.StringBuilder

      ' The column list is the same as in GetToolMngrRsGetAll. Only the WHERE inside the derived
      ' table differs from GetToolMngrRsGetById: it filters on the group column instead of the
      ' tool column.
      sql.AppendLine("SELECT IDtbl.ID AS DBID, ")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 498 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE '' END) AS CL498, /*Tool ID*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 101 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE 0 END) AS CL101, /*Tool Number*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 110 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE -100 END) AS CL110, /*Tool Style - espToolType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 813 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 70 END) AS CL813, /*Unit - espUnitType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 420 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else '' END) AS CL420, /*Tool Material*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 105 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL105, /*Tool Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 853 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL853, /*Flute Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 103 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL103, /*Mill Tool Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 413 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL413, /*Insert Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 835 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL835, /*Holder Boring Bar Type*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 825 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL825, /*Holder Clearance Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 850 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL850, /*Holder Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 826 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL826, /*Holder Hand - espHolderHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 819 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL819, /*Holder Lead Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 834 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL834, /*Holder Shank Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 823 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL823, /*Holder Style - espHolderStyle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 822 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL822, /*Holder Type - espHolderType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 855 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL855, /*Inner Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 837 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL837, /*Insert Hand - espInsertHand*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 814 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL814, /*Insert Shape - espInsertShape*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 836 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL836, /*Insert Size*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 383 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL383, /*Insert Type - espInsertType*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 402 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL402, /*Lathe Tool Orientation - espLatheToolOrientation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 121 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL121, /*Length Comp Register*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 111 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL111, /*Number of Flutes*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 842 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else -100 END) AS CL842, /*Tool Orientation - espMillToolOrientation*/")
      sql.AppendLine("COALESCE(Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 843 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else NULL END), 0) AS CL843, /*Tool Orientation Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 852 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL852, /*Overall Length*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 851 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL851, /*Shank diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 816 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL816, /*Side Relief Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 284 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL284, /*Taper Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 108 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL108, /*Thread Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 858 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL858, /*Tip Diameter*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 414 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL414, /*Tool Angle*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 869 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL869, /*Tool Angle0*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 862 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL862, /*Tool Angle1*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 863 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL863, /*Tool Fillet Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 412 THEN convert(int,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL412, /*Tool Nose Compensation*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 437 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL437, /*Tool Nose Radius*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 861 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL861, /*Tool Nose Width*/")
      sql.AppendLine("Max(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 113 THEN convert(float,tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     else 0 END) AS CL113,  /*Tool Tip*/")
      sql.AppendLine("MAX(CASE tblcuttingtoolparameter.fldclfilecode_tblcuttingtoolparameter")
      sql.AppendLine("     WHEN 7 THEN convert(nvarchar(250),tblCuttingToolParameter.fldValue_tblCuttingToolParameter)")
      sql.AppendLine("     ELSE '' END) AS CL7/*Tool ID*/")
      ' The derived table returns the index's tool column, not its group column, so DBID in the
      ' output is a tool key here as well.
      sql.AppendLine("FROM (SELECT tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
      sql.AppendLine("           AS ID")
      sql.AppendLine("      FROM tblCuttingToolGroupIndex")
      ' A tool listed twice in the same group gives two IDtbl rows. GROUP BY folds them into one
      ' output row.
      sql.AppendLine("      WHERE (fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = @CuttingToolGroupId)) ")
      sql.AppendLine("    IDtbl INNER JOIN")
      sql.AppendLine("    tblCuttingToolParameter ON ")
      ' Example: group 4 lists tools 12 and 15. Tool 12 has six parameter rows and tool 15 has
      ' none. The join keeps six rows, all for 12, and the result is one row with DBID 12.
      sql.AppendLine("    IDtbl.ID = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
      sql.AppendLine("GROUP BY IDtbl.ID")
      ' The tools of the group come back ordered by their CL498 text, not in the order the group
      ' index holds them.
      sql.AppendLine("Order by CL498")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' Rewrites decimal commas as points in the stored values of the codes listed below, so that
    ''' the float converts in the tool-manager queries can read them. Example: '12,5' becomes
    ''' '12.5'. Running it again changes nothing, because no commas are left.
    ''' </summary>
    Friend Shared Function FixCommas() As String
      ' The text has no placeholders and no tool filter, so one run changes the listed codes for
      ' every tool in the table.
      Dim sql As New System.Text.StringBuilder

      sql.AppendLine("  UPDATE tblCuttingToolParameter")
      ' REPLACE changes every comma, not just the first. A value holding both marks, such as
      ' '1,234.5', becomes '1.234.5'. Rows with no comma are rewritten with the same value.
      sql.AppendLine("SET fldValue_tblCuttingToolParameter = REPLACE(fldValue_tblCuttingToolParameter, ',', '.')")
      ' Only the codes in this list are changed. Values under any other code keep their commas.
      sql.AppendLine("Where (fldCLFileCode_tblCuttingToolParameter = 106) or")
      ' Example: a row under code 843 holding '-12,5' becomes '-12.5'. The float convert then
      ' reads -12.5, and because CL843 uses COALESCE rather than MAX against 0, the pivots show
      ' -12.5.
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 843) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 816) or")
      ' Every code the pivots read with convert(float) is in this list, and none of the codes read
      ' with convert(int) is. A value such as '5,0' under 101 keeps its comma and still fails the
      ' int convert. The list also holds codes that no pivot reads, such as 106 and 526, and their
      ' values change too.
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 105) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 853) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 852) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 851) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 850) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 284) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 526) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 864) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 414) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 413) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 840) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 839) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 838) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 836) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 834) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 832) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 831) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 830) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 829) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 828) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 827) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 869) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 819) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 867) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 815) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 171) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 491) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 855) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 159) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 158) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 157) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 370) or")
      ' The conditions are joined by OR, and their order does not matter. A code listed twice
      ' would only repeat a test and change nothing.
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1760) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1759) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1758) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1757) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1756) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1755) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1754) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1753) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1752) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1751) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 865) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1856) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 862) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 399) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 127) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1091) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1090) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 1089) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 2504) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 2501) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 113) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 866) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 437) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 115) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 863) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 108) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 861) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 860) or")
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 858) or")
      ' The last condition has no trailing or. A condition added after it needs an or in front, or
      ' the statement fails to parse.
      sql.AppendLine("		(fldCLFileCode_tblCuttingToolParameter = 103)")
      ' This piece adds only a space and a line break, so the statement still ends at the
      ' condition above.
      sql.AppendLine(" ")
      Return sql.ToString
    End Function

    ''' <summary>
    ''' Changes the value of an existing tool and code pair. The SET writes the key columns back to
    ''' the same values the WHERE matched, so in effect only fldValue_tblCuttingToolParameter
    ''' changes. If the pair is missing, zero rows are updated and nothing is inserted.
    ''' </summary>
    Friend Shared Function Update() As String
      Dim sql As New System.Text.StringBuilder
      ' The placeholders are the same three that Add uses, so one set of bound values can serve
      ' either statement. GetById tells which of the two applies.
      sql.AppendLine(" UPDATE tblCuttingToolParameter")
      ' The new value is bound as given, so commas are not changed here. A new '12,5' stays as it
      ' is until FixCommas runs again.
      sql.AppendLine("		 SET fldValue_tblCuttingToolParameter = @Value,")
      sql.AppendLine("			fldCLFileCode_tblCuttingToolParameter= @CLFileCode,")
      sql.AppendLine("		   fldfkCuttingToolId_tblCuttingToolParameter = @CuttingToolId")
      ' Every stored row of the pair gets the new value, so duplicates of the pair end up equal.
      sql.AppendLine("		 Where fldfkCuttingToolId_tblCuttingToolParameter = @CuttingToolId and fldCLFileCode_tblCuttingToolParameter = @CLFileCode")

      Return sql.ToString

    End Function

  End Class

End Namespace
