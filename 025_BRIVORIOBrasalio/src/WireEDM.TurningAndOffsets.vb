' Keeps the wire EDM technology page consistent by hiding, showing and refilling parameters, each
' addressed by a numeric parameter code on the shared BaseTech instance, which every routine reads
' with GetValue and changes with SetValue, SetHiddenStatus, SetGroupStatus or enumeration setters.
' CUT20 support runs in two steps: CheckIfCUT20 and GetCUT20TechfilePath read the current-user
' registry key, SetTechnologyFileListCUT20 lists the .TEC files found there, and
' ImportDataFromCUT20Tec copies per-group offsets from the chosen file into parameter slots.
' GetMinMaxOffset later scans those same slots, using GetPassOffsetType to keep G40 or G41/G42
' passes apart. The turn-face helpers keep the index angle and the number of operations in step
' with each other.
Partial Public Class WireEDM

#Region "TURNING"

    Public Shared Sub InitializeCMDFileParametersLorvalor(ByRef BaseTech As BaseTech, ByVal OperationType As Int16)

        ' The CMD File group status is set False when the CMD check succeeds and True when it
        ' fails, and parameter 5027 is touched only in the first case.
        If (ProcessCMDFileCTLorvalor(BaseTech)) Then 'if CMD file exists
            BaseTech.SetGroupStatus(False, "CMD File")
            If SequentialGOPModeCTLorvalor(BaseTech) Then 'Check if Sequential GOP Mode
                ' Parameter 5027 stays visible only in sequential GOP mode; every other result
                ' hides it.
                BaseTech.SetHiddenStatus(5027, False)
            Else
                BaseTech.SetHiddenStatus(5027, True)
            End If

        Else 'if CMD file does not exist
            BaseTech.SetGroupStatus(True, "CMD File")
        End If


    End Sub

    ''' <summary>
    ''' Decides whether the per-cut retract settings apply, then hands the remaining layout work to
    ''' RetractFinalCut or RetractBetweenCuts.
    ''' </summary>
    Public Shared Sub ShowHideRetractBetweenCuts(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        ' Stays False for any operation type not listed below, so those types always take the
        ' retract-between-cuts branch.
        Dim CodeBehind As Boolean = False

        Select Case OperationType
            Case Contour2Axis 'Profile
                ' A single-pass profile hides the between-cuts retract when 5224 equals 1, unless
                ' land-and-taper is on and both group counts 5001 and 5011 are zero or more.
                If Only1Pass And CInt(BaseTech.GetValue(5224)) = 1 Then
                    CodeBehind = True
                    If IsLandAndTaper And CInt(BaseTech.GetValue(5001)) > -1 And CInt(BaseTech.GetValue(5011)) > -1 Then
                        CodeBehind = False
                    End If
                End If
            Case Contour4Axis 'tapper
                If Only1Pass And CInt(BaseTech.GetValue(5224)) = 3 Then
                    CodeBehind = True
                End If
            Case Pocket2Axis, Pocket4Axis 'Wire cut, Turn Face
                ' Pocket types use only the closed group count in 5001; a value of 0 or 1, or any
                ' negative value, takes the final-cut-only branch.
                If CInt(BaseTech.GetValue(5001)) <= 1 Then
                    CodeBehind = True
                End If

        End Select

        'Now hide or show Retract between cuts value.
        If CodeBehind Then
            ' Both retract fields are hidden together with the separator before RetractFinalCut is
            ' called.
            BaseTech.SetHiddenStatus(5235, True)
            BaseTech.SetHiddenStatus(5231, True)
            BaseTech.SetSeperatorStatus(True, "RetractSeparator")
            RetractFinalCut(BaseTech, OperationType)

        Else
            BaseTech.SetHiddenStatus(5235, False)
            ' Only 5235 is shown here; the visibility of 5231 is left to RetractBetweenCuts.
            RetractBetweenCuts(BaseTech, OperationType, vbFalse)
            BaseTech.SetSeperatorStatus(False, "RetractSeparator")

        End If

    End Sub

    ''' <summary>
    ''' This method hides or shows the initial parameters group depending on the technology type.
    ''' </summary>
    ''' <param name="BaseTech">base technology instance</param>
    ''' <remarks></remarks>
    Public Shared Sub HideInitialParameters(ByRef BaseTech As BaseTech)

        ' No open document means there is no operation list to match against, so nothing changes.
        If BaseTech.Document Is Nothing Then
            Exit Sub
        End If

        Dim IOperation As Esprit.Operation
        Dim ITechnology As ValvaFen.Technology

        For i As Integer = 1 To BaseTech.Document.Operations.Count
            IOperation = BaseTech.Document.Operations.Item(i)
            ' Operation keys are compared as integers with OpNumber; every matching operation is
            ' handled, and the last match decides the group status.
            If CInt(IOperation.Key) = BaseTech.OpNumber Then
                ITechnology = DirectCast(IOperation.Technology, ValvaFen.Technology)
                ' Technology types 574 and 581 set the Initial group status False; every other
                ' type sets it True.
                If ITechnology.TechnologyType = 574 Or ITechnology.TechnologyType = 581 Then
                    BaseTech.SetGroupStatus(False, "Initial")
                Else
                    BaseTech.SetGroupStatus(True, "Initial")
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Copies the value at CLCodeValue into the slot 11 codes higher, for example 601 into 612.
    ''' </summary>
    Public Shared Sub Talvevio123AutoFill(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer)
        'Autofill OPEn Talvevio Group
        BaseTech.SetValue(CLCodeValue + 11, BaseTech.GetValue(CLCodeValue))
    End Sub
    ''' <summary>
    ''' This method imports data from CUT20 Technology data to its corresponding ESPRIT Talvevio parameters
    ''' </summary>
    ''' <param name="BaseTech">Basetechnology instance</param>
    ''' <param name="TechFileName"> Selected technology from Technology List</param>
    ''' <param name="CLCodeValue">Either (602)Open Talvevio Technology or (601)Closed Talvevio Technology</param>
    ''' <remarks></remarks>
    Public Shared Sub ImportDataFromCUT20Tec(ByRef BaseTech As BaseTech, ByVal TechFileName As String, ByVal CLCodeValue As Integer)
        ' Exits without changes when there is no document, the CUT20 check fails, the registry
        ' path is missing or the .TEC file does not exist.
        If BaseTech.Document Is Nothing Then
            Exit Sub
        End If
        ''Check if CUT20 Technology has been used
        If CheckIfCUT20(BaseTech) Then
            Dim FileDir As IO.Stream = Nothing
            Dim CUT20Technologyfilepath As String
            CUT20Technologyfilepath = GetCUT20TechfilePath(BaseTech)
            If (Not CUT20Technologyfilepath Is Nothing) Then
                ' The list entry holds the bare file name, so the folder and the .TEC extension
                ' are added back here.
                TechFileName = CUT20Technologyfilepath & "\" & TechFileName & ".TEC"
                If (Not System.IO.File.Exists(TechFileName)) Then
                    Exit Sub
                End If
                'Reading technology data from CUT20 Technology
                Dim AllBytes() As Byte = System.IO.File.ReadAllBytes(TechFileName) 'Get all bytes
                Dim NumberofGOPforTec As Integer
                Dim GOPcount As Integer
                NumberofGOPforTec = 0
                ' The file is treated as 71-byte records with three leading records before the
                ' groups. A 497-byte file gives 497/71 = 7, minus 3, so 4 groups. The division is
                ' floating point, and assigning the result to an Integer rounds it.
                NumberofGOPforTec = (AllBytes.Length / 71) - 3
                If (CLCodeValue = 602) Then
                    ' The count is stored one lower, so 4 groups become 3. GetMinMaxOffset adds
                    ' that stored value to its start slot and loops inclusively, which covers all
                    ' 4 slots.
                    BaseTech.SetValue(5011, NumberofGOPforTec - 1)
                Else
                    BaseTech.SetValue(5001, NumberofGOPforTec - 1)
                End If

                Dim Data As String = ""
                Dim Offset As Double = 0
                For GOPcount = 1 To NumberofGOPforTec
                    ' Bytes 22 and 21 of each record are joined high byte first. Raw bytes 0x10
                    ' and 0x27 give "2710", which HexToDec turns into 10000.
                    Data = String.Format("{0:X2}", AllBytes((71 * (3 + GOPcount - 1)) + 22)) + String.Format("{0:X2}", AllBytes((71 * (3 + GOPcount - 1)) + 21))
                    ' Dividing by 10000 turns the raw value 10000 into 1; for unit code 70 this
                    ' becomes 1/25.4, rounded to 0.03937.
                    Offset = HexToDec(Data) / 10000
                    If (BaseTech.Document.SystemUnit = 70) Then
                        'convert from micron to inch
                        Offset = Math.Round(Offset / 25.4, 5)
                    Else
                        'convert from micron to mm
                        Offset = Math.Round(Offset, 3)
                    End If
                    If (CLCodeValue = 602) Then
                        ' For open groups, GOP n writes its number to 5125+n, its offset to 5147+n
                        ' and its number again to 5192+n. The offsets therefore start at 5148, the
                        ' first slot GetMinMaxOffset reads for the opening group.
                        BaseTech.SetValue(5125 + GOPcount, GOPcount)
                        BaseTech.SetValue(5147 + GOPcount, Offset)
                        BaseTech.SetValue(5192 + GOPcount, GOPcount)
                    Else
                        ' For closed groups the same three values go to 5070+n, 5092+n and 5180+n,
                        ' so the offsets start at 5093.
                        BaseTech.SetValue(5070 + GOPcount, GOPcount)
                        BaseTech.SetValue(5092 + GOPcount, Offset)
                        BaseTech.SetValue(5180 + GOPcount, GOPcount)
                    End If
                Next
                'Reset offset value to 0 when open talvevio gop 1 is empty
                For GOPcount = NumberofGOPforTec + 1 To 4
                    If (CLCodeValue = 602) Then
                        BaseTech.SetValue(5125 + GOPcount, 0)
                        BaseTech.SetValue(5147 + GOPcount, 0)
                        BaseTech.SetValue(5192 + GOPcount, 0)
                    Else
                        BaseTech.SetValue(5070 + GOPcount, 0)
                        BaseTech.SetValue(5092 + GOPcount, 0)
                        BaseTech.SetValue(5180 + GOPcount, 0)
                    End If
                Next
                'Default Pass Offset Value and Brightness to 96
                If (CLCodeValue = 602) Then
                    ' The slot just below the first group number is always set to 96, whatever the
                    ' file contains.
                    BaseTech.SetValue(5125, 96)
                Else
                    BaseTech.SetValue(5070, 96)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' This method returns a string to convert from HEX to DEC
    ''' </summary>
    ''' <param name="value">Gop parameters(GopNumber,Offset) in Hexadecimal format </param>
    ''' <returns>converted values</returns>
    ''' <remarks></remarks>
    Public Shared Function HexToDec(ByVal value As String) As Long
        ' Parses the string as base 16, so "01A4" gives 420; an empty or non-hex string makes
        ' Convert throw.
        Return Convert.ToInt64(value, 16)
    End Function

    ''' <summary>
    ''' This method fills the technology list for CUT20 Technology
    ''' </summary>
    ''' <param name="BaseTech">Base technology instance</param>
    ''' <remarks></remarks>
    Public Shared Sub SetTechnologyFileListCUT20(ByRef BaseTech As BaseTech)
        ' When the registry gives no path, 601 and 602 are still unhidden but their lists are not
        ' rebuilt.
        Dim CUT20Technologyfilepath As String
        CUT20Technologyfilepath = GetCUT20TechfilePath(BaseTech)

        BaseTech.SetHiddenStatus(601, False)
        BaseTech.SetHiddenStatus(602, False)
        If (Not CUT20Technologyfilepath Is Nothing) Then
            Dim m_dirInfo As New System.IO.DirectoryInfo(CUT20Technologyfilepath)
            Dim filterExt As String = "*.TEC"
            Dim entries As New System.Collections.Generic.List(Of ValvaFen.NameValuePair)

            If m_dirInfo.Exists Then
                Dim todoFiles() As System.IO.FileInfo = m_dirInfo.GetFiles(filterExt)
                ' A blank first entry lets the combo show no selection.
                Dim entry As New ValvaFen.NameValuePair
                entry.Name = ""
                entry.Value = ""
                entries.Add(entry)

                Dim file As System.IO.FileInfo
                For Each file In todoFiles
                    ' Removes the last four characters, the ".TEC" suffix matched by the filter,
                    ' so "ABC.TEC" is listed as "ABC".
                    entry.Name = Mid(file.Name, 1, Len(file.Name) - 4)
                    entry.Value = Mid(file.Name, 1, Len(file.Name) - 4)
                    entries.Add(entry)
                Next file

                ' The open (602) and closed (601) selectors are given the same file list.
                BaseTech.SetDynamicEnumeration(602, entries.ToArray)
                BaseTech.SetDynamicEnumeration(601, entries.ToArray)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This method gets the CUT20 Technology filepath
    ''' </summary>
    ''' <param name="BaseTech">Base technology instance</param>
    ''' <returns>CUT20Technologyfilepath</returns>
    ''' <remarks></remarks>
    Public Shared Function GetCUT20TechfilePath(ByRef BaseTech As BaseTech) As String
        Dim CUT20Technologykey As Microsoft.Win32.RegistryKey = Nothing
        ' Returns Nothing when the CUT20RegistryPath subkey is missing under the current user; the
        ' BaseTech argument is not used.
        CUT20Technologykey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CUT20RegistryPath)

        Dim CUT20TechnologyPath As String = Nothing
        If (Not CUT20Technologykey Is Nothing) Then
            ' The key is closed right after reading "Path", so each call reopens the registry.
            CUT20TechnologyPath = CUT20Technologykey.GetValue("Path")
            CUT20Technologykey.Close()
        End If
        Return CUT20TechnologyPath
    End Function

    ''' <summary>
    ''' This method checks if CUT20 Technology is used
    ''' </summary>
    ''' <param name="BaseTech">Base technology instance</param>
    ''' <returns>CUT20Technologystatus</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckIfCUT20(ByRef BaseTech As BaseTech) As Boolean
        Dim CUT20Technologystatus As Boolean = False
        ' Only the five listed technology types can report CUT20; any other type returns False
        ' without reading the registry.
        If (BaseTech.Technology.TechnologyType = 377 Or _
              BaseTech.Technology.TechnologyType = 378 Or _
              BaseTech.Technology.TechnologyType = 376 Or _
              BaseTech.Technology.TechnologyType = 596 Or _
              BaseTech.Technology.TechnologyType = 581) Then
            Dim CUT20Technologykey As Microsoft.Win32.RegistryKey = Nothing
            CUT20Technologykey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CUT20RegistryPath)
            If (Not CUT20Technologykey Is Nothing) Then
                Dim StatusValue As String = CUT20Technologykey.GetValue("Status")
                CUT20Technologykey.Close()
                ' Returns True only when the Status value is exactly "ON"; a missing value or any
                ' other text gives False.
                If StatusValue = "ON" Then
                    CUT20Technologystatus = True
                End If
            End If
        End If
        Return CUT20Technologystatus
    End Function

    Public Shared Sub HideLandAndTaperForOpenTalvevio(ByRef BaseTech As BaseTech)

    End Sub

    ''' <summary>
    ''' In this sub procedure if total degrees(5401) = 0 or 360,number of operation is set to 1.
    ''' if total degrees is other than 0 and 360,then number of operation =360/total degrees.
    ''' </summary>
    ''' <param name="BaseTech"></param>
    ''' <remarks></remarks>
    Public Shared Sub TurnFaceGetNumberOfOperation(ByRef BaseTech As BaseTech)
        Dim IndexAngle As Double
        Dim NumberOfOperation As Integer
        ' The sign is dropped, so -90 is treated the same as 90.
        IndexAngle = Math.Abs(CDbl(BaseTech.GetValue(5401)))
        If (IndexAngle > 0 And IndexAngle < 360) Then
            ' 360 divided by the angle is rounded to whole operations, and the angle is then
            ' recomputed from that count. For 50 degrees, 360/50 = 7.2 rounds to 7 operations, and
            ' the angle is rewritten as 360/7, about 51.43.
            NumberOfOperation = CInt(360 / IndexAngle)
            IndexAngle = CDbl(360 / NumberOfOperation)
            BaseTech.SetValue(5401, IndexAngle)
            BaseTech.SetValue(5402, NumberOfOperation)
            'Check for index angle valid or not
            WireEDMErrorChecking.CheckIndexAngleValidity(BaseTech)
        ElseIf (IndexAngle = 0 Or IndexAngle = 360) Then
            NumberOfOperation = 1
            BaseTech.SetValue(5402, NumberOfOperation)
        End If

    End Sub


    ''' <summary>
    ''' In this function, if the number of operation is 1 or 0 then Index angle is 0 ,respectively total degree=0.
    '''  if number of operation is 2 or more,then index angle is 360/nop,respectively total degree =360/nop.
    ''' </summary>
    ''' <param name="BaseTech"></param>
    ''' <remarks></remarks>
    Public Shared Sub TurnFaceGetIndexAngle(ByRef BaseTech As BaseTech)
        Dim IndexAngle As Double
        Dim NumberOfOperation As Integer

        ' The operation count in 5402 drives the index angle in 5401; TurnFaceGetNumberOfOperation
        ' is its inverse.
        NumberOfOperation = CInt(BaseTech.GetValue(5402))
        ' Zero is turned into one operation with a 0-degree angle.
        If (NumberOfOperation = 0) Then
            NumberOfOperation = 1
            IndexAngle = 0
            BaseTech.SetValue(5401, IndexAngle)
            BaseTech.SetValue(5402, NumberOfOperation)
        ElseIf (NumberOfOperation < 0) Then
            ' A negative count only has its sign removed here, and the angle is left for a later
            ' call to recompute.
            NumberOfOperation = Math.Abs(NumberOfOperation)
            BaseTech.SetValue(5402, NumberOfOperation)

        Else

            ' Four operations give 90 degrees. A single operation gives 360, which is stored as 0
            ' to match the 0-or-360 rule in TurnFaceGetNumberOfOperation.
            IndexAngle = CDbl(360 / NumberOfOperation)
            If (IndexAngle = 360) Then
                IndexAngle = 0
            End If
            BaseTech.SetValue(5401, IndexAngle)

        End If
        ' The validity check runs on every branch, after the values have been written.
        WireEDMErrorChecking.CheckIndexAngleValidity(BaseTech)

    End Sub

    ''' <summary>
    ''' Returns the pass offset type  
    ''' </summary>
    ''' <param name="BaseTech">base technology instance</param>
    ''' <param name="PassIndex">Pass index</param>
    ''' <returns> 1 to represent G41/G42 or 0 for G40</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetPassOffsetType(ByRef BaseTech As BaseTech, ByVal PassIndex As Integer) As Integer
        Dim PassOffsetType As Integer

        ' When parameter 5252 exists and is True, every pass counts as G41/G42, whatever 549
        ' holds.
        If BaseTech.CLExists(5252) And CBool(BaseTech.GetValue(5252)) Then
            PassOffsetType = 1
        Else
            Select Case CInt(BaseTech.GetValue(549))
                Case 1
                    PassOffsetType = 1
                Case 0
                    PassOffsetType = 0
                Case Else 'pass type is based on Number of Profile Passes
                    ' With 549 = 4, pass indexes 0 to 2 count as G41/G42 and index 3 onward as
                    ' G40; only the last 549 minus 2 passes and beyond fall to G40.
                    If PassIndex <= CInt(BaseTech.GetValue(549)) - 2 Then
                        PassOffsetType = 1
                    Else
                        PassOffsetType = 0
                    End If
            End Select
        End If

        GetPassOffsetType = PassOffsetType
    End Function

    Public Shared Function GetMinOffset(ByRef BaseTech As BaseTech, ByVal OperationType As Int16) As Double
        ' The six wrappers below differ only in the Min/Max and offset-type strings they pass to
        ' GetMinMaxOffset.
        GetMinOffset = GetMinMaxOffset(BaseTech, OperationType, "Min", "Any")
    End Function

    Public Shared Function GetMinG40Offset(ByRef BaseTech As BaseTech, ByVal OperationType As Int16) As Double
        GetMinG40Offset = GetMinMaxOffset(BaseTech, OperationType, "Min", "G40")
    End Function

    Public Shared Function GetMinG41G42Offset(ByRef BaseTech As BaseTech, ByVal OperationType As Int16) As Double
        GetMinG41G42Offset = GetMinMaxOffset(BaseTech, OperationType, "Min", "G41G42")
    End Function

    Public Shared Function GetMaxOffset(ByRef BaseTech As BaseTech, ByVal OperationType As Int16) As Double
        GetMaxOffset = GetMinMaxOffset(BaseTech, OperationType, "Max", "Any")
    End Function

    Public Shared Function GetMaxG40Offset(ByRef BaseTech As BaseTech, ByVal OperationType As Int16) As Double
        GetMaxG40Offset = GetMinMaxOffset(BaseTech, OperationType, "Max", "G40")
    End Function

    Public Shared Function GetMaxG41G42Offset(ByRef BaseTech As BaseTech, ByVal OperationType As Int16) As Double
        GetMaxG41G42Offset = GetMinMaxOffset(BaseTech, OperationType, "Max", "G41G42")
    End Function

    ''' <summary>
    ''' Returns the min or max offset
    ''' </summary>
    ''' <param name="BaseTech">base technology instance</param>
    ''' <param name="OperationType">operation type</param>
    ''' <param name="GetMinOrMax">min or max</param>
    '''  <param name="OffsetType"> G40/G41G42</param>
    ''' <returns> min or max depending on  user choice of GetMinOrMax</returns>
    ''' <remarks></remarks>
    Public Shared Function GetMinMaxOffset(ByRef BaseTech As BaseTech, ByVal OperationType As Int16, ByVal GetMinOrMax As String, ByVal OffsetType As String) As Double
        ' Returns the largest or smallest absolute offset over the relevant pass slots, optionally
        ' filtered by G40 or G41/G42 pass type. The strings must be exactly "Min" or "Max" and
        ' "Any", "G40" or "G41G42", since any other text leaves the result at its start value.
        Dim i As Integer
        Dim offset As Double = 0.0
        Dim GopCount As Integer, StartNode As Integer
        Select Case GetMinOrMax 'initialize offset
            Case "Max" : offset = 0.0
            ' The start value 99999 is what "Min" returns when no slot matches the filter, while
            ' "Max" returns 0 in that case.
            Case "Min" : offset = 99999
        End Select

        Select Case OperationType
            Case Contour2Axis 'Profile

                'get opening group offsets
                GopCount = BaseTech.GetValue(5011)
                ' When 5243 is set, the scan starts one slot later and covers one slot fewer. With
                ' 5011 = 3 it reads 5148 to 5151 normally, or 5149 to 5151 when 5243 is set.
                If BaseTech.GetValue(5243) Then 'compensate if opening group exists
                    StartNode = 5149 'opening group first offset
                    GopCount = GopCount - 1
                Else
                    StartNode = 5148 'first pass offset
                End If

                ' The loop bound is inclusive, so a stored count c reads c+1 slots;
                ' ImportDataFromCUT20Tec stores the group count minus one for this reason.
                For i = StartNode To StartNode + GopCount
                    'check offset type
                    Select Case OffsetType
                        Case "Any"
                            Select Case GetMinOrMax
                                Case "Max" : offset = System.Math.Max(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                Case "Min" : offset = System.Math.Min(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                            End Select
                        Case "G41G42"
                            '-check per-pass for G41/G42 offset
                            If GetPassOffsetType(BaseTech, i - 5148) = 1 Then 'G41G42 offset
                                Select Case GetMinOrMax
                                    Case "Max" : offset = System.Math.Max(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                    Case "Min" : offset = System.Math.Min(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                End Select
                            End If
                        Case "G40"
                            '-check per-pass for G40 offset
                            If GetPassOffsetType(BaseTech, i - 5148) = 0 Then 'G40 offset
                                Select Case GetMinOrMax
                                    Case "Max" : offset = System.Math.Max(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                    Case "Min" : offset = System.Math.Min(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                End Select
                            End If
                    End Select
                Next i

                'get normal offsets
                GopCount = BaseTech.GetValue(5001)
                ' The closed group follows the same rule using 5001, flag 5242 and the start slots
                ' 5093/5094.
                If BaseTech.GetValue(5242) Then 'compensate if opening group exists
                    StartNode = 5094
                    GopCount = GopCount - 1
                Else
                    StartNode = 5093 'first pass offset
                End If

                For i = StartNode To StartNode + GopCount
                    'check offset type
                    Select Case OffsetType
                        Case "Any"
                            Select Case GetMinOrMax
                                Case "Max" : offset = System.Math.Max(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                Case "Min" : offset = System.Math.Min(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                            End Select
                        Case "G41G42"
                            '-check per-pass for G41/G42 offset
                            If GetPassOffsetType(BaseTech, i - 5093) = 1 Then 'G41G42 offset
                                Select Case GetMinOrMax
                                    Case "Max" : offset = System.Math.Max(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                    Case "Min" : offset = System.Math.Min(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                End Select
                            End If
                        Case "G40"
                            '-check per-pass for G40 offset
                            If GetPassOffsetType(BaseTech, i - 5093) = 0 Then 'G40 offset
                                Select Case GetMinOrMax
                                    Case "Max" : offset = System.Math.Max(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                    Case "Min" : offset = System.Math.Min(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                End Select
                            End If
                    End Select
                Next i
            ' These types have no opening-group scan and always start at 5093 with no start-slot
            ' shift.
            Case Contour4Axis, Pocket2Axis, Pocket4Axis, TurnWhileBurn, TurnContour, TurnFace
                'get normal offsets
                GopCount = BaseTech.GetValue(5001)
                For i = 5093 To 5093 + GopCount
                Select Case OffsetType
                    Case "Any"
                        Select Case GetMinOrMax
                            Case "Max" : offset = System.Math.Max(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                            Case "Min" : offset = System.Math.Min(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                        End Select
                    Case "G41G42"
                        '-check per-pass for G41/G42 offset
                        If GetPassOffsetType(BaseTech, i - 5093) = 1 Then 'G41G42 offset
                            Select Case GetMinOrMax
                                Case "Max" : offset = System.Math.Max(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                Case "Min" : offset = System.Math.Min(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                            End Select
                        End If
                    Case "G40"
                        '-check per-pass for G40 offset
                        If GetPassOffsetType(BaseTech, i - 5093) = 0 Then 'G40 offset
                            Select Case GetMinOrMax
                                Case "Max" : offset = System.Math.Max(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                                Case "Min" : offset = System.Math.Min(offset, System.Math.Abs(CDbl(BaseTech.GetValue(i))))
                            End Select
                        End If
                End Select
                Next i
        End Select


        GetMinMaxOffset = offset
    End Function

    ''' <summary>
    ''' Handles the changing of offset value
    ''' </summary>
    ''' <param name="BaseTech">base technology instance</param>
    ''' <param name="OperationType">operation type</param>
    ''' <remarks></remarks>
    Public Shared Sub OffsetChanged(ByRef BaseTech As BaseTech, ByVal OperationType As Int16)
        ' Re-runs the retract, entry, exit and entry/exit radius checks, since each of them
        ' depends on the current offsets.
        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5231, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5232, OperationType)

        WireEDMErrorChecking.CheckForEntryError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)
        WireEDMErrorChecking.CheckForEntryExitRadiusValidity(BaseTech, 226, OperationType)
        WireEDMErrorChecking.CheckForEntryExitRadiusValidity(BaseTech, 5239, OperationType)
    End Sub


    ''' <summary>
    ''' Checks if the selected thread starts at an angle
    ''' </summary>
    ''' <param name="BaseTech">Basetechnology instance</param>
    ''' <remarks></remarks>
    Public Shared Function IsThreadAtAnAngle(ByRef BaseTech As BaseTech) As Boolean
        Dim _isThreadAtAnAngle As Boolean = False
        Dim ruled As Esprit.RuledFeature
        Dim P1 As EspritFeatures.IComRuledFeature
        Dim P2 As EspritFeatures.IComRuledFeature
        ' Returns False when no feature is selected.
        If BaseTech.Technology.Feature Is Nothing Then
            Return _isThreadAtAnAngle
        End If
        Dim SelectedfeatureSet As Esprit.FeatureSet = TryCast(BaseTech.Technology.Feature, Esprit.FeatureSet)

        If Not SelectedfeatureSet Is Nothing Then
            ' The type of the first item decides the path. If it is not a ruled feature, the set
            ' is not scanned and the result is False.
            ruled = TryCast(SelectedfeatureSet(1), Esprit.RuledFeature)
            If Not ruled Is Nothing Then
                For j As Integer = 1 To SelectedfeatureSet.Count
                    ruled = TryCast(SelectedfeatureSet(j), Esprit.RuledFeature)
                    P1 = ruled.ComGraphicObject
                    ' A thread counts as angled only when both the lower and upper thread points
                    ' are set, and the first such feature ends the scan.
                    If ((Not P1.LowerThreadPoint Is Nothing) And (Not P1.UpperThreadPoint Is Nothing)) Then
                        _isThreadAtAnAngle = True
                        Exit For
                    End If
                Next
            End If
        Else

            ruled = TryCast(BaseTech.Technology.Feature, Esprit.RuledFeature)
            If Not ruled Is Nothing Then
                P2 = ruled.ComGraphicObject
                If ((Not P2.LowerThreadPoint Is Nothing) And (Not P2.UpperThreadPoint Is Nothing)) Then
                    _isThreadAtAnAngle = True
                End If
            End If

        End If

        Return _isThreadAtAnAngle
    End Function

    ''' <summary>
    ''' This methos sets the enumerations for the combobox (entry explorations)
    ''' </summary>
    ''' <param name="BaseTech">basetechnology instance</param>
    ''' <param name="OperationType"></param>
    ''' <param name="CLCODE">clcode for the combobox</param>
    ''' <remarks></remarks>
    Public Shared Sub SetEntryExitCombo(ByRef BaseTech As BaseTech, ByVal OperationType As Int16, ByVal CLCODE As Integer)

        ' Entry/exit codes 0 to 7 are all offered unless a case below narrows the list.
        Dim IVal() As Integer = New Integer(7) {0, 1, 2, 3, 4, 5, 6, 7}

        ' Clears earlier feedback first, so a warning appears only when a case below sets it
        ' again.
        BaseTech.SetFeedBackOff(CLCODE)


        If OperationType = Contour4Axis Or OperationType = Pocket4Axis Then 'explorations (entry and exit)
            If IsThreadAtAnAngle(BaseTech) = True Then 'check if thread at an angle
                ' An angled thread on 4-axis types allows only codes 3, 4 and 5. A current value
                ' outside that set is kept in the list, first if it is 0 or 7 and last otherwise,
                ' and a warning is raised.
                If Not (CInt(BaseTech.GetValue(CLCODE)) = 3) And Not (CInt(BaseTech.GetValue(CLCODE)) = 4) And Not (CInt(BaseTech.GetValue(CLCODE)) = 5) Then
                    ReDim IVal(3)
                    If CInt(BaseTech.GetValue(CLCODE)) = 0 Or CInt(BaseTech.GetValue(CLCODE)) = 7 Then
                        IVal(0) = BaseTech.GetValue(CLCODE)
                        IVal(1) = 3
                        IVal(2) = 4
                        IVal(3) = 5
                    Else
                        IVal(0) = 3
                        IVal(1) = 4
                        IVal(2) = 5
                        IVal(3) = BaseTech.GetValue(CLCODE)
                    End If
                    BaseTech.SetFeedBackOn(CLCODE, My.Resources.IDS_EntryExitErrorThreadAtAnAngle, True, Provider.FeedbackIconType.stExclamation)
                Else
                    ' When the current value is already 3, 4 or 5, only those three codes are
                    ' offered and no warning is shown.
                    ReDim IVal(2)
                    IVal(0) = 3
                    IVal(1) = 4
                    IVal(2) = 5
                End If
            End If
        End If

        If OperationType = TurnWhileBurn Then  'exit explo last pt 
            ' Turn-while-burn allows only code 3; any other current value stays selectable beside
            ' it with a warning, using the same ordering rule as above.
            If CInt(BaseTech.GetValue(CLCODE)) <> 3 Then

                ReDim IVal(1)
                If (CInt(BaseTech.GetValue(CLCODE)) = 0 Or CInt(BaseTech.GetValue(CLCODE)) = 7) Then
                    IVal(0) = BaseTech.GetValue(CLCODE)
                    IVal(1) = 3
                Else
                    IVal(0) = 3
                    IVal(1) = BaseTech.GetValue(CLCODE)
                End If

                BaseTech.SetFeedBackOn(CLCODE, My.Resources.IDS_EntryExitErrorTurnWhileBurn, True, Provider.FeedbackIconType.stExclamation)


            Else
                ReDim IVal(0)
                IVal(0) = 3
            End If
        End If

        ' Whichever array the branches left is applied as the allowed values for the combo.
        BaseTech.SetEnumeration(CLCODE, IVal)

    End Sub

    ''' <summary>
    ''' Returns True as soon as any checked draft-conic or ruled feature gets a bridge result of 2;
    ''' every other result counts as no bridge.
    ''' </summary>
    Public Shared Function ThereareBridges(ByRef Basetech As BaseTech) As Boolean
        Dim _thereareBridges As Boolean = False
        Dim BridgesExists As Integer

        Dim SelectedfeatureSet As Esprit.FeatureSet = TryCast(Basetech.Technology.Feature, Esprit.FeatureSet)
        Dim DraftConicProfile As Esprit.DraftConicFeature
        Dim RuledFeat As Esprit.RuledFeature

        If Not SelectedfeatureSet Is Nothing Then
            For j As Integer = 1 To SelectedfeatureSet.Count
                ' Each pass looks at the first item's type to pick the draft-conic path; items of
                ' another type on that path are skipped.
                DraftConicProfile = TryCast(SelectedfeatureSet.Item(1), Esprit.DraftConicFeature)
                If Not DraftConicProfile Is Nothing Then
                    DraftConicProfile = TryCast(SelectedfeatureSet.Item(j), Esprit.DraftConicFeature)
                    If DraftConicProfile Is Nothing Then Continue For
                    BridgesExists = CheckForDraftConicBridge(Basetech, DraftConicProfile)
                    If BridgesExists = 2 Then
                        _thereareBridges = True
                        Exit For
                    End If
                Else
                    ' When the first item is not draft-conic, each item is tried as a ruled
                    ' feature and non-ruled items are ignored.
                    RuledFeat = TryCast(SelectedfeatureSet.Item(j), Esprit.RuledFeature)
                    If Not RuledFeat Is Nothing Then
                        BridgesExists = CheckForRuledBridge(Basetech, RuledFeat)
                        If BridgesExists = 2 Then
                            _thereareBridges = True
                            Exit For
                        End If
                    End If
                End If
            Next
        Else
            ' A single feature that is not a set is tried as draft-conic first, then as ruled.
            DraftConicProfile = TryCast(Basetech.Technology.Feature, Esprit.DraftConicFeature)
            If Not DraftConicProfile Is Nothing Then
                BridgesExists = CheckForDraftConicBridge(Basetech, DraftConicProfile)
                If BridgesExists = 2 Then
                    _thereareBridges = True
                End If
            Else
                RuledFeat = TryCast(Basetech.Technology.Feature, Esprit.RuledFeature)
                If Not RuledFeat Is Nothing Then
                    BridgesExists = CheckForRuledBridge(Basetech, RuledFeat)
                    If BridgesExists = 2 Then
                        _thereareBridges = True
                    End If
                End If
            End If
        End If

        Return _thereareBridges
    End Function

    ''' <summary>
    ''' Thi method shows and hides the 4 axis advanced strategy
    ''' </summary>
    ''' <param name="Basetech"></param>
    ''' <remarks></remarks>
    Public Shared Sub ShowHidePocket4axisAdvancedStrategy(ByRef Basetech As BaseTech)
        Dim IAdvancedChecked As Boolean
        ' The advanced checkbox 5460 shows or hides parameters 5461 to 5467 as one block.
        IAdvancedChecked = Basetech.GetValue(5460)
        Select Case IAdvancedChecked
            Case False
                Basetech.SetHiddenStatus(5461, True)
                Basetech.SetHiddenStatus(5462, True)
                Basetech.SetHiddenStatus(5463, True)
                Basetech.SetHiddenStatus(5464, True)
                Basetech.SetHiddenStatus(5465, True)
                Basetech.SetHiddenStatus(5466, True)
                Basetech.SetHiddenStatus(5467, True)

            Case True
                Basetech.SetHiddenStatus(5461, False)
                Basetech.SetHiddenStatus(5462, False)
                Basetech.SetHiddenStatus(5463, False)
                Basetech.SetHiddenStatus(5464, False)
                Basetech.SetHiddenStatus(5465, False)
                Basetech.SetHiddenStatus(5466, False)
                Basetech.SetHiddenStatus(5467, False)
        End Select
    End Sub

    ''' <summary>
    ''' This method is used to synchronize  the Technological profile and params when switching between TWB orientation
    ''' </summary>
    ''' <param name="Basetech"></param>
    ''' <remarks></remarks>
    Public Shared Sub TWBOrientationProfilesSynchronization(ByRef Basetech As BaseTech)

        ' Orientation 1 shows the angle-limit field 3254 and hides 3419. Orientations 3 and 4 show
        ' 3419, while every other value hides it. Outside orientation 1, 3254 is reset to False
        ' and hidden together with its dependent fields 3255 and 3258.
        Select Case CInt(Basetech.GetValue(3418))
            Case 1
                Basetech.SetHiddenStatus(3419, True)
                Basetech.SetHiddenStatus(3254, False)
            Case 3, 4
                Basetech.SetHiddenStatus(3419, False)
                Basetech.SetValue(3254, False)
                Basetech.SetHiddenStatus(3254, True)
                Basetech.SetHiddenStatus(3255, True)
                Basetech.SetHiddenStatus(3258, True)
            Case Else
                Basetech.SetHiddenStatus(3419, True)
                Basetech.SetValue(3254, False)
                Basetech.SetHiddenStatus(3254, True)
                Basetech.SetHiddenStatus(3255, True)
                Basetech.SetHiddenStatus(3258, True)
        End Select

    End Sub

    ''' <summary>
    ''' This method is used to set the angle limitation enum values for the angle limitation combo box 
    ''' </summary>
    ''' <param name="Basetech"></param>
    ''' <remarks></remarks>
    Public Shared Sub TWBOrientationAngleLimitation(ByRef Basetech As BaseTech)
        ' Limits the angle-limit choices to 0 and 2 before reading the current value back.
        Dim IVal() As Integer = New Integer(1) {0, 2}
        Basetech.SetEnumeration(3254, IVal)
        Dim AngleLimit As Integer = Basetech.GetValue(3254)
        Select Case AngleLimit
            ' Only the value 2 shows the dependent fields 3255 and 3258; every other value hides
            ' them.
            Case 2
                Basetech.SetHiddenStatus(3255, False)
                Basetech.SetHiddenStatus(3258, False)

            Case Else
                Basetech.SetHiddenStatus(3255, True)
                Basetech.SetHiddenStatus(3258, True)

        End Select
    End Sub

#End Region


End Class
