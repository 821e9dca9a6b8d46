' Builds three typed tables from the operations of the active Esprit document. Each selected
' operation gets one operation row, one technology row, and one parameter row per technology
' parameter, all keyed by the operation key. fill takes its operations from GetOps. GetOps orders
' them by machining mode and, on a lathe, by NC output order. For grouped orders it delegates to
' GetOpsByNCOutputOrder, which sorts operations by the value of one parameter code and uses
' ArrayContainsInteger to collect the distinct values. After filling, fill accepts the changes and
' releases the COM references it still holds.
Imports System.Windows.Forms

Imports Microsoft.VisualBasic

Imports System.Runtime.InteropServices

Friend Class dsOperations
    Inherits DataSetOperations

    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Sub fill()
        ' DoEvents lets pending window messages run so the form stays responsive during the long
        ' loop below; the parameter loop calls it again for each parameter.
        System.Windows.Forms.Application.DoEvents()

        Dim drOperation As tblOperationRow
        Dim drParam As tblParameterRow
        Dim drTechnology As tblTechnologyRow

        Dim sfUtilities As New BRIVORIO.KBMDAL.DataSets.SpeedFeeds.Utilities

        Dim tblOp As tblOperationDataTable = Me.tblOperation
        Dim tblTech As tblTechnologyDataTable = Me.tblTechnology
        Dim tblPrm As tblParameterDataTable = Me.tblParameter

        Dim tech As ValvaFen.Technology = Nothing

        Dim param As ValvaFen.Parameter = Nothing
        Dim intNumOps As Integer = FrmReportSelector.AddInApp.espApplication.Document.Operations.Count

        Dim _Ops As ArrayList = GetOps()

        Dim op As Esprit.Operation = Nothing

        Dim mStrings As EspritStrings.EspStringsClass = New EspritStrings.EspStringsClass

        Dim currentLanguage As EspritConstants.espLanguage = FrmReportSelector.AddInApp.espApplication.Configuration.Language

        For Each op In _Ops

            ' tech and op are reused on every pass, so after the loop they hold only the last
            ' operation's objects, which the cleanup at the end releases.
            tech = CType(op.Technology, ValvaFen.Technology)
            drOperation = CType(tblOp.NewRow, tblOperationRow)
            drTechnology = CType(tblTech.NewRow, tblTechnologyRow)

            'fill operation row
            With drOperation
                ' OP_Key, OP_Number, OP_ID, Tech_ID and Param_ID all derive from op.Key; this
                ' shared value is what links an operation to its technology row and its parameter
                ' rows.
                .OP_Key = CStr(CInt(op.Key))
                .OP_AnglePrimary = FormatNumber(RadiansToDegrees(op.AnglePrimary))
                .OP_AngleSecondary = FormatNumber(RadiansToDegrees(op.AngleSecondary))
                .OP_CycleTime = FormatCycleTime(op.CycleTime)
                .OP_ID = CLng(op.Key)
                .OP_LayerName = op.Layer.Name
                .OP_LengthOfFeed() = FormatNumber(op.LengthOfFeed())
                .OP_LengthOfRapid = FormatNumber(op.LengthOfRapid)
                .OP_Name = op.Name
                .OP_Number = CStr(CInt(op.Key))
                .OP_OperationListVisible() = op.OperationListVisible
                ' Reading WorkCoordinate.Name can fail for an operation without a work coordinate;
                ' any exception stores the Unknown resource text instead of aborting the whole
                ' fill.
                Try ' in case op has NO wkcd assigned
                    .OP_WorkCoordinateName() = op.WorkCoordinate.Name
                Catch
                    .OP_WorkCoordinateName() = My.Resources.Unknown
                End Try
                .OP_TechnologyType() = tech.TechnologyType
            End With
            tblOp.Rows.Add(drOperation)


            With drTechnology
                .Tech_ID = CLng(op.Key)
                ' Any exception while reading the caption leaves an empty caption, so one bad
                ' technology does not stop the report.
                Try
                    .Tech_Caption = tech.Caption
                Catch ex As Exception
                    .Tech_Caption = String.Empty
                End Try
                .Tech_Name = tech.Name
                .Tech_PostCode = tech.PostCode
                .Tech_TechnologyType = tech.TechnologyType
                .EndEdit()
            End With
            tblTech.Rows.Add(drTechnology)

            ' One parameter row is added for every parameter the technology enumerates, each
            ' tagged with the owning operation's key.
            For Each param In tech
                System.Windows.Forms.Application.DoEvents()

                'fill parameter row
                drParam = CType(tblPrm.NewRow, tblParameterRow)

                With drParam
                    .Param_ID = CLng(op.Key)
                    .Param_Caption = param.Caption
                    .Param_ClCode = CStr(param.ClCode)
                    .Param_Hidden = param.Hidden
                    .Param_Name = param.Name

                    'check value type
                    If ParamIsString(param) Then
                        Try
                            ' A string parameter with CL code 432 is read as a GUID and resolved
                            ' to an operation name; a bad GUID or failed lookup gives an empty
                            ' string rather than "-".
                            If param.ClCode = 432 Then
                                Try
                                    .Param_Value = BRIVORIO.KBMDAL.DataSets.SpeedFeeds.Utilities.GetOperationName(New System.Guid(CStr(param.Value)))
                                Catch ex As Exception
                                    .Param_Value = String.Empty
                                End Try
                            Else
                                ' CR/LF pairs become <br> so multi-line text keeps its breaks
                                ' where the value is rendered as HTML.
                                .Param_Value = Replace(CStr(param.Value), vbCrLf, "<br>")
                            End If
                        Catch ex As Exception
                            ' Any failure reading or converting a string value stores "-" as a
                            ' visible placeholder.
                            .Param_Value = "-"
                        End Try
                    End If

                    If ParamIsNumber(param) Then
                        Try

                            ' A value that CDbl cannot convert falls to the Catch and shows "-".
                            .Param_Value = FormatNumber(CDbl(param.Value))
                        Catch ex As Exception
                            .Param_Value = "-"
                        End Try
                    End If

                    If ParamIsEnum(param) Then
                        Try
                            .Param_Value = GetEnumValueName(tech, param)
                        Catch ex As Exception
                            .Param_Value = "Cannot Get Enum Value"
                        End Try
                    End If

                    .EndEdit()
                End With

                tblPrm.Rows.Add(drParam)

            Next

        Next

        ' AcceptChanges marks every added row as unchanged, so the tables start from a clean
        ' baseline with no pending inserts.
        tblOp.AcceptChanges()
        tblTech.AcceptChanges()
        tblPrm.AcceptChanges()

        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(mStrings)
            mStrings = Nothing
        Catch ex As Exception

        End Try
        ' If no operations were processed, tech, op and param are Nothing, and ReleaseComObject
        ' throws; the empty Catch blocks absorb that case.
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(tech)
            tech = Nothing
        Catch ex As Exception

        End Try
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(op)
            op = Nothing
        Catch ex As Exception

        End Try
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(param)
            param = Nothing
        Catch ex As Exception

        End Try
        Try
            tblPrm.Dispose()
        Catch ex As Exception

        End Try
        Try
            tblTech.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    'Filters Op Collection based on operation sorting in document
    Private Function GetOps() As ArrayList

        Dim ops As New ArrayList

        Dim op As Esprit.Operation = Nothing

        ' The selection rule depends on the document's machining mode; every path keeps only
        ' operations that are visible in the operation list and not suppressed.
        Select Case FrmReportSelector.AddInApp.espApplication.Document.MachiningMode
            Case EspritConstants.espMachiningMode.espMachiningModeLathe
                ' For grouped lathe output orders the ordering comes from a parameter code, as the
                ' inline comments name them; an output order not listed here returns an empty
                ' list.
                Select Case FrmReportSelector.AddInApp.espApplication.Document.LatheMachineSetup.NCOutputOrder
                    Case EspritConstants.espNCOutputOrder.espNCOutputOrderSpindleOperationGroup
                        Return Me.GetOpsByNCOutputOrder(797) '797  'Main OpSpindle
                    Case EspritConstants.espNCOutputOrder.espNCOutputOrderMainOperationGroup
                        Return Me.GetOpsByNCOutputOrder(793) '793  'Main OpSetup
                    Case EspritConstants.espNCOutputOrder.espNCOutputOrderSubOperationGroup
                        Return Me.GetOpsByNCOutputOrder(792) '792 'OpSetUp2
                    ' Sequential output keeps the document's own operation order.
                    Case EspritConstants.espNCOutputOrder.espNCOutputOrderSequential
                        For Each op In FrmReportSelector.AddInApp.espApplication.Document.Operations
                            If op.OperationListVisible = True Then
                                If op.Suppress = False Then
                                    ops.Add(op)
                                End If
                            End If
                        Next
                End Select

            ' Milling and mill-turn modes keep document order with no technology-type filtering.
            Case EspritConstants.espMachiningMode.espMachiningModeMill, EspritConstants.espMachiningMode.espMachiningModeMillMultiSided, EspritConstants.espMachiningMode.espMachiningModeMillTurn
                For Each op In FrmReportSelector.AddInApp.espApplication.Document.Operations
                    If op.OperationListVisible = True Then
                        If op.Suppress = False Then
                            ops.Add(op)
                        End If
                    End If
                Next

            ' Other machining modes drop operations whose technology is one of the post-op types
            ' listed below.
            Case Else
                Dim tmpTech As ValvaFen.Technology = Nothing
                For Each op In FrmReportSelector.AddInApp.espApplication.Document.Operations
                    tmpTech = CType(op.Technology, ValvaFen.Technology)
                    Select Case tmpTech.TechnologyType
                        Case EspritConstants.espTechnologyType.espTechPostOp_WireTransition_Gcode, _
                         EspritConstants.espTechnologyType.espTechPostOp_MachineSimPartPGM, _
                         EspritConstants.espTechnologyType.espTechPostOp_Kleinberg, _
                         EspritConstants.espTechnologyType.espTechPostOp_ToolCenterMachining, _
                         EspritConstants.espTechnologyType.espTechPostOp_FanucCoordinateTransformation
                            'Do not include post op ops
                        Case Else
                            If op.OperationListVisible = True Then
                                If op.Suppress = False Then
                                    ops.Add(op)
                                End If
                            End If
                    End Select
                Next
                ' tmpTech holds only the last technology read, so only that reference is released
                ' here.
                Try
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(tmpTech)
                    tmpTech = Nothing
                Catch ex As Exception

                End Try
        End Select

        Return ops
    End Function
    ''' <summary>
    ''' Two passes give the order. The first collects the distinct values of the given parameter
    ''' code and sorts them ascending. The second walks the operations once per value. Example: A=2,
    ''' B=1, C=2 gives values [2,1], sorted to [1,2], so the result is B, A, C, with document order
    ''' kept within equal values.
    ''' </summary>
    Private Function GetOpsByNCOutputOrder(ByVal CLCode As Integer) As ArrayList
        Dim i As Integer
        Dim CurrentNumber As Integer
        Dim HighestNumber As Integer
        ' An upper bound of -1 makes an empty array of length zero; ReDim Preserve below grows it
        ' by one slot per new value.
        Dim NumberList(-1) As Integer
        Dim NumberIndex As Integer = 0
        Dim op As Esprit.Operation
        Dim opsTemp As Microsoft.VisualBasic.Collection
        Dim opsFinal As New ArrayList
        Dim tmpTech As ValvaFen.Technology

        ' Only codes 792, 793 and 797 collect values; any other code leaves NumberList empty, so
        ' the method returns an empty list.
        Select Case CLCode

            Case 792, 793, 797
                For Each op In FrmReportSelector.AddInApp.espApplication.Document.Operations
                    tmpTech = CType(op.Technology, ValvaFen.Technology)
                    If tmpTech.HasClCode(CLCode.ToString) Then
                        CurrentNumber = CInt(tmpTech.Parameter(CLCode.ToString).Value)
                        If ArrayContainsInteger(NumberList, CurrentNumber) = False Then
                            ReDim Preserve NumberList(NumberIndex)
                            NumberList(NumberIndex) = CInt(CurrentNumber)
                            NumberIndex = NumberIndex + 1
                        End If
                    End If
                Next
        End Select

        System.Array.Sort(NumberList)
        opsTemp = New Microsoft.VisualBasic.Collection()
        ' With an empty NumberList, HighestNumber is -1 and the loop body never runs.
        HighestNumber = NumberList.GetLength(0) - 1
        For i = 0 To HighestNumber
            For Each op In FrmReportSelector.AddInApp.espApplication.Document.Operations
                tmpTech = CType(op.Technology, ValvaFen.Technology)
                ' Operations whose technology lacks the code are skipped, since they have no value
                ' to sort by.
                If Not tmpTech.HasClCode(CLCode.ToString) Then Continue For
                CurrentNumber = CInt(tmpTech.Parameter(CLCode.ToString).Value)
                If CurrentNumber = NumberList(i) Then
                    Try
                        ' The Collection is keyed by op.Key, so each operation can appear at most
                        ' once; an Add that throws, such as on a repeated key, is ignored.
                        opsTemp.Add(op, op.Key)
                    Catch ex As Exception

                    End Try
                End If
            Next
        Next
        ' Visibility and suppression are filtered after sorting, so hidden operations still
        ' contribute values to NumberList but never reach the result.
        For Each op In opsTemp
            If op.OperationListVisible = True Then
                If op.Suppress = False Then
                    opsFinal.Add(op)
                End If
            End If
        Next
        Return opsFinal
    End Function
    ''' <summary>
    ''' A linear scan of the array: Nothing or an empty array returns False, and ({3,5}, 5) returns
    ''' True.
    ''' </summary>
    Private Function ArrayContainsInteger(ByVal Nums() As Integer, ByVal Number As Integer) As Boolean
        If Nums IsNot Nothing Then
            For Each x As Integer In Nums
                If x = Number Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function
End Class
