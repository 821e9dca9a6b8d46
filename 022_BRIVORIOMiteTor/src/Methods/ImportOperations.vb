' Reads a group of plain-text condition files into shared tables on ImportExportEntities. It then
' turns them into an in-memory DataSet of linked tables, running from one Machine row down through
' fluid, wire diameter, wire, workpiece, thickness, machining type, nozzle position, cut settings,
' Aic and Cuts, and hands that to the database update. ProcessOperations fixes the order: the
' message, menu and condition readers and the optional Aic and memo readers all run first, because
' ImportData reads only what they stored in shared state. ImportData then makes one pass per menu
' condition line. It looks up each level's description by index in the message lists and reuses a
' level's Guid when the same path of descriptions was already seen. It adds a row only when the
' path is new, and each child row stores its parent's Id in a foreign-key column.
Namespace Methods
Public Class ImportOperations
    ''' <summary>
    ''' The value is written into the ControlId column of the single Machine row that ImportData
    ''' creates.
    ''' </summary>
    Private mControlId As String = "" 'to identify Dordatra/Dordatra CNC where data is imported to, for opening correct db file

    'used for creating datasets
    Private WorkpieceList As New List(Of DataImportTypes.DataImportEntity)
    Private ThicknessList As New List(Of DataImportTypes.DataImportEntity)
    Private MachiningList As New List(Of DataImportTypes.DataImportEntity)
    Private NozzlePositionList As New List(Of DataImportTypes.DataImportEntity)
    Private WireMaterialList As New List(Of DataImportTypes.DataImportEntity)
    Private WireDiameterList As New List(Of DataImportTypes.DataImportEntity)
    Private ConditionNumberList As New List(Of DataImportTypes.DataImportEntity)
    Private FluidList As New List(Of DataImportTypes.DataImportEntity)

    Private WorkpieceHT As New Hashtable
    Private ThicknessHT As New Hashtable
    Private WireDiameterHT As New Hashtable
    Private WireHT As New Hashtable
    Private MachiningTypeHT As New Hashtable
    Private NozzlePositionHT As New Hashtable
    Private ConditionNumberHT As New Hashtable
    Private FluidHT As New Hashtable

    ''' <summary>
    ''' The Inch default is replaced in the constructor, and the final value is passed to
    ''' DatabaseTools by ProcessOperations.
    ''' </summary>
    Dim Unit As DordatraEnums.Unit = DordatraEnums.Unit.Inch


    Public htList As New List(Of Hashtable)
    ''' <summary>
    ''' Each of these maps a composite path string of descriptions to the Guid generated for that
    ''' row. Entries live as long as this instance, because CreateMainDataset does not clear them.
    ''' </summary>
    Dim FluidKey As New Hashtable
    Dim WireDiameterKey As New Hashtable
    Dim WireKey As New Hashtable
    Dim WorkpieceKey As New Hashtable
    Dim ThicknessKey As New Hashtable
    Dim MachiningTypeKey As New Hashtable
    Dim NozzlePositionKey As New Hashtable
    Dim SurfaceFinishKey As New Hashtable
    Dim aicKey As New Hashtable
    ''' <summary>
    ''' The key includes the nozzle-position path, the condition header text and the precision, so
    ''' one CutSettings row stands for each distinct combination of those.
    ''' </summary>
    Dim CutSettingsKey As New Hashtable

    Public Shared mainDS As New DataSet 'main dataset

    ''' <summary>
    ''' The unit comes from ExpertSystem.MainDocUnit at construction time, not at import time.
    ''' </summary>
    Sub New(ByVal ControlId As String)
        mControlId = ControlId
        Unit = ExpertSystem.MainDocUnit
    End Sub

    ''' <summary>
    ''' Each non-empty line is split on single spaces, and the first eight such lines fill the eight
    ''' lists by position. ImportData later indexes these lists with the ids parsed from menu
    ''' conditions, so token order within a line matters. For example, a first line of "A B C" with
    ''' a WorkId of 1 selects "B". Consecutive spaces leave empty tokens, and those tokens still
    ''' take up an index. A file with fewer than eight non-empty lines makes lst(i) throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Function GetMsgCondData(ByVal fName As String) As Entities.MsgCondEntity
        Dim sr As New IO.StreamReader(fName)
        Dim data As New Entities.MsgCondEntity
        Dim lst As New List(Of Object())

        While Not sr.EndOfStream
            Dim line As String = sr.ReadLine
            If Not String.IsNullOrEmpty(line) Then
                lst.Add(line.Split(" "))
            End If
        End While
        sr.Close()

        ' Line order is fixed: work, thickness, machining, nozzle position, condition number, wire
        ' material, wire diameter, fluid.
        data.WorkList.AddRange(lst(0))
        data.ThicknessList.AddRange(lst(1))
        data.MachiningList.AddRange(lst(2))
        data.NozzlePositionList.AddRange(lst(3))
        data.ConditionNumberList.AddRange(lst(4))
        data.WireMaterialList.AddRange(lst(5))
        data.WireDiameterList.AddRange(lst(6))
        data.fluidList.AddRange(lst(7))

        ' ImportData reads the shared entity, and ProcessOperations ignores the return value.
        ImportExportEntities.MainMsgCondEntity = data

        Return data
    End Function

    ''' <summary>
    ''' Replaces the shared menu entity and keeps each non-empty line verbatim. Each stored line
    ''' becomes one iteration of ImportData's main loop, in file order.
    ''' </summary>
    Public Shared Sub GetMenuCondData(ByVal fName As String)
        Dim sr As New IO.StreamReader(fName)

        ImportExportEntities.MainMenuCondEntity = New Entities.MenuCondEntity

        While Not sr.EndOfStream
            Dim line As String = sr.ReadLine
            If Not String.IsNullOrEmpty(line) Then
                ImportExportEntities.MainMenuCondEntity.mMenuCondList.Add(line)
            End If
        End While
        sr.Close()
    End Sub

    ''' <summary>
    ''' Keys each non-empty line by the text before its first space and stores the whole line as the
    ''' value. For example, "12 a b" is stored under "12". When a key repeats, the first line wins.
    ''' A non-empty line with no space gives IndexOf of -1, and Substring then throws.
    ''' </summary>
    Public Shared Sub GetAicData(ByVal fName As String)
        Using sr As New IO.StreamReader(fName)

            ImportExportEntities.MainAicHT = New Hashtable
            While Not sr.EndOfStream
                Dim line As String = sr.ReadLine
                Dim ss As String
                Dim i As Integer

                If Not String.IsNullOrEmpty(line) Then
                    i = line.IndexOf(" ")
                    ss = line.Substring(0, i)
                    If Not ImportExportEntities.MainAicHT.Contains(ss) Then
                        ImportExportEntities.MainAicHT.Add(ss, line)
                    End If

                End If
            End While
        End Using
    End Sub

    ''' <summary>
    ''' The first eight characters of each line form the name, and the first six form the key. The
    ''' key maps to a two-element Integer array {precision, SFCC first digit}, both derived from the
    ''' name. A separate caption table maps the full eight-character name to the second
    ''' space-separated token. Lines shorter than eight characters make Substring throw. A later
    ''' line whose first six characters repeat an earlier key is skipped entirely, caption included.
    ''' </summary>
    Public Shared Sub GetMemoData(ByVal fName As String)
        Using sr As New IO.StreamReader(fName)

            ImportExportEntities.MainMemoHT = New Hashtable
            ImportExportEntities.MainMemoCaptionHT = New Hashtable
            While Not sr.EndOfStream
                Dim line As String = sr.ReadLine
                If Not String.IsNullOrEmpty(line) Then

                    Dim s As String = line
                    Dim a() As String = s.Split(" ")

                    Dim name As String = line.Substring(0, 8) 'machineName
                    Dim keyname As String = name.Substring(0, 6)
                    If Not String.IsNullOrEmpty(keyname) Then
                        If Not ImportExportEntities.MainMemoHT.Contains(keyname) Then

                            ImportExportEntities.MainMemoHT.Add(keyname, New Integer() {ImportExportEntities.getPrecisionValue(name), ImportExportEntities.getSFCCFirstDigitValue(name)})
                            ' Without this check, a line with no space would have no a(1).
                            If a.Length > 1 Then
                                ' This runs only for a six-character key not seen before, so the
                                ' eight-character name that starts with it is also new and Add
                                ' cannot meet a duplicate.
                                ImportExportEntities.MainMemoCaptionHT.Add(name, a(1))
                            End If

                        End If
                    End If

                End If
            End While
        End Using
    End Sub

    ''' <summary>
    ''' Splits the condition file into headers and their cut lines. A line whose first space is at
    ''' index 1 (a single character, then a space) is a cut line and is appended to the most
    ''' recently registered header. Any other line, including an empty one, is a header, keyed by
    ''' its first space-separated token after trimming. Cut lines that appear before any header are
    ''' dropped, because First starts True. A header whose key already exists sets First back to
    ''' True, so its cut lines are dropped too, and the first definition keeps its cuts unmixed.
    ''' </summary>
    Public Shared Sub GetCondCondData(ByVal fName As String)
        Dim sr As New IO.StreamReader(fName)
        Dim key As String

        ImportExportEntities.CondCondHT = New Hashtable
        Dim CondNumber As Integer = -1
        Dim CondTKey As String = ""

        Dim First As Boolean = True

        Try
            While Not sr.EndOfStream
                Dim line As String = sr.ReadLine


                '#Cut-Parameters detected
                If line.IndexOf(" ") = 1 Then
                    If Not First Then
                        If Not String.IsNullOrEmpty(line) Then

                            Dim cp As Entities.CutParameters = ImportExportEntities.GetCutParameters(line)

                            ' CondTKey holds the key of the last header that was actually added,
                            ' so the line goes to that entity.
                            DirectCast(ImportExportEntities.CondCondHT(CondTKey), Entities.CondCondEntity).cutList.Add(line)

                        End If
                    End If
                Else
                    First = False
                    Dim ce As New Entities.CondCondEntity
                    ce.ParamName = line
                    ' ImportData reads params(1) as surface finish and params(2) as the cut count,
                    ' and parses params(3) through params(16) as doubles. A header that produces a
                    ' new CutSettings row therefore needs at least 17 tokens.
                    ce.params = line.Split(" ")

                    key = ce.params(0)

                    If ImportExportEntities.CondCondHT.Contains(key.Trim) Then
                        First = True
                    Else
                        ImportExportEntities.CondCondHT.Add(key.Trim, ce)
                        CondTKey = key.Trim
                    End If
                    CondNumber += 1

                End If
            End While
        Finally
            ' The reader is closed even when a line throws while being processed.
            sr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The order matters. All readers must finish before ImportData, which only reads the shared
    ''' tables they fill. The connection must be closed before the database file is compacted. The
    ''' result is always True, and failures surface only as exceptions.
    ''' </summary>
    Function ProcessOperations() As Boolean

        GetMsgCondData(ImportExportEntities.MsgFileName)
        GetMenuCondData(ImportExportEntities.MenuFileName)
        GetCondCondData(ImportExportEntities.ConditionFileName)
        ' Adaptive and memo files are optional, and ImportData checks their tables for Nothing.
        ' When a file is not read, its shared table is reset to Nothing here, so nothing an
        ' earlier call stored is used.
        ImportExportEntities.MainAicHT = Nothing
        ImportExportEntities.MainMemoHT = Nothing
        If (Not String.IsNullOrEmpty(ImportExportEntities.AicFileName)) Then
            GetAicData(ImportExportEntities.AicFileName)
        End If
        If (Not String.IsNullOrEmpty(ImportExportEntities.MemoFileName)) Then
            GetMemoData(ImportExportEntities.MemoFileName)
        End If

        ' Fills ImportExportEntities.MainDataset and MainDatabaseEntities, which the update that
        ' follows works from.
        ImportData()
        Dim DatabaseOperations As New DatabaseTools(Me.Unit)

        DatabaseOperations.UpdateDatabase()

        ' The shared connection is closed only if it is open, and the file at MainDatabaseFilePath
        ' is compacted afterwards.
        If Operations.conn.State = ConnectionState.Open Then
            Operations.conn.Close()
        End If
        DatabaseTools.CompactDatabase(ImportExportEntities.MainDatabaseFilePath)
        Return True
    End Function

    ''' <summary>
    ''' Builds a fresh dataset, adds one Machine row with a new Guid, then walks each menu condition
    ''' down the level chain. At each level, the key is the parent path plus this level's
    ''' description. A known key reuses the stored Guid, and an unknown key creates a Guid and a row
    ''' whose parent column holds the parent's Id. A menu condition that reaches an existing
    ''' CutSettings key adds nothing below that level and no DatabaseEntity.
    ''' </summary>
    Sub ImportData()
        Dim condCount As Integer = 0
        Dim MenuCondCount As Integer = 0
        Try
            Dim dr As DataRow
            CreateMainDataset()


            ImportExportEntities.MainDatabaseEntities = New List(Of Entities.DatabaseEntity)
            ' A new machine Id is made on every call, so each import creates a separate machine.
            Dim machineId As String = Guid.NewGuid.ToString
            Dim alreadyHave As Boolean = False

            Dim dri As DataRow = ImportExportEntities.MainDataset.Tables("Machine").NewRow()
            dri("Id") = machineId
            dri("Description") = ImportExportEntities.MainMachineName
            ' Every row written in this method uses DatasourceId 1.
            dri("DatasourceId") = 1
            dri("ControlId") = Me.mControlId

            ImportExportEntities.MainDataset.Tables("Machine").Rows.Add(dri)

            For Each MenuCond As String In ImportExportEntities.MainMenuCondEntity.mMenuCondList

                alreadyHave = False
                Dim settings As Entities.SettingEntity 'setting entity for current menucond
                Dim setting As String 'string containing setting numbers for current menucond
                ' The parsed setting ids are used as indexes into the lists from GetMsgCondData.
                ' An id outside a list's range throws.
                setting = ImportExportEntities.GetSettingsFromMenuCond(MenuCond)
                settings = ImportExportEntities.ParseSettings(setting)
                ' condtype is the key for both CondCondHT and MainMemoHT. If CondCondHT has no
                ' entry for it, cce is Nothing, and the first use of cce.params throws.
                Dim condtype As String = CStr(ImportExportEntities.GetCondIdFromMenuCond(MenuCond)) 'condtype
                Dim cce As Entities.CondCondEntity = DirectCast(ImportExportEntities.CondCondHT(condtype), Entities.CondCondEntity)

                ' Both values stay 0 when there is no memo table or no entry for condtype. They
                ' feed the CutSettings key, the Precision and SFCCDigit columns, and the hint
                ' lookup.
                Dim previousPrecision As Integer = 0
                Dim previousSFCCValue As Integer = 0
                'PrecisionB
                If Not ImportExportEntities.MainMemoHT Is Nothing Then
                    If ImportExportEntities.MainMemoHT.Contains(condtype) Then
                        ' The memo value is the Integer array built in GetMemoData: element 0 is
                        ' precision and element 1 is the SFCC digit.
                        previousPrecision = CInt(ImportExportEntities.MainMemoHT(condtype)(0))
                        previousSFCCValue = CInt(ImportExportEntities.MainMemoHT(condtype)(1))
                    End If
                End If

                Dim db As New Entities.DatabaseEntity
                Dim AlreadyCreated As Boolean = True

                'workpiece level operations
                db.MachiningFluid = ImportExportEntities.MainMsgCondEntity.fluidList(settings.MachiningFluidId)

                Dim mts As String
                ' The path key starts with the machine name and fluid. For example, machine "M1"
                ' and fluid "W" give "M1_W", and the next level appends the diameter, giving
                ' "M1_W_0.25".
                mts = ImportExportEntities.MainMachineName & "_" & db.MachiningFluid

                If FluidKey.Contains(mts) Then
                    db.MachiningFluidKey = CStr(FluidKey(mts))
                Else
                    db.MachiningFluidKey = Guid.NewGuid.ToString
                    FluidKey.Add(mts, db.MachiningFluidKey)
                   
                    db.MachiningFluidKey = CStr(FluidKey(mts))

                    Dim dr0 As DataRow = ImportExportEntities.MainDataset.Tables("MachiningFluid").NewRow()

                    dr0("Id") = db.MachiningFluidKey
                    dr0("Description") = db.MachiningFluid
                    ' DataIndex records the position in the message list that produced this
                    ' description.
                    dr0("DataIndex") = settings.MachiningFluidId
                    dr0("DatasourceId") = 1
                    dr0("MachineId") = machineId

                    ImportExportEntities.MainDataset.Tables("MachiningFluid").Rows.Add(dr0)

                End If

                db.WireDiameter = ImportExportEntities.MainMsgCondEntity.WireDiameterList(settings.WireDiameterId)

                Dim mts1 As String = mts & "_" & db.WireDiameter
                If WireDiameterKey.Contains(mts1) Then
                    db.WireDiameterKey = CStr(WireDiameterKey(mts1))
                Else
                    db.WireDiameterKey = Guid.NewGuid.ToString
                    WireDiameterKey.Add(mts1, db.WireDiameterKey)

                    Dim dr1 As DataRow = ImportExportEntities.MainDataset.Tables("WireDiameter").NewRow()
                    dr1("Id") = db.WireDiameterKey
                    ' The dedupe key uses the raw text, but the column stores the parsed number.
                    ' So "0.25" and "0.250" make two rows with equal descriptions. Text that is
                    ' not a number under mGlobalRes.mCi throws FormatException.
                    dr1("Description") = Double.Parse(db.WireDiameter.Trim, mGlobalRes.mCi)
                    dr1("DatasourceId") = 1
                    dr1("DataIndex") = settings.WireDiameterId
                    dr1("MachiningFluidId") = db.MachiningFluidKey

                    ImportExportEntities.MainDataset.Tables("WireDiameter").Rows.Add(dr1)

                End If

                db.Wire = ImportExportEntities.MainMsgCondEntity.WireMaterialList(settings.WireId)

                ' This key starts from the fluid, not the machine name, and each later level's key
                ' extends it. Every key is still built from the full chain of descriptions above
                ' it.
                Dim mts2 As String = db.MachiningFluid & "_" & db.WireDiameter & "_" & db.Wire
                If WireKey.Contains(mts2) Then
                    db.WireKey = CStr(WireKey(mts2))
                Else
                    db.WireKey = Guid.NewGuid.ToString
                    WireKey.Add(mts2, db.WireKey)

                    Dim dr2 As DataRow = ImportExportEntities.MainDataset.Tables("Wire").NewRow()
                    dr2("Id") = db.WireKey
                    dr2("Description") = db.Wire
                    dr2("DatasourceId") = 1
                    dr2("WireDiameterId") = db.WireDiameterKey

                    ImportExportEntities.MainDataset.Tables("Wire").Rows.Add(dr2)

                End If

                db.Workpiece = ImportExportEntities.MainMsgCondEntity.WorkList(settings.WorkId)

                Dim mts3 As String = mts2 & "_" & db.Workpiece
                If WorkpieceKey.Contains(mts3) Then
                    db.WorkpieceKey = CStr(WorkpieceKey(mts3))
                Else
                    db.WorkpieceKey = Guid.NewGuid.ToString
                    WorkpieceKey.Add(mts3, db.WorkpieceKey)

                    Dim dr3 As DataRow = ImportExportEntities.MainDataset.Tables("Workpiece").NewRow()
                    dr3("Id") = db.WorkpieceKey
                    dr3("Description") = db.Workpiece
                    dr3("DatasourceId") = 1
                    dr3("WireId") = db.WireKey
                    dr3("DataIndex") = settings.WorkId
                    ImportExportEntities.MainDataset.Tables("Workpiece").Rows.Add(dr3)

                End If

                ' Thickness is parsed as a double for storage below, with the same raw-text dedupe
                ' as wire diameter.
                db.Thickness = ImportExportEntities.MainMsgCondEntity.ThicknessList(settings.ThicknessId)

                Dim mts4 As String = mts3 & "_" & db.Thickness
                If ThicknessKey.Contains(mts4) Then
                    db.ThicknessKey = CStr(ThicknessKey(mts4))
                Else
                    db.ThicknessKey = Guid.NewGuid.ToString
                    ThicknessKey.Add(mts4, db.ThicknessKey)

                    Dim dr4 As DataRow = ImportExportEntities.MainDataset.Tables("Thickness").NewRow()
                    dr4("Id") = db.ThicknessKey
                    dr4("Description") = Double.Parse(db.Thickness.Trim, mGlobalRes.mCi)
                    dr4("DatasourceId") = 1
                    dr4("DataIndex") = settings.ThicknessId
                    dr4("WorkpieceId") = db.WorkpieceKey
                    ImportExportEntities.MainDataset.Tables("Thickness").Rows.Add(dr4)

                End If

                db.MachiningType = ImportExportEntities.MainMsgCondEntity.MachiningList(settings.MachiningTypeId)

                Dim mts5 As String = mts4 & "_" & db.MachiningType
                If MachiningTypeKey.Contains(mts5) Then
                    db.MachiningTypeKey = CStr(MachiningTypeKey(mts5))
                Else
                    db.MachiningTypeKey = Guid.NewGuid.ToString
                    MachiningTypeKey.Add(mts5, db.MachiningTypeKey)

                    Dim dr5 As DataRow = ImportExportEntities.MainDataset.Tables("MachiningType").NewRow()
                    dr5("Id") = db.MachiningTypeKey
                    dr5("Description") = db.MachiningType
                    dr5("DatasourceId") = 1
                    dr5("ThicknessId") = db.ThicknessKey
                    ImportExportEntities.MainDataset.Tables("MachiningType").Rows.Add(dr5)

                End If

                ' Nozzle position is the last level taken from the message lists. The next level
                ' comes from the condition header.
                db.NozzlePosition = ImportExportEntities.MainMsgCondEntity.NozzlePositionList(settings.NozzlePositionId)

                Dim mts6 As String = mts5 & "_" & db.NozzlePosition
                If NozzlePositionKey.Contains(mts6) Then
                    db.NozzlePositionKey = CStr(NozzlePositionKey(mts6))
                Else
                    db.NozzlePositionKey = Guid.NewGuid.ToString
                    NozzlePositionKey.Add(mts6, db.NozzlePositionKey)

                    Dim dr6 As DataRow = ImportExportEntities.MainDataset.Tables("NozzlePosition").NewRow()
                    dr6("Id") = db.NozzlePositionKey
                    dr6("Description") = db.NozzlePosition
                    dr6("DatasourceId") = 1
                    dr6("MachiningTypeId") = db.MachiningTypeKey
                    ImportExportEntities.MainDataset.Tables("NozzlePosition").Rows.Add(dr6)

                End If

                ' The header's second token is taken as surface finish only when there are more
                ' than two tokens. Otherwise "0" is used, which still parses as a double below.
                Dim Sur As String = "0"

                If cce.params.Length > 2 Then
                    Sur = cce.params(1)
                End If

                db.SurfaceFinish = Sur

                db.CutSettings = cce.ParamName

                ' The header text and precision are joined with no separator. For example, path P,
                ' header "C1 0.8 3 …" and precision 2 give "P_C1 0.8 3 …2". Two menu conditions
                ' that share the path, header and precision share one CutSettings row, and
                ' alreadyHave then skips the Aic row, cuts and entity for the second one.
                Dim mts7 As String = mts6 & "_" & cce.ParamName & CStr(previousPrecision)

                If CutSettingsKey.Contains(mts7) Then
                    alreadyHave = True
                Else
                    ' CutSettingsKey is set only on this branch, and the Aic and Cuts rows below
                    ' depend on it, which is why they are written only when alreadyHave is False.
                    db.CutSettingsKey = Guid.NewGuid.ToString
                    CutSettingsKey.Add(mts7, db.CutSettingsKey)

                    Dim dr7 As DataRow = ImportExportEntities.MainDataset.Tables("CutSettings").NewRow()
                    dr7("Id") = db.CutSettingsKey
                    dr7("Ry") = Double.Parse(db.SurfaceFinish, mGlobalRes.mCi)
                    ' CutsCount is stored as given in the header. It is not checked against the
                    ' number of cut lines written below.
                    dr7("CutsCount") = CInt(cce.params(2))
                    dr7("Precision") = previousPrecision
                    dr7("SFCCDigit") = previousSFCCValue
                    dr7("UpperDice") = Double.Parse(cce.params(3), mGlobalRes.mCi)
                    dr7("DownDice") = Double.Parse(cce.params(4), mGlobalRes.mCi)
                    dr7("UpperNozzleDiameter") = Double.Parse(cce.params(5), mGlobalRes.mCi)
                    dr7("DownNozzleDiameter") = Double.Parse(cce.params(6), mGlobalRes.mCi)
                    dr7("UpperNozzleDistance") = Double.Parse(cce.params(7), mGlobalRes.mCi)
                    dr7("DownNozzleDistance") = Double.Parse(cce.params(8), mGlobalRes.mCi)
                    dr7("Ps1") = Double.Parse(cce.params(9), mGlobalRes.mCi)
                    dr7("Ps2") = Double.Parse(cce.params(10), mGlobalRes.mCi)
                    dr7("Up1") = Double.Parse(cce.params(11), mGlobalRes.mCi)
                    dr7("Up2") = Double.Parse(cce.params(12), mGlobalRes.mCi)
                    dr7("Dn1") = Double.Parse(cce.params(13), mGlobalRes.mCi)
                    dr7("Dn2") = Double.Parse(cce.params(14), mGlobalRes.mCi)
                    dr7("Resistance") = Double.Parse(cce.params(15), mGlobalRes.mCi)
                    dr7("TaperOffset") = Double.Parse(cce.params(16), mGlobalRes.mCi)
                    dr7("NozzlePositionId") = db.NozzlePositionKey
                    dr7("DatasourceId") = 1

                    Dim hint As String = ""

                    If Not ImportExportEntities.MainMemoHT Is Nothing Then
                        If ImportExportEntities.MainMemoHT.Contains(condtype) Then


                            ' The caption key is rebuilt from condtype followed by precision minus
                            ' one and SFCC digit minus one. For example, condtype "100010" with
                            ' precision 3 and digit 2 gives "10001021". A caption is found only
                            ' when this string equals an eight-character name stored by
                            ' GetMemoData.
                            hint = condtype & (previousPrecision - 1).ToString & (previousSFCCValue - 1).ToString
                            If ImportExportEntities.MainMemoCaptionHT.Contains(hint) Then
                                dr7("Hint") = ImportExportEntities.MainMemoCaptionHT(hint).ToString
                            Else
                                dr7("Hint") = ""
                            End If
                        Else
                            dr7("Hint") = ""
                        End If
                    Else
                        dr7("Hint") = ""
                    End If

                    ImportExportEntities.MainDataset.Tables("CutSettings").Rows.Add(dr7)
                End If

                Dim aiccvalues As String()

                If Not alreadyHave Then
                    ' The Aic code from the menu condition is looked up in MainAicHT, whose values
                    ' are the full Aic lines.
                    Dim aicc As String = CStr(ImportExportEntities.GetAICCFromMenuCond(MenuCond))
                    db.aic = aicc 'not required when setting menu commands

                    aiccvalues = Nothing
                    If Not ImportExportEntities.MainAicHT Is Nothing Then
                        aiccvalues = ImportExportEntities.getAicInfo(CStr(ImportExportEntities.MainAicHT(aicc))) 'sets aicc params for db entity
                    End If
                    db.aicKey = Guid.NewGuid.ToString
                    Dim dr8 As DataRow = ImportExportEntities.MainDataset.Tables("Aic").NewRow()
                    dr8("Id") = db.aicKey

                    ' With no Aic table loaded, all nine parameters are "0".
                    If Not aiccvalues Is Nothing Then
                        ' Elements 1 through 9 are copied and element 0 is not, so getAicInfo must
                        ' return at least ten elements.
                        For x As Integer = 1 To 9
                            dr8("Param" & x.ToString()) = aiccvalues(x)
                        Next
                    Else
                        For x As Integer = 1 To 9
                            dr8("Param" & x.ToString()) = "0"
                        Next
                    End If

                    dr8("DatasourceId") = 1
                    dr8("CutSettingsId") = db.CutSettingsKey
                    ImportExportEntities.MainDataset.Tables("Aic").Rows.Add(dr8)

                    ' Cut lines are parsed in file order for each new CutSettings row, so the
                    ' order of the Cuts rows follows the condition file.
                    For Each line As String In cce.cutList
                        db.cutList.Add(ImportExportEntities.GetCutParameters(line))
                    Next

                    condCount = 0
                    Dim cutc As Integer = 0
                    For Each cp As Entities.CutParameters In db.cutList
                        dr = ImportExportEntities.MainDataset.Tables("Cuts").NewRow()

                        dr("Id") = Guid.NewGuid.ToString
                        dr("Precision") = previousPrecision
                        ' Cut numbers restart at 0 for each CutSettings row.
                        dr("CutNumber") = cutc
                        ' These integer fields must hold numeric text, because CInt throws
                        ' InvalidCastException on anything else. Double fields are parsed with
                        ' mGlobalRes.mCi.
                        dr("MCBCode") = CInt(cp.mMCBCode.Trim)
                        dr("ON") = CInt(cp.mOn.Trim)
                        dr("OFF") = CInt(cp.mOff.Trim)
                        dr("IP") = CInt(cp.mIP.Trim)
                        dr("HRP") = CInt(cp.mHRP.Trim)
                        dr("MAO") = CInt(cp.mMAO.Trim)
                        dr("SV") = Double.Parse(cp.mSV.Trim, mGlobalRes.mCi)
                        dr("V") = Double.Parse(cp.mV.Trim, mGlobalRes.mCi)
                        dr("SF") = CInt(cp.mSF.Trim)
                        dr("C") = CInt(cp.mC.Trim)
                        dr("PIK") = CInt(cp.mPIK.Trim)
                        dr("CTRL") = CInt(cp.mCTRL.Trim)
                        dr("WK") = CInt(cp.mWK.Trim)
                        dr("WT") = CInt(cp.mWT.Trim)
                        dr("WS") = CInt(cp.mWS.Trim)
                        dr("WP") = CInt(cp.mWP.Trim)
                        dr("PC") = CInt(cp.mPC.Trim)
                        dr("SK") = CInt(cp.mSK.Trim)
                        ' These values are assigned unconverted, so the DataColumn types set in
                        ' CreateMainDataset govern the conversion. VLT is an Integer column and
                        ' the others are Double.
                        dr("Offset") = cp.mOffset
                        dr("Ry") = cp.mRy
                        dr("VMin") = cp.mVmin
                        dr("VMax") = cp.mVmax
                        dr("VLT") = cp.mVLT
                        dr("AMP") = cp.mAMP

                        dr("CutSettingsId") = db.CutSettingsKey
                        dr("DatasourceId") = 1

                        ImportExportEntities.MainDataset.Tables("Cuts").Rows.Add(dr)
                        cutc += 1
                        condCount += 1
                    Next
                    ' Only menu conditions that created a new CutSettings row add an entity here.
                    ImportExportEntities.MainDatabaseEntities.Add(db) 'contains workpiece related values i.e. ceid, wire, thick, etc
                End If

                MenuCondCount += 1
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the shared dataset with eleven empty tables whose column names must match those
    ''' ImportData writes. A misspelt name throws ArgumentException when the row is filled. Parent
    ''' links are plain string columns, with no DataRelation, primary key or constraint, so the
    ''' dataset does not enforce them.
    ''' </summary>
    Sub CreateMainDataset()
        ImportExportEntities.MainDataset = New DataSet
        ImportExportEntities.MainDataset.Tables.Clear()

        Dim dt As New DataTable("Machine")
        dt.Columns.Add(New DataColumn("Id", GetType(String)))
        dt.Columns.Add(New DataColumn("Description", GetType(String)))
        dt.Columns.Add(New DataColumn("ControlId", GetType(String)))
        dt.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        ImportExportEntities.MainDataset.Tables.Add(dt)

        Dim dt0 As New DataTable("MachiningFluid")
        dt0.Columns.Add(New DataColumn("Id", GetType(String)))
        dt0.Columns.Add(New DataColumn("Description", GetType(String)))
        dt0.Columns.Add(New DataColumn("DataIndex", GetType(Integer)))
        dt0.Columns.Add(New DataColumn("MachineId", GetType(String)))
        dt0.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        ImportExportEntities.MainDataset.Tables.Add(dt0)

        Dim dt1 As New DataTable("WireDiameter")
        dt1.Columns.Add(New DataColumn("Id", GetType(String)))
        ' Wire diameter and thickness descriptions are Double columns, and every other level's
        ' description is a String.
        dt1.Columns.Add(New DataColumn("Description", GetType(Double)))
        dt1.Columns.Add(New DataColumn("DataIndex", GetType(Integer)))
        dt1.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        dt1.Columns.Add(New DataColumn("MachiningFluidId", GetType(String)))
        ImportExportEntities.MainDataset.Tables.Add(dt1)

        Dim dt2 As New DataTable("Wire")
        dt2.Columns.Add(New DataColumn("Id", GetType(String)))
        dt2.Columns.Add(New DataColumn("Description", GetType(String)))
        dt2.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        dt2.Columns.Add(New DataColumn("WireDiameterId", GetType(String)))
        ImportExportEntities.MainDataset.Tables.Add(dt2)

        Dim dt3 As New DataTable("Workpiece")
        dt3.Columns.Add(New DataColumn("Id", GetType(String)))
        dt3.Columns.Add(New DataColumn("Description", GetType(String)))
        dt3.Columns.Add(New DataColumn("DataIndex", GetType(Integer)))
        dt3.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        dt3.Columns.Add(New DataColumn("WireId", GetType(String)))
        ImportExportEntities.MainDataset.Tables.Add(dt3)

        Dim dt4 As New DataTable("Thickness")
        dt4.Columns.Add(New DataColumn("Id", GetType(String)))
        dt4.Columns.Add(New DataColumn("Description", GetType(Double)))
        dt4.Columns.Add(New DataColumn("DataIndex", GetType(Integer)))
        dt4.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        dt4.Columns.Add(New DataColumn("WorkpieceId", GetType(String)))
        ImportExportEntities.MainDataset.Tables.Add(dt4)

        Dim dt5 As New DataTable("MachiningType")
        dt5.Columns.Add(New DataColumn("Id", GetType(String)))
        dt5.Columns.Add(New DataColumn("Description", GetType(String)))
        dt5.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        dt5.Columns.Add(New DataColumn("ThicknessId", GetType(String)))
        ImportExportEntities.MainDataset.Tables.Add(dt5)

        Dim dt6 As New DataTable("NozzlePosition")
        dt6.Columns.Add(New DataColumn("Id", GetType(String)))
        dt6.Columns.Add(New DataColumn("Description", GetType(String)))
        dt6.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        dt6.Columns.Add(New DataColumn("MachiningTypeId", GetType(String)))
        ImportExportEntities.MainDataset.Tables.Add(dt6)

        Dim dt7 As New DataTable("CutSettings")
        dt7.Columns.Add(New DataColumn("Id", GetType(String)))
        dt7.Columns.Add(New DataColumn("Ry", GetType(Double)))
        dt7.Columns.Add(New DataColumn("CutsCount", GetType(Integer)))
        dt7.Columns.Add(New DataColumn("Precision", GetType(Integer)))
        dt7.Columns.Add(New DataColumn("SFCCDigit", GetType(Integer)))
        dt7.Columns.Add(New DataColumn("UpperDice", GetType(Double)))
        dt7.Columns.Add(New DataColumn("DownDice", GetType(Double)))
        dt7.Columns.Add(New DataColumn("UpperNozzleDiameter", GetType(Double)))
        dt7.Columns.Add(New DataColumn("DownNozzleDiameter", GetType(Double)))
        dt7.Columns.Add(New DataColumn("UpperNozzleDistance", GetType(Double)))
        dt7.Columns.Add(New DataColumn("DownNozzleDistance", GetType(Double)))
        dt7.Columns.Add(New DataColumn("Ps1", GetType(Double)))
        dt7.Columns.Add(New DataColumn("Ps2", GetType(Double)))
        dt7.Columns.Add(New DataColumn("Up1", GetType(Double)))
        dt7.Columns.Add(New DataColumn("Up2", GetType(Double)))
        dt7.Columns.Add(New DataColumn("Dn1", GetType(Double)))
        dt7.Columns.Add(New DataColumn("Dn2", GetType(Double)))
        dt7.Columns.Add(New DataColumn("Resistance", GetType(Double)))
        dt7.Columns.Add(New DataColumn("TaperOffset", GetType(Double)))
        dt7.Columns.Add(New DataColumn("NozzlePositionId", GetType(String)))
        dt7.Columns.Add(New DataColumn("Hint", GetType(String)))

        dt7.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        ImportExportEntities.MainDataset.Tables.Add(dt7)

        'table for aic
        Dim dt8 As New DataTable("Aic")
        dt8.Columns.Add(New DataColumn("Id", GetType(String)))
        ' Aic parameters are kept as strings, named Param1 through Param9 to match the loop in
        ' ImportData.
        For x As Integer = 1 To 9
            dt8.Columns.Add(New DataColumn("Param" & x.ToString(), GetType(String)))
        Next
        dt8.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        dt8.Columns.Add(New DataColumn("CutSettingsId", GetType(String)))
        ImportExportEntities.MainDataset.Tables.Add(dt8)

        'table for cuts
        Dim dt9 As New DataTable("Cuts")
        ' Each Cuts row points to its CutSettings row through CutSettingsId, and CutNumber orders
        ' the rows within it.
        dt9.Columns.Add(New DataColumn("Id", GetType(String)))
        dt9.Columns.Add(New DataColumn("CutNumber", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("Precision", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("MCBCode", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("ON", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("OFF", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("IP", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("HRP", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("MAO", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("SV", GetType(Double)))
        dt9.Columns.Add(New DataColumn("V", GetType(Double)))
        dt9.Columns.Add(New DataColumn("SF", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("C", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("PIK", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("CTRL", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("WK", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("WT", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("WS", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("WP", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("PC", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("SK", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("Offset", GetType(Double)))
        dt9.Columns.Add(New DataColumn("Ry", GetType(Double)))
        dt9.Columns.Add(New DataColumn("VMin", GetType(Double)))
        dt9.Columns.Add(New DataColumn("VMax", GetType(Double)))
        dt9.Columns.Add(New DataColumn("VLT", GetType(Integer)))
        dt9.Columns.Add(New DataColumn("AMP", GetType(Double)))
        dt9.Columns.Add(New DataColumn("CutSettingsId", GetType(String)))
        dt9.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
        ImportExportEntities.MainDataset.Tables.Add(dt9)

    End Sub
End Class
End Namespace
