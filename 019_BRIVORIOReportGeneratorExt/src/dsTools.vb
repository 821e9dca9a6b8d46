' Turns the tools of the host application's current document into two typed tables inherited from
' DataSetTools: one technology row for each kept tool, and one parameter row for each of that
' tool's parameters. The two are linked by a running ID that starts at 1. Fill reads the tools
' and, when the settings ask for tools in use only, drops tools the document reports as unused.
' The lookup methods then find the parameter row with code 498 whose value equals a given tool ID
' and return the technology row it belongs to, so Fill must run first or every lookup throws.
Imports BRIVORIO.KBMDAL.DataSets.SpeedFeeds
Imports EspritConstants
Imports BRIVORIO.ReportGeneratorExt.dsGeneral
Imports EspritTools
Imports ValvaFen

Friend Class dsTools
    Inherits DataSetTools
    Friend Sub New()
    End Sub
    Friend Sub Fill()
        Dim u As New BRIVORIO.KBMDAL.DataSets.SpeedFeeds.Utilities
        ' Lets pending window messages run before the loop over all tools.
        Application.DoEvents()
        Dim oTechnologyDT As DataSetTools.tblTechnologyDataTable = Nothing
        Dim oTechnologyDR As DataSetTools.tblTechnologyRow = Nothing
        Dim oParameterDT As DataSetTools.tblParameterDataTable = Nothing
        Dim oParameterDR As DataSetTools.tblParameterRow = Nothing
        oTechnologyDT = Me.tblTechnology
        oParameterDT = Me.tblParameter
        Dim oTech As ValvaFen.Technology = Nothing
        Dim tcount As Integer
        Dim oTools As EspritTools.Tools = Nothing
        Dim oParam As ValvaFen.Parameter = Nothing
        oTools = FrmReportSelector.AddInApp.espApplication.Document.Tools
        tcount = oTools.Count
        Dim tt As Integer
        Dim keep As Boolean = False
        Dim rslt As Integer = 1
        ' Tools are indexed from 1 to Count. rslt counts only kept tools, so IDs stay consecutive:
        ' if tools 1 and 3 are kept and 2 is skipped, they get IDs 1 and 2.
        For tt = 1 To tcount
            oTech = oTools.Item(tt)
            If FrmReportSelector.AddInApp.Settings.ToolsInUseOnly Then
                keep = FrmReportSelector.AddInApp.espApplication.Document.ToolInUse(oTech)
            Else
                keep = True
            End If
            If keep Then
                oTechnologyDR = oTechnologyDT.NewRow
                With oTechnologyDR
                    .Tech_ID = rslt
                    Try
                        ' A caption that cannot be read becomes an empty string instead of
                        ' stopping the fill.
                        .Tech_Caption = oTech.Caption
                    Catch ex As Exception
                        .Tech_Caption = ""
                    End Try
                    ' The lookup methods below match tool IDs against parameters with code 498.
                    .Tech_Name = CType(oTech.Item("498").Value, String)
                    .Tech_PostCode = oTech.PostCode
                    .Tech_TechnologyType = oTech.TechnologyType
                    .EndEdit()
                End With
                oTechnologyDT.Rows.Add(oTechnologyDR)
                For Each oParam In oTech
                    oParameterDR = oParameterDT.NewRow
                    With oParameterDR
                        ' Param_ID repeats the technology's Tech_ID, which is how each parameter
                        ' is tied back to its tool.
                        .Param_ID = rslt
                        .Param_Caption = oParam.Caption
                        .Param_ClCode = oParam.ClCode
                        .Param_Hidden = oParam.Hidden
                        .Param_Name = oParam.Name
                        ' The three type checks run one after another. A later match overwrites an
                        ' earlier value, and a parameter that matches none is added with no
                        ' Param_Value set.
                        If Utilities.ParamIsString(oParam) Then
                            ' Code 420 holds a GUID string that is turned into a tool material
                            ' name. A bad GUID or a failed lookup gives "-".
                            If oParam.ClCode = 420 Then
                                Try
                                    .Param_Value = u.GetToolMaterialName(New Guid(CType(oParam.Value, String)))
                                Catch ex As Exception
                                    .Param_Value = "-"
                                End Try
                            Else
                                Try
                                    ' Line breaks become <br> tags so multi-line text keeps its
                                    ' breaks when shown as HTML.
                                    .Param_Value = Replace(CType(oParam.Value, String), vbCrLf, "<br>")
                                Catch ex As Exception
                                    .Param_Value = "-"
                                End Try
                            End If

                        End If
                        If Utilities.ParamIsNumber(oParam) Then
                            Try
                                .Param_Value = Utilities.FormatNumber(CType(oParam.Value, Double))
                            Catch ex As Exception
                                .Param_Value = "-"
                            End Try
                        End If
                        If Utilities.ParamIsEnum(oParam) Then
                            Try
                                .Param_Value = Utilities.GetEnumValueName(oTech, oParam)
                            Catch ex As Exception
                                .Param_Value = "Cannot Get Enum Value"
                            End Try
                        End If
                        .EndEdit()
                    End With
                    oParameterDT.Rows.Add(oParameterDR)
                Next
                rslt = rslt + 1
            End If
        Next
        oTechnologyDT.AcceptChanges()
        oParameterDT.AcceptChanges()
        Try
            ' Only the last tool and parameter left by the loops are released here. If no tool was
            ' kept, oParam is still Nothing, so its release throws and the error is swallowed.
            Runtime.InteropServices.Marshal.ReleaseComObject(oTech)
            oTech = Nothing
        Catch ex As Exception
        End Try
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(oTools)
            oTools = Nothing
        Catch ex As Exception
        End Try
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(oParam)
            oParam = Nothing
        Catch ex As Exception
        End Try
        Try
            oParameterDT.Dispose()
        Catch ex As Exception
        End Try
        Try
            oTechnologyDT.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Public Function GetDataRowViewByToolID(ToolId As String) As System.Data.DataRowView
        Dim DV_Tech As DataView = Me.tblTechnology.DefaultView
        Dim DV_Param As DataView = Me.tblParameter.DefaultView
        ' Single quotes are doubled so the ID can sit inside a quoted filter literal, e.g. T1'A
        ' becomes 'T1''A'.
        ToolId = Replace(ToolId, "'", "''")
        ' The filter is set on the table's shared DefaultView, so it stays in effect for any other
        ' user of that view after this returns.
        DV_Param.RowFilter = "Param_Value = '" & ToolId & "' And Param_CLCode = 498"
        Dim DRV_Param As DataRowView
        Dim TechId As Integer
        If DV_Param.Count = 0 Then
            Throw New Exception("Tool Id Not Found")
        Else
            DRV_Param = DV_Param(0)
            ' The first matching parameter wins, and its Param_ID is the Tech_ID of the tool it
            ' belongs to.
            TechId = DRV_Param.Item("Param_ID")
            DV_Tech.RowFilter = "Tech_ID = " & TechId
            If DV_Tech.Count = 0 Then
                Throw New Exception("Technology not found for Tool Id ")
            End If
            Try
                Return DV_Tech(0)
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Does the same lookup as GetDataRowViewByToolID, but returns the technology row and a
    ''' parameter view through ByRef arguments. If it throws, RetVal_ParamDV has already been set
    ''' and is left filtered on the tool ID.
    ''' </summary>
    Public Sub GetByToolID(ByVal ToolId As String, ByRef RetVal_TechDRV As DataRowView, ByRef RetVal_ParamDV As DataView)
        Dim TechId As Integer
        Dim DRV_Param As DataRowView
        Dim DV_Tech As DataView = Nothing
        Dim DRV_Tech As DataRowView = Nothing
        Dim DV_Param As DataView = Nothing
        DV_Tech = Me.tblTechnology.DefaultView
        RetVal_ParamDV = Me.tblParameter.DefaultView
        ToolId = Replace(ToolId, "'", "''")
        RetVal_ParamDV.RowFilter = "Param_Value = '" & ToolId & "' And Param_CLCode = 498"
        If RetVal_ParamDV.Count = 0 Then
            Throw New Exception("Tool Id Not Found")
        Else
            DRV_Param = RetVal_ParamDV(0)
            TechId = DRV_Param.Item("Param_ID")
            DV_Tech.RowFilter = "Tech_ID = " & TechId
            If DV_Tech.Count = 0 Then
                Throw New Exception("Technology not found for Tool Id ")
            End If
            Try
                RetVal_TechDRV = DV_Tech(0)
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        End If
        ' Once the tool is found, the parameter view is filtered again to all of that technology's
        ' parameters, e.g. TechId 3 gives Param_ID = '3'.
        RetVal_ParamDV.RowFilter = "Param_ID = '" & TechId & "'"
    End Sub

End Class
