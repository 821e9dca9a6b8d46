' Builds the settings form's startup state and the values it hands on. Stored settings in the
' sParams hash table restore the AIC and SFCC choices, the clearance text and the machine and
' fluid selections on first load, while InitCulture fixes how numbers are formatted and parsed.
' When the expert system launches, feedrate and offset grid values are scaled by the unit factor
' into OutputValues, then CreateCustomParameters packs the grids and combo choices into
' comma-separated strings in InputParams before ValueProvided is raised. Cascading combo handlers
' load each table's rows filtered by the parent's Id, and the shared functions build the
' name-keyed hash tables and placeholder tables those handlers use.
Imports BRIVORIO.MiteTor.Methods
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Linq
Imports System.Collections.Generic

Partial Public Class SettingsReader
    Inherits Form

    ''' <summary>
    ''' Both lists hold Yes at index 0 and No at index 1, so SelectedIndex 0 means Yes;
    ''' CreateCustomParameters emits the QAIC and SFCC strings only for index 0.
    ''' </summary>
    Public Sub InitStatus()

        AicOuputStatus = New List(Of String)
        AicOuputStatus.Add(My.Resources.Yes)
        AicOuputStatus.Add(My.Resources.No)

        SFCCOuputStatus = New List(Of String)
        SFCCOuputStatus.Add(My.Resources.Yes)
        SFCCOuputStatus.Add(My.Resources.No)

        ' The lists are filled before binding, so each combo sees both entries as soon as it gets
        ' its DataSource.
        cbAIC.DataSource = AicOuputStatus
        cbSFCC.DataSource = SFCCOuputStatus

        If Not Loaded Then
            ' The stored value is assigned to SelectedIndex through implicit conversion, so "1"
            ' selects No; text that cannot convert, or an index outside 0..1, throws and falls
            ' back to Yes.
            If Not sParams(20) Is Nothing AndAlso sParams(20).ToString() <> "" Then
                Try
                    cbAIC.SelectedIndex = sParams(20)

                Catch ex As Exception
                    cbAIC.SelectedIndex = 0
                End Try

            End If
        End If

        ' Unlike AIC, SFCC is forced to No whenever the form is already Loaded or no stored value
        ' exists, as well as when the stored value fails.
        If Not Loaded AndAlso Not sParams(21) Is Nothing AndAlso sParams(21).ToString() <> "" Then
            Try
                cbSFCC.SelectedIndex = sParams(21)


            Catch ex As Exception
                cbSFCC.SelectedIndex = 1
            End Try
        Else
            cbSFCC.SelectedIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' Resource strings follow the language from mGlobalRes, while the application culture is
    ''' pinned to en-US with "." decimals and "," groups, so CDbl and Format elsewhere read and
    ''' write values like "1,234.5".
    ''' </summary>
    Public Sub InitCulture()
        My.Resources.Culture = mGlobalRes.SeylSpecRes.GetCurrentEspritLangauge()
        Application.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture("en-US")
        Application.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        Application.CurrentCulture.NumberFormat.NumberGroupSeparator = ","

        '-- this one is removing the group separator and is using "." as decimal separator
        ' -- always and is used to write values without group separator in DB
        mGlobalRes.mCi = System.Globalization.CultureInfo.InvariantCulture.Clone()
        ' The Clone above gives a writable copy; InvariantCulture itself is read-only and changing
        ' its NumberFormat would throw. With no group separator, 1234.5 formats as "1234.5".
        mGlobalRes.mCi.NumberFormat.NumberDecimalSeparator = "."
        mGlobalRes.mCi.NumberFormat.NumberGroupSeparator = ""
    End Sub

    ''' <summary>
    ''' sParams is keyed by integers: 0 and 1 hold the saved machine and fluid names, 10 the unit,
    ''' 11 a database index, 12 the clearance, 20 and 21 the AIC and SFCC indices.
    ''' </summary>
    Private Sub InitParams(ByVal UnitType As DordatraEnums.Unit)
        '-- retrieve the last values saved
        If (sParams Is Nothing) Then sParams = New Hashtable()

        ' The count is checked before padding, so a freshly created empty table always shows the
        ' warning; loading still continues.
        If sParams.Count < 8 Then
            MessageBox.Show(My.Resources.SettingsReader_MessageBoxMess1, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' Keys 0 through 8 inclusive, nine in all, get "" when absent, so handlers comparing
        ' sParams(0) or sParams(1) with "" see an empty string instead of Nothing.
        For i As Integer = 0 To 8
            If Not sParams.Contains(i) Then
                sParams.Add(i, "")
            End If
        Next

        ' Any exception while storing the unit or restoring the clearance is swallowed and the
        ' remaining steps are skipped.
        Try
            If sParams.Contains(10) Then
                sParams.Item(10) = UnitType
            Else
                sParams.Add(10, UnitType)
            End If
            If sParams.Contains(12) Then
                ' lastClearance keeps the restored text.
                TextBoxClearance.Text = sParams(12)
                lastClearance = TextBoxClearance.Text
            Else
                ' A new table gets a six-decimal zero, the same shape the unit handler gives the
                ' clearance text.
                sParams.Add(12, "0.000000")
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For each offset-grid row i, the feedrate row i is read as well, so the feedrate grid needs
    ''' at least as many rows; otherwise Rows(i) throws and the error box is shown.
    ''' </summary>
    Private Sub OnExpertSystemLaunch() Handles Me.ExpertSystemLaunch
        Try
            Dim nt As Integer = DataGridViewOffset.RowCount
            Dim oDoubles() As Double

            ' nt slots, indices 0..nt-1; with no rows the array is empty and the loop does
            ' nothing.
            ReDim OutputValues(nt - 1)

            For i As Integer = 0 To nt - 1
                Dim j As Integer = 0
                ReDim oDoubles(2)

                For j = 0 To 2
                    oDoubles(0) = 0.0
                    ' Each entry is [0.0, feedrate, offset] scaled and rounded to 5 places; in
                    ' inch mode a feedrate of 2.54 becomes 2.54 × 0.0393700787 = 0.1.
                    oDoubles(1) = Math.Round(DataGridViewFeedrate.Rows(i).Cells("Feedrate").Value * ExpertSystem.UnitFactor, 5)
                    oDoubles(2) = Math.Round(DataGridViewOffset.Rows(i).Cells("Offset").Value * ExpertSystem.UnitFactor, 5)
                Next
                ' The capacity of 2 only sizes the list at first; AddRange grows it to the three
                ' values.
                OutputValues(i) = New ArrayList(2)
                OutputValues(i).AddRange(oDoubles)
            Next

            Me.CreateCustomParameters()

        Catch ex As Exception
            MessageBox.Show("An error occured while exporting data to Esprit !", "Dordatra Database Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Raised after the Try block, so listeners are notified even when building the values
        ' failed.
        RaiseEvent ValueProvided()
    End Sub

    ''' <summary>
    ''' ImputData joins machine, fluid, "d" plus wire diameter, wire, material, thickness with its
    ''' unit suffix, machining type, nozzle position and finish plus "umRy". Divisions operate on
    ''' the name text through implicit conversion under the culture set by InitCulture.
    ''' </summary>
    Public Sub CreateCustomParameters()
        Dim ImputDataString As String = ""
        Dim QaicString As String = ""
        Dim SFCCString As String = ""
        Dim CutSettingsString As String = ""
        Dim Comments() As String

        ImputDataString = ImputDataString & InputParams.ItemsName(DordatraEnums.Table.Machines).ToString & ","
        ImputDataString = ImputDataString & InputParams.ItemsName(DordatraEnums.Table.MachiningFluid).ToString & ","

        If selectedUnitMn.SelectedUnit = DordatraEnums.Unit.Inch Then
            ' Inch example: diameter "0.25" gives 0.25 / 25.4 = 0.00984, rounded to 3 places
            ' "d0.01".
            ImputDataString = ImputDataString & "d" & Math.Round(CDbl(InputParams.ItemsName(DordatraEnums.Table.WireDiameter).ToString / 25.4), 3).ToString & ","
        Else
            ImputDataString = ImputDataString & "d" & InputParams.ItemsName(DordatraEnums.Table.WireDiameter).ToString & ","
        End If

        ImputDataString = ImputDataString & InputParams.ItemsName(DordatraEnums.Table.Wires).ToString & ","
        ImputDataString = ImputDataString & InputParams.ItemsName(DordatraEnums.Table.Materials).ToString & ","

        If selectedUnitMn.SelectedUnit = DordatraEnums.Unit.Inch Then
            ' Inch example: thickness "50" gives 50 / 25.4 = 1.9685, rounded to 2 places "1.97in".
            ImputDataString = ImputDataString & Math.Round(CDbl(InputParams.ItemsName(DordatraEnums.Table.MaterialThickness).ToString / 25.4), 2).ToString & "in,"
        Else
            ImputDataString = ImputDataString & InputParams.ItemsName(DordatraEnums.Table.MaterialThickness).ToString & "mm,"
        End If

        ImputDataString = ImputDataString & InputParams.ItemsName(DordatraEnums.Table.MachiningType).ToString & ","
        ImputDataString = ImputDataString & InputParams.ItemsName(DordatraEnums.Table.NozzlePosition).ToString & ","
        ImputDataString = ImputDataString & InputParams.ItemsName(DordatraEnums.Table.SurfaceFinish).ToString & "umRy"

        InputParams.Add(DordatraEnums.Table.ImputData, ImputDataString)

        '-----On Create Custom Parameters READ AIC
        Dim idxComma As Integer
        ' With AIC set to No, QaicString stays empty and the empty string is still stored under
        ' QAIC.
        If Me.cbAIC.SelectedIndex = 0 Then
            QaicString = "QAIC(2,1,"

            If Me.DataGridViewAic.Rows.Count <> 0 Then
                For k As Integer = 1 To 9
                    ' FormattedValue uses the cell's displayed text, so the column's format
                    ' decides what is written. Only the first grid row is read.
                    QaicString += Me.DataGridViewAic.Rows(0).Cells("Param" + k.ToString).FormattedValue.ToString + ","
                Next
            Else
                For k As Integer = 1 To 9
                    QaicString += "0,"
                Next
            End If

            ' The loop leaves a trailing comma that is removed before closing; with no rows the
            ' result is "QAIC(2,1,0,0,0,0,0,0,0,0,0)".
            idxComma = QaicString.LastIndexOf(",")
            QaicString = QaicString.Remove(idxComma, 1)
            QaicString += ")"
        End If

        InputParams.Add(DordatraEnums.Table.QAIC, QaicString)

        '----- CUTS Parameters -----
        mCuts = New Cuts
        ' The cut list is rebuilt on every call, one CutEntity per cut-data grid row, and only the
        ' count goes into InputParams.
        mCuts.CutList = New List(Of BRIVORIO.MiteTor.Data.CutEntity)
        For Each dvRow As DataGridViewRow In DataGridViewCutData.Rows
            Dim mCut As New BRIVORIO.MiteTor.Data.CutEntity(dvRow)
            mCuts.CutList.Add(mCut)
        Next

        InputParams.Add(DordatraEnums.Table.Cuts, mCuts.Count.ToString())

        '-----On Create Custom Parameters SFCC
        If Me.cbSFCC.SelectedIndex = 0 Then
            ' "##00" pads to at least two digits and "####0000" to at least four, so digit 1,
            ' material 3, wire size 5 and thickness 25 give "SFCC13050025". With SFCC set to No an
            ' empty string is stored.
            SFCCString = "SFCC" + Me.currentSFCCDigit.ToString + Me.materialIndex.ToString + Format(Me.wireSizeIndex, "##00").ToString + Format(Me.thicknessValue, "####0000").ToString


        End If
        InputParams.Add(DordatraEnums.Table.SFCC, SFCCString)

        '-----On Create Custom Parameters Cut Settings
        Dim colIdx As Integer

        ' Only the first row is joined, in Columns collection order; an empty grid stores an empty
        ' string.
        If Me.DataGridViewCutsSettings.Rows.Count <> 0 Then
            colIdx = 0

            For Each dvColumn As DataGridViewColumn In Me.DataGridViewCutsSettings.Columns

                ' A comma is added after every column except the last one in Columns.Count.
                If colIdx < DataGridViewCutsSettings.Columns.Count - 1 Then
                    CutSettingsString = CutSettingsString & Me.DataGridViewCutsSettings.Rows(0).Cells(dvColumn.Index).Value.ToString + ","
                Else
                    CutSettingsString = CutSettingsString & Me.DataGridViewCutsSettings.Rows(0).Cells(dvColumn.Index).Value.ToString

                End If
                colIdx += 1
            Next

        End If
        InputParams.Add(DordatraEnums.Table.CutSettings, CutSettingsString)

        ' Indices 0 to 2 are read, so the returned text needs at least two ";" separators or
        ' IndexOutOfRangeException reaches the caller.
        Comments = CreateCutSettingsComments().Split(";")
        InputParams.Add(DordatraEnums.Table.Comments1, Comments(0))
        InputParams.Add(DordatraEnums.Table.Comments2, Comments(1))
        InputParams.Add(DordatraEnums.Table.Comments3, Comments(2))

    End Sub

    ''' <summary>
    ''' ValueUpdated is set by DefaultValueUpdated and cleared by DefaultValueModified, so it
    ''' reflects whichever event came last.
    ''' </summary>
    Private Sub OnDefaultValueUpdated() Handles Me.DefaultValueUpdated
        ValueUpdated = True
    End Sub

    Private Sub OnDefaultValueModified() Handles Me.DefaultValueModified
        ValueUpdated = False
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        MyBase.OnClosing(e)
    End Sub

    '-- Update value of parameters
    Public Sub OnParamsChanged(ByVal table As DordatraEnums.Table, ByVal nvName As String, ByVal nvValue As String) Handles Me.ProvidedParamsChanged

        ' Unit and Database store only the name through the two-argument Add; other tables store
        ' name and value. With no InputParams nothing is recorded, and any exception is swallowed.
        Try
            If InputParams IsNot Nothing Then
                Select Case table
                    Case DordatraEnums.Table.Unit
                        InputParams.Add(DordatraEnums.Table.Unit, nvName)
                    Case DordatraEnums.Table.Database
                        InputParams.Add(DordatraEnums.Table.Database, nvName)
                    Case Else
                        InputParams.Add(table, nvName, nvValue)
                End Select
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''''' common table creation code for controls & mignons List

    Public Shared Function InitCrHashtable() As Hashtable
        ' Positions 0 to 10 give the table names in cascade order, from Control down to Cuts.
        Dim ht As New Hashtable
        With ht
            .Add(0, "Control")
            .Add(1, "Machine")
            .Add(2, "MachiningFluid")
            .Add(3, "WireDiameter")
            .Add(4, "Wire")
            .Add(5, "Workpiece")
            .Add(6, "Thickness")
            .Add(7, "MachiningType")
            .Add(8, "NozzlePosition")
            .Add(9, "CutSettings")
            .Add(10, "Cuts")
        End With
        Return ht
    End Function

    ''' <summary>
    ''' The shared DataView fields are read when this runs, so a field still Nothing then is stored
    ''' as Nothing.
    ''' </summary>
    Public Shared Function InitDVHashtable() As Hashtable
        Dim ht As New Hashtable
        With ht
            .Add("Control", dvControlTypeG)
            .Add("Machine", dvMachineG)
            .Add("MachiningFluid", dvMachiningFluidG)
            .Add("WireDiameter", dvWireDiameterG)
            .Add("Wire", dvWireG)
            .Add("Workpiece", dvWorkpieceG)
            .Add("Thickness", dvThicknessG)
            .Add("MachiningType", dvMachiningTypeG)
            .Add("NozzlePosition", dvNozzlePositionG)
            .Add("CutSettings", dvCutSettingsG)
            .Add("Cuts", dvCutsG)
        End With
        Return ht
    End Function

    ''' <summary>
    ''' Maps each table name to the matching key DataTable held by Op.
    ''' </summary>
    Public Shared Function InitDTHashtable() As Hashtable
        Dim ht As New Hashtable
        With ht
            .Add("Control", Op.ControlTypeKey)
            .Add("Machine", Op.MachineKey)
            .Add("MachiningFluid", Op.MachiningFluidKey)
            .Add("WireDiameter", Op.WireDiameterKey)
            .Add("Wire", Op.WireKey)
            .Add("Workpiece", Op.WorkpieceKey)
            .Add("Thickness", Op.ThicknessKey)
            .Add("MachiningType", Op.MachiningTypeKey)
            .Add("NozzlePosition", Op.NozzlePositionKey)
            .Add("CutSettings", Op.CutSettingsKey)
            .Add("Cuts", Op.CutsKey)
        End With
        Return ht
    End Function

    ''' <summary>
    ''' Maps each table to the column linking it to the previous table in the cascade, matching
    ''' calls like Op.LoadById("Machine", "ControlId", id); Control, the root, has no entry.
    ''' </summary>
    Public Shared Function InitRKHashtable() As Hashtable
        Dim ht As New Hashtable
        With ht
            .Add("Machine", "ControlId")
            .Add("MachiningFluid", "MachineId")
            .Add("WireDiameter", "MachiningFluidId")
            .Add("Wire", "WireDiameterId")
            .Add("Workpiece", "WireId")
            .Add("Thickness", "WorkpieceId")
            .Add("MachiningType", "ThicknessId")
            .Add("NozzlePosition", "MachiningTypeId")
            .Add("CutSettings", "NozzlePositionId")
            .Add("Cuts", "CutSettingsId")
        End With
        Return ht
    End Function

    ''' <summary>
    ''' Maps each table name to the entity type used for its values; WireDiameter, Thickness and
    ''' Cuts are doubles, CutSettings integer.
    ''' </summary>
    Public Shared Function InitTPHashtable() As Hashtable
        Dim ht As New Hashtable
        With ht
            .Add("Control", DordatraEnums.EntityType.eString)
            .Add("Machine", DordatraEnums.EntityType.eString)
            .Add("MachiningFluid", DordatraEnums.EntityType.eString)
            .Add("WireDiameter", DordatraEnums.EntityType.eDouble)
            .Add("Wire", DordatraEnums.EntityType.eString)
            .Add("Workpiece", DordatraEnums.EntityType.eString)
            .Add("Thickness", DordatraEnums.EntityType.eDouble)
            .Add("MachiningType", DordatraEnums.EntityType.eString)
            .Add("NozzlePosition", DordatraEnums.EntityType.eString)
            .Add("CutSettings", DordatraEnums.EntityType.eInteger)
            .Add("Cuts", DordatraEnums.EntityType.eDouble)
        End With
        Return ht
    End Function

    ''' <summary>
    ''' The indexer adds missing keys and overwrites existing ones, so this can run on a filled
    ''' table where Add would throw; it sets "Strategy" and no "Cuts" entry.
    ''' </summary>
    Public Shared Sub InitBKHashtable(ByVal myht As Hashtable)
        myht("Control") = BlankControl
        myht("Machine") = BlankMachine
        myht("MachiningFluid") = BlankMachiningFluid
        myht("WireDiameter") = BlankWireDiameter
        myht("Wire") = BlankWire
        myht("Workpiece") = BlankWorkpiece
        myht("Thickness") = BlankThickness
        myht("MachiningType") = BlankMachiningType
        myht("NozzlePosition") = BlankNozzlePosition
        myht("CutSettings") = BlankCutSettings
        myht("Strategy") = BlankStrategy
    End Sub

    ''' <summary>
    ''' Same contents as InitCrHashtable, but a separate instance, so changes to one map do not
    ''' reach the other.
    ''' </summary>
    Public Shared Function InitCrHashtable2() As Hashtable
        Dim ht As New Hashtable
        With ht
            .Add(0, "Control")
            .Add(1, "Machine")
            .Add(2, "MachiningFluid")
            .Add(3, "WireDiameter")
            .Add(4, "Wire")
            .Add(5, "Workpiece")
            .Add(6, "Thickness")
            .Add(7, "MachiningType")
            .Add(8, "NozzlePosition")
            .Add(9, "CutSettings")
            .Add(10, "Cuts")
        End With
        Return ht
    End Function

    ''' <summary>
    ''' Runs only when myht already has the table's name; otherwise a column-less table with that
    ''' name is returned and myht is untouched.
    ''' </summary>
    Public Shared Function CreateBlankTable(ByVal dt As DataTable, ByVal myht As Hashtable) As DataTable
        Dim tab As DataTable = New DataTable(dt.TableName)

        If myht.Contains(dt.TableName) Then
            For Each col As DataColumn In dt.Columns
                tab.Columns.Add(col.ColumnName, col.DataType)
            Next

            Dim row As DataRow
            row = tab.NewRow()
            For Each col As DataColumn In tab.Columns
                ' Numeric columns get 0 and all others the placeholder text, so the single row
                ' satisfies each column's type.
                If col.DataType.Equals(Type.GetType("System.Int32")) Or col.DataType.Equals(Type.GetType("System.Double")) Or col.DataType.Equals(Type.GetType("System.Single")) Then
                    row(col) = 0
                Else
                    row(col) = "[----- blank -----]"
                End If
            Next col
            tab.Rows.Add(row)
            ' AcceptChanges marks the placeholder row Unchanged, and the table then replaces the
            ' entry in myht.
            tab.AcceptChanges()
            myht(dt.TableName) = tab
        End If

        Return tab
    End Function

    ''' <summary>
    ''' Same schema copy as CreateBlankTable but with no rows.
    ''' </summary>
    Public Shared Function CreateDefaultTable(ByVal dt As DataTable, ByVal myht As Hashtable) As DataTable
        Dim tab As DataTable = New DataTable(dt.TableName)

        If myht.Contains(dt.TableName) Then
            For Each col As DataColumn In dt.Columns
                tab.Columns.Add(col.ColumnName, col.DataType)
            Next

            tab.AcceptChanges()
            myht(dt.TableName) = tab
        End If
        Return tab
    End Function

#Region " Defaults Values Management "

    Public Sub PopulateTable()

        Dim hd As Object
        Dim e As System.Collections.IDictionaryEnumerator = ht.GetEnumerator()
        Do While e.MoveNext()
            hd = e.Current
        Loop
    End Sub

    ''' <summary>
    ''' Adds a ComboTab table to ds with one placeholder row; a second call on the same ds throws
    ''' DuplicateNameException.
    ''' </summary>
    Private Sub BlankCombo()
        Dim tab As DataTable = New DataTable("ComboTab")
        With tab.Columns
            .Add("Id", GetType(System.String))
            .Add("Description", GetType(System.String))
        End With
        Me.ds.Tables.Add(tab)

        Dim row As DataRow

        row = tab.NewRow()
        For Each col As DataColumn In tab.Columns
            row(col) = "[----- blank -----]"
        Next
        tab.Rows.Add(row)
    End Sub

    Private Sub LoadStoredSettings()
        ' sParams(11) is used as a position in cbDatabases.Items, so a value outside the list
        ' throws before databaseSet is set.
        cbDatabases.SelectedItem = cbDatabases.Items(sParams.Item(11))
        databaseSet = True
    End Sub

    Private Sub SetCurrencyBinding()

    End Sub

    ''' <summary>
    ''' Publishes the unit index first, then sets the factor applied to feedrate and offset; in inch
    ''' mode 25.4 becomes 1.0.
    ''' </summary>
    Private Sub comboBoxUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUnit.SelectedIndexChanged

        Try
            selectedUnitMn = CType(Me.cbUnit.SelectedItem, UnitManager)
            RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Unit, selectedUnitMn.SelectedUnitIndex.ToString(), "")

            If selectedUnitMn.SelectedUnit = DordatraEnums.Unit.Inch Then
                ExpertSystem.UnitFactor = 0.03937007874015748   ' 1.0 / 25.4
            Else
                ExpertSystem.UnitFactor = 1.0
            End If


            ' On later changes the clearance is re-parsed and shown with six decimals, so "0.5"
            ' becomes "0.500000"; text that does not parse stays as it is.
            If Loaded Then
                Try

                    Dim clearance As Double = 0.0
                    clearance = CDbl(TextBoxClearance.Text.Trim)
                    TextBoxClearance.Text = Format(clearance, "#0.000000")
                Catch ex As Exception
                End Try
            End If
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Acts only once controlTypeSet is true. It records the control's DataIndex and Id, publishes
    ''' them, and loads machines whose ControlId matches.
    ''' </summary>
    Private Sub cbControlType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbControlType.SelectedIndexChanged

        Try
            If controlTypeSet AndAlso Not Me.cbControlType.SelectedItem Is Nothing Then

                Dim cb As DataRowView = Me.cbControlType.SelectedItem
                CBTextControlType = cb.Row("DataIndex").ToString()
                CBTextControlTypeID = cb.Row("Id").ToString()
                controlIndex = CInt(cb.Row("DataIndex"))

                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Control, CBTextControlType, CBTextControlTypeID)

                If Op.LoadById("Machine", "ControlId", cb.Row("Id").ToString()) Then

                    If Op.MachineKey.Rows.Count <> 0 Then
                        dvMachine = mainDs.DefaultViewManager.CreateDataView(Op.MachineKey)
                    Else
                        dvMachine = CType(ht("Machine"), DataTable).DefaultView
                    End If

                    ' DataView.Find searches the sort key, so Sort must be set to Description
                    ' before the Find calls below.
                    dvMachine.Sort = "Description"
                    ' machineSet is false while the DataSource is assigned, so the cbMachine
                    ' handler ignores the selection change raised by binding.
                    machineSet = False
                    Me.cbMachine.DataSource = dvMachine
                    machineSet = True

                    ' On first load the saved name is tried as is, then without "/ ", then without
                    ' any spaces: "ABC / 200" becomes "ABC 200", then "ABC200".
                    If Not Loaded AndAlso sParams(0) <> "" Then
                        Dim idx As Integer = dvMachine.Find(sParams(0))
                        Dim machDesc As String = ""

                        If idx = -1 Then
                            machDesc = sParams(0).ToString()
                            machDesc = Replace(machDesc, "/ ", "")
                            idx = dvMachine.Find(machDesc)
                        End If

                        If idx = -1 Then
                            machDesc = Replace(machDesc, " ", "")
                            idx = dvMachine.Find(machDesc)
                        End If

                        If idx <> -1 Then _
                            cbMachine.SelectedItem = dvMachine(idx)
                    Else
                        cbMachine.Invalidate()
                    End If

                    ' A selection made during binding was ignored while machineSet was false, so
                    ' the next level is loaded by calling the handler directly.
                    If cbMachine.SelectedIndex = 0 Then _
                         cbMachine_SelectedIndexChanged(sender, e)
                Else
                    ' machineSet is set first, so a selection change raised by binding the
                    ' placeholder table is handled, not ignored.
                    machineSet = True
                    cbMachine.DataSource = CreateBlankTable(Op.MachineKey, ht).DefaultView
                End If

            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same cascade one level down: fluids are loaded by MachineId, and the saved fluid in
    ''' sParams(1) is matched by exact Description only.
    ''' </summary>
    Private Sub cbMachine_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMachine.SelectedIndexChanged

        Try

            If machineSet AndAlso Not Me.cbMachine.SelectedItem Is Nothing Then


                Dim cb As DataRowView = Me.cbMachine.SelectedItem

                CBTextMachine = cb.Row("Description").ToString()
                CBTextMachineID = cb.Row("Id").ToString()

                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Machines, CBTextMachine, CBTextMachineID)

                If Op.LoadById("MachiningFluid", "MachineId", cb.Row("Id").ToString()) Then

                    If Op.MachiningFluidKey.Rows.Count <> 0 Then
                        dvMachiningFluid = mainDs.DefaultViewManager.CreateDataView(Op.MachiningFluidKey)

                    Else
                        dvMachiningFluid = CType(ht("MachiningFluid"), DataTable).DefaultView
                    End If

                    dvMachiningFluid.Sort = "Description"

                    ' Cleared during binding for the same reason as machineSet, and the handler is
                    ' called directly below when index 0 is selected.
                    machiningFluidSet = False
                    Me.cbMachiningFluid.DataSource = dvMachiningFluid
                    machiningFluidSet = True

                    If Not Loaded AndAlso sParams(1) <> "" Then
                        Dim idx As Integer = dvMachiningFluid.Find(sParams(1))

                        If idx <> -1 Then _
                            Me.cbMachiningFluid.SelectedItem = Me.dvMachiningFluid(idx)
                    Else
                        cbMachiningFluid.Invalidate()
                    End If

                    If cbMachiningFluid.SelectedIndex = 0 Then
                        cbMachiningFluid_SelectedIndexChanged(sender, e)
                    End If
                Else
                    ' As with the machines, the flag is set before the placeholder table is bound
                    ' so its selection is handled.
                    machiningFluidSet = True
                    cbMachiningFluid.DataSource = CreateBlankTable(Op.MachiningFluidKey, ht).DefaultView
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
