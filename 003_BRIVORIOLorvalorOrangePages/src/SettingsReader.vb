Imports System.Globalization
Imports System.IO
Imports BRIVORIO.LorvalorOrange_Pages.Methods
Imports BRIVORIO.LorvalorOrange_Pages.Methods.LorvalorOrangeEnums

''' <summary>
''' Main window of the pages. The user narrows the maker's sequences by wire and workpiece
''' material, picks one, enters the part height and a cut strategy; the library gives the cuts of
''' that sequence for the height. A cut list may also be read from, or saved to, a file. On OK the
''' choices go into InputParams and the cuts (power, feed rate, offset) into OutputValues.
''' </summary>
Public Class SettingsReader

    ''' <summary>
    ''' Raised on OK, once InputParams and OutputValues hold the result.
    ''' </summary>
    Public Event ValueProvided()

    ''' <summary>
    ''' One list per cut used: power, feed rate, offset.
    ''' </summary>
    Public OutputValues() As ArrayList
    Public InputParams As DBParams

    Private mUnit As Unit
    Private mMode As Mode = Mode.Automatic
    Private mFileName As String = ""
    Private ops As Operations
    Private mCuts As New List(Of LorvalorOrangeCutData)
    ''' <summary>
    ''' True while the window fills its lists, so that their change events do not act.
    ''' </summary>
    Private mFilling As Boolean

    Public Sub New(ByVal en As Unit)
        Me.New(en, Nothing)
    End Sub

    ''' <summary>
    ''' Opens on the choices of an earlier call; the unit is the one they carry.
    ''' </summary>
    Public Sub New(ByVal dbp As DBParams)
        Me.New(If(dbp Is Nothing, Unit.Inch, dbp.UnitType), dbp)
    End Sub

    Public Sub New(ByVal en As Unit, ByVal dbp As DBParams)
        InitializeComponent()
        mUnit = en
        InputParams = If(dbp, New DBParams)
        InputParams.Add(Table.Unit, en)
        InitTexts()
    End Sub

    Private Sub InitTexts()
        My.Resources.Culture = mGlobalRes.SeylSpecRes.GetCurrentBrivorioLangauge()
        ' The library writes its numbers with a dot, whatever the user's settings.
        mGlobalRes.AppCulture = CultureInfo.InvariantCulture
        Text = My.Resources.LorvalorOrangeApplication
        gbWorkpiece.Text = My.Resources.MaterialAndWorkpieceData
        lblWire.Text = My.Resources.Wire
        lblMaterial.Text = My.Resources.WorkpieceMaterial
        lblHeight.Text = If(mUnit = Unit.Inch, My.Resources.HeightInch, My.Resources.HeightMetric)
        gbSequence.Text = My.Resources.Sequence
        lblRaCaption.Text = My.Resources.Ra
        lblPrecisionCaption.Text = My.Resources.Precision
        lblStrategy.Text = My.Resources.CutStrategy
        colStep.HeaderText = My.Resources.StepCaps
        colSetting.HeaderText = My.Resources.Setting
        colHMin.HeaderText = My.Resources.HMinCol
        colHMax.HeaderText = My.Resources.HMaxCol
        btnLoad.Text = My.Resources.LoadTechnology
        btnSave.Text = My.Resources.SaveTechnology
        btnReset.Text = My.Resources.Reset
        btnOK.Text = My.Resources.OK
        btnCancel.Text = My.Resources.Cancel
    End Sub

    Private Sub SettingsReader_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ops = New Operations
        ' The maker's configurator holds the library while it runs.
        ops.KillCTProcess()
        If Not ops.GetSequenceList() Then
            MessageBox.Show(My.Resources.DataExtractionFailure, My.Resources.LorvalorOrangeDatabase, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        mFilling = True
        cbWire.Items.AddRange(ops.wireList.ToArray())
        cbMaterial.Items.AddRange(ops.materialList.ToArray())
        cbWire.SelectedIndex = 0
        cbMaterial.SelectedIndex = 0
        mFilling = False
        FillSequences()
        Recall()
    End Sub

#Region "Choices"
    ''' <summary>
    ''' Lists the sequences of the chosen wire and material (all of them where none is chosen),
    ''' after the library's undefined entry.
    ''' </summary>
    Private Sub FillSequences()
        Dim list As IEnumerable(Of Data.SequenceData) = ops.seqList.Skip(1)
        If cbWire.SelectedIndex > 0 Then
            list = list.Intersect(CType(ops.wireHashTable(CType(cbWire.SelectedItem, Data.WireData).Name), IEnumerable(Of Data.SequenceData)))
        End If
        If cbMaterial.SelectedIndex > 0 Then
            list = list.Intersect(CType(ops.workpieceHashTable(CType(cbMaterial.SelectedItem, Data.WorkpieceMaterial).Name), IEnumerable(Of Data.SequenceData)))
        End If
        mFilling = True
        cbSequence.Items.Clear()
        If ops.seqList.Count > 0 Then cbSequence.Items.Add(ops.seqList(0))
        cbSequence.Items.AddRange(list.ToArray())
        If cbSequence.Items.Count > 0 Then cbSequence.SelectedIndex = 0
        mFilling = False
        ShowSequence()
    End Sub

    Private ReadOnly Property CurrentSequence() As Data.SequenceData
        Get
            If cbSequence.SelectedIndex <= 0 Then Return Nothing
            Return CType(cbSequence.SelectedItem, Data.SequenceData)
        End Get
    End Property

    Private Sub ShowSequence()
        Dim seq As Data.SequenceData = CurrentSequence
        lblRa.Text = If(seq Is Nothing, "", seq.Ra.ToString("0.0##", CultureInfo.InvariantCulture) & " µm")
        lblPrecision.Text = If(seq Is Nothing, "", seq.Accuracy.ToString("0.0##", CultureInfo.InvariantCulture) & " µm")
        UpdateCuts()
    End Sub

    ''' <summary>
    ''' Millimetres (the library's unit once scaled) in the unit of the pages.
    ''' </summary>
    Private Function ToUnit(ByVal mm As Double) As Double
        Return If(mUnit = Unit.Inch, mm / 25.4, mm)
    End Function

    ''' <summary>
    ''' Asks the library for the cuts of the chosen sequence at the entered height. Returns False
    ''' only when a height was entered that lies outside the sequence's settings.
    ''' </summary>
    Private Function UpdateCuts() As Boolean
        If mMode = Mode.Manual Then
            FillStrategy()
            Return True
        End If
        mCuts.Clear()
        lblResult.Text = ""
        Dim seq As Data.SequenceData = CurrentSequence
        Dim height As Double
        If seq Is Nothing OrElse seq.cutList.Count = 0 OrElse
           Not Double.TryParse(txtHeight.Text, NumberStyles.Float, CultureInfo.InvariantCulture, height) OrElse height <= 0 Then
            FillStrategy()
            Return True
        End If

        Dim heightMm As Double = If(mUnit = Unit.Inch, height * 25.4, height)
        If heightMm < seq.cutList.Min(Function(s) s.Hmin) OrElse heightMm > seq.cutList.Max(Function(s) s.Hmax) Then
            lblResult.Text = My.Resources.resultMessageConstraint
            FillStrategy()
            Return False
        End If

        ' GetSequence leaves the cuts as they were when the library has none, so they are emptied first.
        ops.cuts = New Data.Sequence
        ops.GetSequence(seq.Label, heightMm / 1000)
        For Each c As Data.CutSetting In ops.cuts.CutList
            Dim range As Data.CutSettingData = seq.cutList.FirstOrDefault(Function(s) s.Order = c.Order AndAlso s.Hmin <= heightMm AndAlso heightMm <= s.Hmax)
            mCuts.Add(New LorvalorOrangeCutData With {.CutName = c.Techno, .CutNumber = c.Order, .Setting = c.Number,
                      .Power = CInt(c.Pm), .Feedrate = ToUnit(c.Speed), .Offset = ToUnit(c.OffsetO),
                      .Hmin = If(range Is Nothing, 0, ToUnit(range.Hmin)), .Hmax = If(range Is Nothing, 0, ToUnit(range.Hmax))})
        Next
        lblResult.Text = If(mCuts.Count = 0, My.Resources.resultMessageFailure, My.Resources.resultMessageSuccess)
        FillStrategy()
        Return True
    End Function

    ''' <summary>
    ''' The strategy names the last cut used; it starts at the last cut of the list.
    ''' </summary>
    Private Sub FillStrategy()
        mFilling = True
        cbStrategy.Items.Clear()
        cbStrategy.Items.AddRange(mCuts.Select(Function(c) CObj(c.CutName)).ToArray())
        cbStrategy.SelectedIndex = cbStrategy.Items.Count - 1
        mFilling = False
        ShowCuts()
    End Sub

    Private Function UsedCuts() As List(Of LorvalorOrangeCutData)
        Return mCuts.Take(cbStrategy.SelectedIndex + 1).ToList()
    End Function

    Private Sub ShowCuts()
        dgvCuts.Rows.Clear()
        For Each c As LorvalorOrangeCutData In UsedCuts()
            dgvCuts.Rows.Add(c.CutName, c.Setting, c.Hmin.ToString("0.###"), c.Hmax.ToString("0.###"))
        Next
    End Sub

    Private Shared Sub SelectByName(ByVal combo As ComboBox, ByVal name As String, ByVal itemName As Func(Of Object, String))
        For i As Integer = 0 To combo.Items.Count - 1
            If itemName(combo.Items(i)) = name Then
                combo.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts back the choices that InputParams carry in from an earlier call: the cut list file when
    ''' one was used, else wire, material, height, sequence and strategy.
    ''' </summary>
    Private Sub Recall()
        Dim fileName As String = InputParams.ItemsName(Table.Filename)
        If Not String.IsNullOrEmpty(fileName) AndAlso File.Exists(fileName) Then
            LoadCuts(fileName)
        ElseIf Not String.IsNullOrEmpty(InputParams.ItemsName(Table.Sequence)) Then
            ShowChoices()
            UpdateCuts()
        Else
            Return
        End If
        mFilling = True
        SelectByName(cbStrategy, InputParams.ItemsName(Table.Strategy), Function(o) CStr(o))
        mFilling = False
        ShowCuts()
    End Sub

    ''' <summary>
    ''' Shows the wire, material, height and sequence that InputParams name.
    ''' </summary>
    Private Sub ShowChoices()
        mFilling = True
        SelectByName(cbWire, InputParams.ItemsName(Table.Wires), Function(o) CType(o, Data.WireData).Name)
        SelectByName(cbMaterial, InputParams.ItemsName(Table.Materials), Function(o) CType(o, Data.WorkpieceMaterial).Name)
        mFilling = False
        FillSequences()
        mFilling = True
        txtHeight.Text = InputParams.ItemsName(Table.Height)
        SelectByName(cbSequence, InputParams.ItemsName(Table.Sequence), Function(o) CType(o, Data.SequenceData).Label)
        mFilling = False
        Dim seq As Data.SequenceData = CurrentSequence
        lblRa.Text = If(seq Is Nothing, "", seq.Ra.ToString("0.0##", CultureInfo.InvariantCulture) & " µm")
        lblPrecision.Text = If(seq Is Nothing, "", seq.Accuracy.ToString("0.0##", CultureInfo.InvariantCulture) & " µm")
    End Sub

    ''' <summary>
    ''' Writes the current choices into InputParams. A cut list read from a file keeps the
    ''' sequence data the file gave.
    ''' </summary>
    Private Sub FillParams()
        If mMode = Mode.Automatic Then
            Dim seq As Data.SequenceData = CurrentSequence
            InputParams.Add(Table.Wires, If(cbWire.SelectedIndex > 0, CType(cbWire.SelectedItem, Data.WireData).Name, ""))
            InputParams.Add(Table.Materials, If(cbMaterial.SelectedIndex > 0, CType(cbMaterial.SelectedItem, Data.WorkpieceMaterial).Name, ""))
            InputParams.Add(Table.Height, txtHeight.Text)
            InputParams.Add(Table.Sequence, If(seq Is Nothing, "", seq.Label))
            InputParams.Add(Table.Ra, If(seq Is Nothing, "", seq.Ra.ToString(CultureInfo.InvariantCulture)))
            InputParams.Add(Table.Precision, If(seq Is Nothing, "", seq.Accuracy.ToString(CultureInfo.InvariantCulture)))
        End If
        InputParams.Add(Table.Unit, mUnit.ToString())
        InputParams.Add(Table.Unit, mUnit)
        InputParams.Add(Table.Strategy, cbStrategy.Text)
        InputParams.Add(Table.Mode, mMode.ToString())
        InputParams.Add(Table.Filename, mFileName)
    End Sub

    ''' <summary>
    ''' Reads a cut list file: its cuts replace the library's until a choice changes.
    ''' </summary>
    Private Sub LoadCuts(ByVal fileName As String)
        Dim cuts As List(Of LorvalorOrangeCutData) = ops.LoadCutsFromFile(fileName, InputParams)
        If cuts.Count = 0 Then Return
        ShowChoices()
        mMode = Mode.Manual
        mFileName = fileName
        mCuts = cuts
        FillStrategy()
        lblResult.Text = My.Resources.CutsSettingsImportMessage
    End Sub
#End Region

#Region "Events"
    Private Sub Choice_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles cbWire.SelectedIndexChanged, cbMaterial.SelectedIndexChanged
        If mFilling Then Return
        mMode = Mode.Automatic
        FillSequences()
    End Sub

    Private Sub cbSequence_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbSequence.SelectedIndexChanged
        If mFilling Then Return
        mMode = Mode.Automatic
        ShowSequence()
    End Sub

    Private Sub txtHeight_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtHeight.Validated
        If mFilling Then Return
        mMode = Mode.Automatic
        If Not UpdateCuts() Then
            MessageBox.Show(My.Resources.HeightOutOfRange, My.Resources.LorvalorOrangeDatabase, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub cbStrategy_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbStrategy.SelectedIndexChanged
        If Not mFilling Then ShowCuts()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim cuts As List(Of LorvalorOrangeCutData) = UsedCuts()
        If cuts.Count = 0 Then
            MessageBox.Show(My.Resources.SettingsReader_MessageBoxMess1, My.Resources.LorvalorOrangeDatabase, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        FillParams()
        ReDim OutputValues(cuts.Count - 1)
        For i As Integer = 0 To cuts.Count - 1
            OutputValues(i) = New ArrayList From {CDbl(cuts(i).Power), cuts(i).Feedrate, cuts(i).Offset}
        Next
        RaiseEvent ValueProvided()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoad.Click
        Using dlg As New OpenFileDialog With {.Filter = "Cut list (*.xml)|*.xml"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then LoadCuts(dlg.FileName)
        End Using
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Using dlg As New SaveFileDialog With {.Filter = "Cut list (*.xml)|*.xml", .DefaultExt = "xml"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                FillParams()
                ops.SaveCutsToFile(dlg.FileName, InputParams, UsedCuts())
            End If
        End Using
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        mMode = Mode.Automatic
        mFileName = ""
        mFilling = True
        cbWire.SelectedIndex = 0
        cbMaterial.SelectedIndex = 0
        txtHeight.Text = ""
        mFilling = False
        FillSequences()
    End Sub
#End Region

End Class
