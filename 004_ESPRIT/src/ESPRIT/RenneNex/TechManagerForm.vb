#Region "Imports"
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Reflection
Imports ESPRIT.RenneNex.Methods
Imports ESPRIT.RenneNex.Data
Imports ESPRIT.RenneNex.Managers
Imports System.ComponentModel
Imports ESPRIT.RenneNex.IxriRia
#End Region

#Region "TechManagerForm"
Namespace ESPRIT.RenneNex
Public Class TechManagerForm

#Region "Declarations"
    Private cbList As List(Of String)  'combo list ==> TechManagerEnums

    Private mOpType As TechManagerEnums.OperationType = TechManagerEnums.OperationType.Create

    ''' <summary>
    ''' Event used to notify that values have been provided to Brivorio
    ''' </summary>
    ''' <remarks></remarks>
    Public Event ValueProvided()

    ''' <summary>
    ''' Event used to notify that a new item has been added to the grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Event EntryModified()

    Private CutsTable As DataTable

    ''' <summary>
    ''' expert system launch event used to generate cycles
    ''' </summary>
    ''' <remarks></remarks>
    Private Event ExpertSystemLaunch()

    ''' <summary>
    ''' Array that has all returned values from form
    ''' </summary>
    ''' <remarks></remarks>
    Public OutputValues() As ArrayList

    ''' <summary>
    ''' db params
    ''' </summary>
    ''' <remarks></remarks>
    Public params As New DBParams

    ''' <summary>
    ''' user last location
    ''' </summary>
    ''' <remarks></remarks>
    Public lastUserPath As String

    ''' <summary>
    ''' Event that lets OkCancel dialog know that modifications exist
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Modified()

    ''' <summary>
    ''' Event that lets OkCancel dialog know that save has occured
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Saved()

    ''' <summary>
    ''' Variable used to notify the user before a command run 
    ''' that modifications exist and no save has occured
    ''' </summary>
    ''' <remarks></remarks>
    Public ModifPending As Boolean = False

    ''' <summary>
    ''' Flag used to check if Form is in load_mode or not
    ''' to validate the Modified event 
    ''' </summary>
    ''' <remarks></remarks>
    Public Loading As Boolean = True

    ''' <summary>
    ''' used to store the filename in edit mode
    ''' </summary>
    ''' <remarks></remarks>
    Public mEditedFileName As String = ""
    ''' <summary>
    ''' Default file location as can be different from 
    ''' filelocation if an external file is loaded
    ''' </summary>
    ''' <remarks></remarks>
    Public mDefaultFileLocation As String = ""
    ''' <summary>
    ''' FileData object
    ''' </summary>
    ''' <remarks></remarks>
    Dim mFileData As FileData
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Basic constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        InitCulture()
        mFileData = New FileData
        LoadUserLast()
        ' Add any initialization after the InitializeComponent() call.
        InitCombo()
        ' Starts in create Mode by default
        mOpType = TechManagerEnums.OperationType.Create

        initDgv()
    End Sub
    ''' <summary>
    ''' Constructor that sets the mode
    ''' </summary>
    ''' <param name="mType"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal mType As TechManagerEnums.OperationType)

        ' This call is required by the designer.
        InitializeComponent()
        InitCulture()
        mFileData = New FileData
        LoadUserLast()

        ' Add any initialization after the InitializeComponent() call.
        InitCombo()
        mOpType = mType

        initDgv()
    End Sub

    ''' <summary>
    ''' Constructor taking params for assembly; called by Brivorio
    ''' and passing the desired parameters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal machName As String, _
                   ByVal techFile As String, _
                   ByVal partHeight As Double, _
                   ByVal nOfCuts As Integer, _
                   ByVal power() As Double, _
                   ByVal feedrate() As Double, _
                   ByVal offset() As Double, _
                   ByVal fileLocation As String, _
                   ByVal filename As String, _
                   ByVal mType As TechManagerEnums.OperationType)

        'This call is required by the designer.
        InitializeComponent()
        InitCulture()
        LoadUserLast()
        ' Add any initialization after the InitializeComponent() call.
        mFileData = New FileData
        mFileData.machineName = machName
        mFileData.TechFileName = techFile
        mFileData.partHeight = partHeight
        mFileData.numberOfCuts = nOfCuts
        mFileData.power = power
        mFileData.feedrate = feedrate
        mFileData.offset = offset
        mFileData.SequenceFileName = techFile
        mFileData.fileLocation = fileLocation

        ' Default unit
        mFileData.unit = "MM"

        ' Default file location
        mDefaultFileLocation = fileLocation

        ' init grid
        initDgv()

        ' ini form values
        Loading = True
        ' This first fills the form from the caller's values. A file found below replaces them.
        InitParameters()
        ' Loading goes back to False only after the grid is bound, so later user edits are
        ' tracked.
        Loading = False

        ' local script mode
        My.Resources.Resources.Culture = mGlobalRes.SeylSpecRes.GetCurrentBrivorioLangauge()
        'then reinit combo list 
        InitCombo()

        ' If no Tech file name then the form needs to be initialized in create mode
        ' Otherwise it takes the flag passed  
        ' (create mode if flag is create; edit mode if flag is edit)
        ' In edit mode; if the file is returns the object to bind
        ' to the form; if no file exists the form is initialized for create
        ' mode anyway
        ' NOTE: the file should never exist as the add-in checks if it exists
        ' and prompts the user for overwrite otherwise.
        If techFile = "" Then
            ' create mode
            mOpType = TechManagerEnums.OperationType.Create
        Else
            mOpType = TechManagerEnums.OperationType.Edit

            Dim p As New FileProcessor

            Dim fi As FileInfo

            ' Edit mode is already set above, so it stays even when no file is found and the
            ' caller's values remain on screen.
            If File.Exists(filename) Then

                fi = New FileInfo(filename)
                ' load the file
                mFileData = p.LoadDataFromFile(filename)

                mFileData.TechFileName = fi.Name
                ' The trailing separator is needed because save joins fileLocation and
                ' TechFileName without one.
                mFileData.fileLocation = fi.Directory.FullName + "\"

                mEditedFileName = fi.Name

                ' Loading stays True around the fill so the grid binding does not set
                ' ModifPending.
                Loading = True
                InitParameters()
                Loading = False

                ' This is kept in memory; it is stored only by SaveUserLast.
                lastUserPath = fi.Directory.FullName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Constructor used to 
    ''' initialize the form using dbparams obtained in BRIVORIO
    ''' </summary>
    ''' <param name="dbp">db params</param>
    ''' <param name="mType">mode (create /delete/edit....)</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbp As DBParams, ByVal mType As TechManagerEnums.OperationType)

        ' This call is required by the designer.
        InitializeComponent()
        InitCulture()
        LoadUserLast()
        ' Add any initialization after the InitializeComponent() call.
        mFileData = New FileData
        mFileData.machineName = dbp.MachineName
        mFileData.unit = dbp.Unit
        mFileData.TechFileName = dbp.TechFileName ' Do not remove extension here

        mFileData.partHeight = dbp.PartHeight
        mFileData.numberOfCuts = dbp.NumberOfCuts

        mFileData.SequenceFileName = dbp.SequenceFileName

        ' The sequence numbers shown in the grid are the power values.
        mFileData.power = dbp.mSequenceNumber
        mFileData.feedrate = dbp.mFeedrate
        mFileData.offset = dbp.mOffset
        mFileData.fileLocation = dbp.FileLocation

        ' Default file location
        mDefaultFileLocation = dbp.FileLocation

        ' init grid
        initDgv()

        ' ini form values
        Loading = True
        InitParameters()
        Loading = False

        ' local script mode
        My.Resources.Resources.Culture = mGlobalRes.SeylSpecRes.GetCurrentBrivorioLangauge()
        'then reinit combo list 
        InitCombo()

        ' If no Tech file name then the form needs to be initialized in create mode
        ' Otherwise it takes the flag passed  
        ' (create mode if flag is create; edit mode if flag is edit)
        ' In edit mode; if the file is returns the object to bind
        ' to the form; if no file exists the form is initialized for create
        ' mode anyway
        ' NOTE: the file should never exist as the add-in checks if it exists
        ' and prompts the user for overwrite otherwise.
        If dbp.TechFileName = "" Then
            ' create mode
            mOpType = TechManagerEnums.OperationType.Create
            ' With no name yet, New and Delete stay off until a name is typed, which TextChanged
            ' handles.
            btnNew.Enabled = False
            btnDelete.Enabled = False
        Else
            mOpType = TechManagerEnums.OperationType.Edit

            Dim p As New FileProcessor

            Dim fi As FileInfo


            ' Here dbp.TechFileName carries no extension, so ".ini" is added. After loading,
            ' TechFileName takes fi.Name, which includes the extension.
            If File.Exists(dbp.FileLocation & "\" & dbp.TechFileName & ".ini") Then

                fi = New FileInfo(dbp.FileLocation & "\" & dbp.TechFileName & ".ini")
                ' load the file
                mFileData = p.LoadDataFromFile(dbp.FileLocation & "\" & dbp.TechFileName & ".ini")

                mFileData.TechFileName = fi.Name
                ' The trailing separator is needed because save joins fileLocation and
                ' TechFileName without one.
                mFileData.fileLocation = fi.Directory.FullName + "\"

                mEditedFileName = fi.Name
                ' ini form values
                Loading = True
                InitParameters()
                Loading = False
                lastUserPath = fi.Directory.FullName
                btnDelete.Enabled = True
            End If
        End If
    End Sub
#End Region

#Region "Initialisation"
    ''' <summary>
    ''' Init Form Culture
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitCulture()
        ' Resource strings follow the host's current language.
        My.Resources.Resources.Culture = mGlobalRes.SeylSpecRes.GetCurrentBrivorioLangauge()
        ' Invariant culture makes the dot the decimal separator for grid parsing and formatting,
        ' whatever the Windows settings. This is why KeyPress turns a typed comma into a dot.
        Application.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
        ' mCi is the format provider the grid columns use.
        mGlobalRes.mCi = Globalization.CultureInfo.InvariantCulture

    End Sub

    ''' <summary>
    ''' Inits Combo List of operation type
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitCombo()
        'init Combo list 
        cbList = New List(Of String)
        With cbList
            .Add(My.Resources.Resources.Create)
            .Add(My.Resources.Resources.Delete)
            .Add(My.Resources.Resources.Rename)
            .Add(My.Resources.Resources.Edit)
        End With
    End Sub

    ''' <summary>
    ''' initialize the cut information grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initDgv()
        ' These column names are used in InitParameters, save and initGridHeaderText. The column
        ' order is also the order of the exported values.
        CutsTable = New DataTable("Cuts")

        ' Create sequence number column.
        CutsTable.Columns.Add(New DataColumn("SequenceNumber", GetType(Integer)))

        CutsTable.Columns.Add(New DataColumn("Feedrate", GetType(Double)))

        CutsTable.Columns.Add(New DataColumn("Offset", GetType(Double)))

    End Sub

    ''' <summary>
    ''' Sets values for form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitParameters()
        Try
            txtTechnologyFileName.Text = mFileData.TechFileName

            ' New implementation
            ' clear table before filling (in case we press cancel and reopen the dialog)
            ' The grid is unbound first: Mono's grid begins a new entry when it is empty, and that
            ' unfinished entry would stay among the refilled rows.
            dgvSequence.DataSource = Nothing
            Me.BindingContext(Me.CutsTable).CancelCurrentEdit()
            Me.CutsTable.Clear()

            Dim i As Integer

            Dim dr As DataRow
            Dim cond As Integer

            If mFileData.power Is Nothing OrElse mFileData.power.Length = 0 Then
                cond = 0
            Else
                cond = 1
            End If
            ' All three arrays must be non-empty and of equal length, or the grid stays empty
            ' after the Clear above. For example, power of length 3 with feedrate of length 2
            ' shows no rows at all.
            If cond = 1 AndAlso mFileData.feedrate IsNot Nothing AndAlso mFileData.feedrate.Length <> 0 _
                AndAlso mFileData.offset IsNot Nothing AndAlso mFileData.offset.Length <> 0 _
                AndAlso mFileData.power.Length = mFileData.feedrate.Length _
                AndAlso mFileData.power.Length = mFileData.offset.Length Then
                ' If all values exist fill the cuts table
                For i = 0 To mFileData.power.Length - 1
                    dr = Me.CutsTable.NewRow

                    ' The SequenceNumber column holds the power values; its header reads Power.
                    dr("SequenceNumber") = mFileData.power(i)
                    dr("Feedrate") = mFileData.feedrate(i)
                    dr("Offset") = mFileData.offset(i)

                    Me.CutsTable.Rows.Add(dr)
                Next
            End If

            ' Binding creates the grid columns from CutsTable, so headers can be set only after
            ' this line.
            dgvSequence.DataSource = Me.CutsTable

            ' Data grid
            If Me.CutsTable.Rows.Count < 10 Then
                ' Adding rows is allowed only below the 10-row limit that CellEndEdit, RowLeave
                ' and RowsRemoved keep enforcing.
                Me.dgvSequence.AllowUserToAddRows = True
            End If

            initGridHeaderText()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Init headers text according to local res
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initGridHeaderText()
        For Each item As DataGridViewColumn In dgvSequence.Columns

            If item.Name = "Offset" Then
                item.HeaderText = My.Resources.Resources.Offset
                item.ValueType = GetType(Double)
                item.DefaultCellStyle.FormatProvider = mGlobalRes.mCi
                ' For example, 1234.5 shows as "1,234.500000" with the invariant culture.
                item.DefaultCellStyle.Format = "##,#0.000000"
                item.SortMode = DataGridViewColumnSortMode.NotSortable
            ElseIf item.Name = "Feedrate" Then
                item.HeaderText = My.Resources.Resources.Feedrate
                item.ValueType = GetType(Double)
                item.DefaultCellStyle.FormatProvider = mGlobalRes.mCi
                item.DefaultCellStyle.Format = "##,#0.000000"
                item.SortMode = DataGridViewColumnSortMode.NotSortable
                ' Feedrate is hidden but is still saved and exported.
                item.Visible = False
            Else
                item.HeaderText = My.Resources.Resources.Power
                item.ValueType = GetType(Integer)
                ' For example, 5 shows as "005".
                item.DefaultCellStyle.Format = "000"
                item.SortMode = DataGridViewColumnSortMode.NotSortable
            End If

        Next
    End Sub
#End Region

#Region "Common Events"
    ''' <summary>
    ''' load click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click

        Dim p As New FileProcessor

        Dim OpenDialog As New OpenFileDialog

        ' If a location is known then use it, else use the last user location

        If Not (mFileData Is Nothing) AndAlso Not (String.IsNullOrEmpty(mFileData.fileLocation)) Then
            ' The file's own folder is tried first, then the last folder the user chose.
            If System.IO.Directory.Exists(mFileData.fileLocation) Then
                OpenDialog.InitialDirectory = mFileData.fileLocation
            ElseIf (Not String.IsNullOrEmpty(lastUserPath) AndAlso System.IO.Directory.Exists(lastUserPath)) Then
                OpenDialog.InitialDirectory = lastUserPath
            End If
        ElseIf (Not String.IsNullOrEmpty(lastUserPath) AndAlso System.IO.Directory.Exists(lastUserPath)) Then
            OpenDialog.InitialDirectory = lastUserPath
        End If


        OpenDialog.Filter = ("Lorvalor Tech File (*.INI)|*.INI")
        Dim fi As FileInfo

        If OpenDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If Not (String.IsNullOrEmpty(OpenDialog.FileName)) AndAlso System.IO.File.Exists(OpenDialog.FileName) Then
                If File.Exists(OpenDialog.FileName) Then
                    fi = New FileInfo(OpenDialog.FileName)

                    ''''''''''''''''''''''''''''''''''''''''''''''''''
                    '   To Change if FileROLE can be different
                    '   than LocationROLE 
                    '   e.g.: different UNC paths for same server
                    ''''''''''''''''''''''''''''''''''''''''''''''''''

                    mFileData = p.LoadDataFromFile(OpenDialog.FileName)
                    mFileData.TechFileName = fi.Name


                    ' To redirect the save in the default directory
                    ' rather than in propagating the current file location
                    mFileData.fileLocation = mDefaultFileLocation

                    ' If we are in the default ddirectory no need to copy the file in the default directory
                    If fi.Directory.FullName.ToLower & "\" = mDefaultFileLocation.ToLower Then
                        mFileData.isExternalFile = False

                        ' If we are in the default ddirectory no need to copy the file in the default directory
                        btnDelete.Enabled = True
                    Else
                        mFileData.isExternalFile = True
                        btnDelete.Enabled = False
                        ' copy the file in the default directory
                        If Not File.Exists(mDefaultFileLocation & "/" & fi.Name) Then
                            ' The copy happens only when no file of that name exists in the
                            ' default directory, so an existing file there is never overwritten.
                            ' Delete stays disabled in that case.
                            File.Copy(OpenDialog.FileName, mDefaultFileLocation & fi.Name)

                            btnDelete.Enabled = True
                        End If
                    End If


                    Loading = True
                    InitParameters()
                    Loading = False

                    lastUserPath = fi.Directory.FullName

                    mEditedFileName = fi.Name
                    ' InitParameters has already set the text box and run TextChanged, so these
                    ' lines override what TextChanged enabled. Save and New return only after an
                    ' edit or a rename.
                    btnSave.Enabled = False
                    btnNew.Enabled = False

                    ' current op type is now edit as a file is being edited!

                    mOpType = TechManagerEnums.OperationType.Edit

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Factorize the save process
    ''' </summary>
    ''' <param name="overwite"></param>
    ''' <remarks></remarks>
    Public Sub save(Optional ByVal overwite As Boolean = False)
        Dim cutTab As New DataTable

        ' An empty name shows a warning. An empty table saves nothing and shows no message.
        If Not String.IsNullOrEmpty(txtTechnologyFileName.Text) Then

            ' Data gv

            If Not (CutsTable Is Nothing) AndAlso CutsTable.Rows.Count > 0 Then
                Dim i As Integer
                Dim rowCount As Integer = 0

                ' Get the number of non new rows
                For Each item As DataGridViewRow In dgvSequence.Rows
                    ' Rows.Count includes the new-row placeholder while AllowUserToAddRows is
                    ' True, so it is skipped here. For example, 3 filled rows plus the placeholder
                    ' give rowCount 3 and arrays indexed 0 to 2.
                    If item.IsNewRow = False Then
                        rowCount = rowCount + 1
                    End If
                Next

                mFileData.numberOfCuts = rowCount

                ' The three arrays are recreated with the same length, which InitParameters
                ' requires when the file is loaded again.
                ReDim mFileData.power(0 To mFileData.numberOfCuts - 1)
                ReDim mFileData.feedrate(0 To mFileData.numberOfCuts - 1)
                ReDim mFileData.offset(0 To mFileData.numberOfCuts - 1)

                i = 0


                For i = 0 To rowCount - 1
                    mFileData.power(i) = CutsTable.Rows(i)("SequenceNumber")
                    mFileData.feedrate(i) = CutsTable.Rows(i)("Feedrate")
                    mFileData.offset(i) = CutsTable.Rows(i)("Offset")
                Next

                If Not String.IsNullOrEmpty(mFileData.TechFileName) Then
                    If mFileData.TechFileName.ToLower.EndsWith(".ini") Then
                        ' For example, "WIRE.INI" gives "wire.TEC" because of the ToLower, and
                        ' "WIRE" gives "WIRE.TEC".
                        mFileData.SequenceFileName = mFileData.TechFileName.ToLower.Replace(".ini", ".TEC")
                    Else
                        mFileData.SequenceFileName = mFileData.TechFileName + ".TEC"
                    End If
                End If

                Dim p As New FileProcessor
                ' The path is fileLocation directly followed by the name, so fileLocation must
                ' already end with a separator. The constructors and the load handler append one
                ' for that reason. mEditedFileName is the name before this save, and it is updated
                ' only when the save succeeds.
                If p.SaveDataToFile(mFileData.fileLocation & mFileData.TechFileName, mEditedFileName, mFileData, mOpType, overwite) Then
                    RaiseEvent Saved()
                    mEditedFileName = mFileData.TechFileName
                End If

            End If
        Else
            MessageBox.Show(My.Resources.Resources.TechFileNameRequired, My.Resources.Resources.RenneNex, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

    End Sub
    ''' <summary>
    ''' save button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        save(False)
        btnDelete.Enabled = True

    End Sub

    ''' <summary>
    ''' Save button raises save event (overwite)
    ''' Which makes sure that the save window is exited and 
    ''' the ini file is updated
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        save(True)
        btnDelete.Enabled = True
    End Sub
#End Region

#Region "Obsolete"
    ''' <summary>
    ''' Gets key pressed
    ''' </summary>
    ''' <param name="KCode">Keycode as string</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Function TrapKey(ByVal KCode As String) As Boolean
        If ((KCode >= 48 And KCode <= 57) Or (KCode = "8") Or (KCode = "44") Or (KCode = "45") Or (KCode = "46")) Then
            TrapKey = False
        Else
            TrapKey = True
        End If
        Return TrapKey
    End Function
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Mono's grid binds the table again when the form is shown: that drops the column set-up, and
    ''' the row it began for a new entry while the grid was empty stays in the table's view. The
    ''' grid is unbound, the unfinished entry cancelled, and the grid bound again and set up.
    ''' </summary>
    Private Sub TechManagerForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Loading = True
        dgvSequence.DataSource = Nothing
        Me.BindingContext(Me.CutsTable).CancelCurrentEdit()
        dgvSequence.DataSource = Me.CutsTable
        initGridHeaderText()
        Loading = False
    End Sub

    ''' <summary>
    ''' Puts the file name in upper case and adds the .INI extension when missing
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub txtTechnologyFileName_Validating(ByVal sender As Object, ByVal e As _
   System.ComponentModel.CancelEventArgs) Handles txtTechnologyFileName.Validating
        Dim iniFile As String

        Try
            If Not String.IsNullOrEmpty(txtTechnologyFileName.Text) Then

                iniFile = txtTechnologyFileName.Text

                ' Any name containing ".INI" is only upper-cased in the text box. Otherwise only
                ' mFileData gets the extension and the text box stays as typed. For example,
                ' "cut1" and "cut1." both become "CUT1.INI".
                If iniFile.ToUpper.Contains(".INI") Then
                    txtTechnologyFileName.Text = iniFile.ToUpper
                    mFileData.TechFileName = txtTechnologyFileName.Text

                Else
                    If Not iniFile.EndsWith(".") Then
                        iniFile = iniFile.ToUpper & ".INI"
                    Else
                        iniFile = iniFile.ToUpper & "INI"
                    End If

                    mFileData.TechFileName = iniFile
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' forces users to input data only right 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgvSequence_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvSequence.DataError

        MessageBox.Show(My.Resources.Resources.AlphaCharsOnly, My.Resources.Resources.RenneNex, MessageBoxButtons.OK)
        ' CancelEdit puts back the value the cell had before the rejected input.
        dgvSequence.CancelEdit()
    End Sub
    ''' <summary>
    ''' grid value changed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgvSequence_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSequence.CellValueChanged
        ' Figure out which row
        If e.RowIndex <> -1 Then
            ' RowIndex -1 is the header row.
            RaiseEvent EntryModified()
        End If

    End Sub
    ''' <summary>
    ''' Enrties effectively changed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcessModification() Handles Me.EntryModified
        RaiseEvent Modified()
    End Sub

    ''' <summary>
    ''' saves selected user location
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveUserLast()
        Try
            Dim mSettings As New LorvalorSettings
            mSettings.LastSelectedPath = lastUserPath

            mSettings.Save()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' loads last used user path
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadUserLast()
        Try
            Dim mSettings As New LorvalorSettings
            ' Reload reads the value last stored by SaveUserLast.
            mSettings.Reload()

            lastUserPath = mSettings.LastSelectedPath
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' OK button, sends value to Macro
    ''' </summary>
    ''' <remarks>
    ''' Fires expert system through global event; 
    ''' should be translated into generating cycles
    ''' </remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        ' Yes saves and then exports, and No exports without saving. Cancel leaves the form open
        ' with nothing exported.
        If ModifPending = True Then
            Dim r As DialogResult = MessageBox.Show(My.Resources.Resources.PendingModif, My.Resources.Resources.RenneNex, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

            If r = Windows.Forms.DialogResult.Yes Then
                btnSave_Click(sender, e)

                ' The handler fills params and OutputValues and raises ValueProvided before the
                ' dialog result is set and the form closes.
                RaiseEvent ExpertSystemLaunch()
                ' The folder is persisted only when values are sent back to the host.
                SaveUserLast()
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            ElseIf r = Windows.Forms.DialogResult.No Then
                ' Means that no modif will be applied
                ' we directly exit
                RaiseEvent ExpertSystemLaunch()
                SaveUserLast()
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            RaiseEvent ExpertSystemLaunch()
            SaveUserLast()
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Delete button click event 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' The file name already includes the .ini extension here.
            If File.Exists(mFileData.fileLocation + "\" + mFileData.TechFileName) Then
                ' Only Yes deletes; No and Cancel leave the file in place.
                If MessageBox.Show(My.Resources.Resources.ConfirmDelete, My.Resources.Resources.RenneNex, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    File.Delete(mFileData.fileLocation + "\" + mFileData.TechFileName)
                    ' A fresh FileData also drops fileLocation. The grid rows stay as they are.
                    mFileData = New FileData
                    txtTechnologyFileName.Text = ""

                    btnDelete.Enabled = False
                    btnNew.Enabled = False
                    btnSave.Enabled = False
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.Resources.RenneNex, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Generates params for script
    ''' </summary>
    ''' <remarks>work with filedata.numberofcuts
    ''' OutputValues Array List of params with # of
    ''' entries same as FileData.NumberOfCuts; number of
    ''' params are always the same (3: Sequence number, Feedrate, Offset)
    ''' </remarks>
    Private Sub OnExpertSystemLaunch() Handles MyClass.ExpertSystemLaunch

        ' Set-up db object first

        params.TechFileName = mFileData.TechFileName.ToUpper.Replace(".INI", "")
        params.FileLocation = mFileData.fileLocation
        params.SequenceFileName = If(mFileData.SequenceFileName, "").ToUpper.Replace(".TEC", "")
        params.PartHeight = mFileData.partHeight
        params.Unit = mFileData.unit

        If Not (CutsTable Is Nothing) AndAlso CutsTable.Rows.Count > 0 Then
            params.NumberOfCuts = CutsTable.Rows.Count

            Dim NumberOfCuts As Integer = CutsTable.Rows.Count
            ReDim OutputValues(0 To NumberOfCuts - 1)

            ' Table row i is read through grid row i. This holds because the grid is bound to
            ' CutsTable and its new-row placeholder, when present, is always last.
            For i As Integer = 0 To NumberOfCuts - 1
                Dim cellCount As Integer = 0
                Dim values(0 To 2) As Double

                ' TO solve the issue of field displayorder that are random
                For Each cell As DataGridViewCell In dgvSequence.Rows(i).Cells

                    If cell.Value IsNot DBNull.Value Then
                        ' An Integer or Double cell value widens to Double here.
                        values(cellCount) = cell.Value
                    Else
                        ' An empty cell is exported as 0.
                        values(cellCount) = 0
                    End If

                    cellCount = cellCount + 1

                Next


                ' The 2 is only the starting capacity; the list grows to hold the three values.
                OutputValues(i) = New System.Collections.ArrayList(2)
                OutputValues(i).AddRange(values)

            Next
        Else
            ' With no rows, OutputValues is left as it was and only NumberOfCuts signals that
            ' there are no cuts.
            params.NumberOfCuts = 0
        End If


        ' The host reads params and OutputValues when this event fires, so both must be filled
        ' first.
        RaiseEvent ValueProvided()

    End Sub

    ''' <summary>
    ''' cancel button: cancels all values and actions
    ''' and does NOT affect Brivorio
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' No ValueProvided is raised and the last folder is not stored.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes the form; comma is replaced by a dot
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TechManagerForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' 27 is Escape. Closing this way skips the export, the same as Cancel.
        If e.KeyChar = Convert.ToChar(27) Then
            Me.Close()
        ElseIf e.KeyChar = ","c Then
            ' KeyPreview is set in the designer, so the form sees the key before the grid cell
            ' does. The comma is swallowed and a dot is typed in its place.
            e.Handled = True
            SendKeys.Send(".")
        End If
    End Sub

    ''' <summary>
    ''' grids modified event
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnModified() Handles Me.Modified
        ' Changes made while Loading is True come from binding the grid, not from the user, so
        ' they do not mark the form as modified.
        If Not Loading Then
            ModifPending = True

            'Edit mode: Don't update the current file Not the temp file


            If mOpType = TechManagerEnums.OperationType.Edit Then

                ' In edit mode, Save depends on whether the named file exists in fileLocation.
                Dim fileNameToCheck As String = mFileData.fileLocation + "/" + txtTechnologyFileName.Text
                If File.Exists(fileNameToCheck) Then
                    btnSave.Enabled = True
                Else
                    btnSave.Enabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' OK clicked, save modif pending flag
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnSaved() Handles Me.Saved
        ' After any successful save the form edits that file, and it counts as a file in the
        ' default directory.
        ModifPending = False
        btnSave.Enabled = False
        btnNew.Enabled = False
        mOpType = TechManagerEnums.OperationType.Edit

        mFileData.isExternalFile = False
    End Sub

    ''' <summary>
    ''' filename changed event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub txtTechnologyFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTechnologyFileName.TextChanged
        ' activation of button if no text input in fname

        If txtTechnologyFileName.Text <> "" Then
            If mOpType = TechManagerEnums.OperationType.Edit Then

                ' Case where we are in edit mode
                ' but the loaded file has an external location
                ' In this case;
                ' if the name entered is different from the original name of the component
                ' which we don't know
                If mFileData.isExternalFile Then
                    ' A file loaded from another folder can only be saved through New.
                    btnSave.Enabled = False
                    btnNew.Enabled = True
                Else
                    ' Save is offered for pending edits or a changed name, compared without regard
                    ' to case. New is offered only when the name differs, to save under that new
                    ' name.
                    If ModifPending Or mFileData.TechFileName.ToUpper <> txtTechnologyFileName.Text.ToUpper Then
                        btnSave.Enabled = True
                    Else
                        btnSave.Enabled = False
                    End If

                    btnNew.Enabled = IIf(mFileData.TechFileName.ToUpper <> txtTechnologyFileName.Text.ToUpper, True, False)
                End If

            Else
                btnNew.Enabled = True

                Dim fileNameToCheck As String = ""

                ' For when an external file is selected

                If txtTechnologyFileName.Text.ToLower.EndsWith(".ini") Then
                    fileNameToCheck = mFileData.fileLocation & txtTechnologyFileName.Text
                Else
                    fileNameToCheck = mFileData.fileLocation & txtTechnologyFileName.Text & ".ini"
                End If

                If File.Exists(fileNameToCheck) Then
                    If ModifPending Then
                        btnSave.Enabled = True
                    Else
                        btnSave.Enabled = False
                    End If
                Else
                    ' With no existing file there is nothing to overwrite or delete.
                    btnSave.Enabled = False
                    btnDelete.Enabled = False
                End If
            End If
        Else
            btnNew.Enabled = False
            btnSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' event to check if upper limit was reached
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgvSequence_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSequence.CellEndEdit
        ' Clearing a cell removes the whole row. Otherwise the other empty cells are set to 0, so
        ' save and export never read DBNull from a committed row.
        If dgvSequence.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value Then
            If Not dgvSequence.Rows(e.RowIndex).IsNewRow Then
                ' The row is removed once the end of the edit has completed.
                Me.BeginInvoke(New Action(Of DataGridViewRow)(AddressOf RemoveSequenceRow), dgvSequence.Rows(e.RowIndex))
            End If
        Else
            For Each cell As DataGridViewCell In dgvSequence.Rows(e.RowIndex).Cells
                If cell.Value Is DBNull.Value Then
                    cell.Value = 0
                End If
            Next

            RaiseEvent Modified()
        End If

        ' This limits the grid to 10 rows. While adding is allowed, Rows.Count also counts the
        ' placeholder row, so it is left out of the count.
        If dgvSequence.Rows.Count - If(dgvSequence.NewRowIndex >= 0, 1, 0) >= 10 Then
            dgvSequence.AllowUserToAddRows = False
        End If

    End Sub

    ''' <summary>
    ''' removes a sequence row after the cell edit has ended
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveSequenceRow(ByVal row As DataGridViewRow)
        If row.DataGridView Is dgvSequence AndAlso Not row.IsNewRow Then
            dgvSequence.Rows.Remove(row)
        End If
    End Sub

    ''' <summary>
    ''' event triggered after a row has been added by the user
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgvSequence_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvSequence.UserAddedRow
        RaiseEvent EntryModified()
    End Sub

    ''' <summary>
    ''' event triggered after a row has been removed by the user
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgvSequence_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvSequence.UserDeletedRow
        RaiseEvent EntryModified()
    End Sub

    ''' <summary>
    ''' event to check if adding additional row is possible
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgvSequence_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSequence.RowLeave
        If dgvSequence.Rows.Count - If(dgvSequence.NewRowIndex >= 0, 1, 0) >= 10 Then
            dgvSequence.AllowUserToAddRows = False
        End If
    End Sub

    ''' <summary>
    ''' event to disable addrow 
    ''' when rows are deleted
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgvSequence_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvSequence.RowsRemoved
        If dgvSequence.Rows.Count < 10 Then
            dgvSequence.AllowUserToAddRows = True
        End If
    End Sub
#End Region

#Region "Help"
    ''' <summary>
    ''' launches help link
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            ' hh opens a topic inside a compiled help file using the "file.chm::/topic" form.
            Dim h As New BrivorioHelp("brivorio.chm")
            Dim mLink As String = h.FullHelpPath + "::/brivorio/topic_Wire_RenneNex.html"
            Dim startInfo As New ProcessStartInfo("hh", mLink)
            Process.Start(startInfo)
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
End Namespace
#End Region
