' Edits the rows of a caller-supplied DataTable by binding seven text boxes to its columns, with a
' CurrencyManager from the form's BindingContext choosing which row they show. The constructor
' stores the table and starting index, sets the manager's position, and only then creates the
' bindings. Previous and Next commit the current row's edit before moving, while OK and Cancel
' only set DialogResult, so the caller decides whether to call EndEdit or cancelEdit afterwards.
' Every numeric binding routes its Format event through one handler that renders six decimals.
Imports System.Windows.Forms

Public Class EditThreadRowForm

    Public mTi As New DataTable
    Dim mIndex As Integer = 0

    Private WithEvents mdbDesignation As Binding
    Private WithEvents mdbNominalDiameter As Binding
    Private WithEvents mdbLead As Binding

    Private WithEvents mdbETMajorDiameter As Binding
    Private WithEvents mdbETMinorDiameter As Binding

    Private WithEvents mdbITMajorDiameter As Binding
    Private WithEvents mdbITMinorDiameter As Binding

    Private WithEvents mCM_TableRows As CurrencyManager

    Public Sub New(ByVal Dgvr As DataTable, Optional ByVal rIndex As Integer = 0)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mTi = Dgvr
        mIndex = rIndex
        ' The position must be set before the bindings exist. The bindings later resolve to this
        ' same manager, keyed on mTi, so they open on row mIndex.
        initCurrency()
        InitTextBoxes()

    End Sub

    ''' <summary>
    ''' Position indexes the table's default view, so the row is taken from the view's current
    ''' item rather than from Rows.
    ''' </summary>
    Private ReadOnly Property CurrentRow() As DataRow
        Get
            Return CType(mCM_TableRows.Current, DataRowView).Row
        End Get
    End Property

    ''' <summary>
    ''' This commits the proposed values into the row without calling AcceptChanges, so
    ''' RejectChanges can still restore the original values.
    ''' </summary>
    Public Sub EndEdit()
        CurrentRow.EndEdit()
    End Sub

    Public Sub cancelEdit()
        CurrentRow.CancelEdit()
    End Sub

    Private Sub initCurrency()
        ' The form's BindingContext returns one manager per data source. The text box bindings
        ' share it, so moving Position moves all of them together.
        mCM_TableRows = CType(BindingContext(mTi), CurrencyManager)
        ' Agregamos el seguimiento de la posicion en la tabla (CurrencyManager)
        mCM_TableRows.Position = mIndex
    End Sub

    Private Sub InitTextBoxes()

        mdbDesignation = New Binding("text", mTi, "Designation")
        TextBoxDesignation.DataBindings.Clear()
        TextBoxDesignation.DataBindings.Add(mdbDesignation)

        mdbNominalDiameter = New Binding("text", mTi, "NominalDiameter")
        TextBoxNominalDiameter.DataBindings.Clear()
        TextBoxNominalDiameter.DataBindings.Add(mdbNominalDiameter)
        ' Formatting is also applied by FormatEntries through the Format event, so display never
        ' depends on this property alone.
        mdbNominalDiameter.FormatString = "##,#0.000000"

        mdbLead = New Binding("text", mTi, "Lead")
        TextBoxLead.DataBindings.Clear()
        TextBoxLead.DataBindings.Add(mdbLead)
        mdbLead.FormatString = "##,#0.000000"

        mdbETMajorDiameter = New Binding("text", mTi, "ETMajorDiameter")
        TextBoxETMajorDiameter.DataBindings.Clear()
        TextBoxETMajorDiameter.DataBindings.Add(mdbETMajorDiameter)
        mdbETMajorDiameter.FormatString = "##,#0.000000"

        mdbETMinorDiameter = New Binding("text", mTi, "ETMinorDiameter")
        TextBoxETMinorDiameter.DataBindings.Clear()
        TextBoxETMinorDiameter.DataBindings.Add(mdbETMinorDiameter)
        mdbETMinorDiameter.FormatString = "##,#0.000000"

        mdbITMajorDiameter = New Binding("text", mTi, "ITMajorDiameter")
        TextBoxITMajorDiameter.DataBindings.Clear()
        TextBoxITMajorDiameter.DataBindings.Add(mdbITMajorDiameter)
        mdbITMajorDiameter.FormatString = "##,#0.000000"

        mdbITMinorDiameter = New Binding("text", mTi, "ITMinorDiameter")
        TextBoxITMinorDiameter.DataBindings.Clear()
        TextBoxITMinorDiameter.DataBindings.Add(mdbITMinorDiameter)
        mdbITMinorDiameter.FormatString = "##,#0.000000"

    End Sub

    Private Sub FormatEntries(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs) Handles mdbETMajorDiameter.Format, mdbITMinorDiameter.Format, mdbITMajorDiameter.Format, mdbETMinorDiameter.Format _
        , mdbNominalDiameter.Format, mdbLead.Format
        ' The value 1234.5 becomes "1,234.500000" and 0.25 becomes "0.250000". The separators
        ' follow the current culture.
        e.Value = Format(e.Value, "##,#0.000000")

    End Sub

    Private Sub MoveNext(ByVal myCurrencyManager As CurrencyManager)
        ' Count - 1 is the last valid index. With an empty view, Position and Count - 1 are both
        ' -1, so the message shows and nothing moves.
        If myCurrencyManager.Position = myCurrencyManager.Count - 1 Then
            MessageBox.Show("You're at end of the Rows")
        Else
            ' Ending the edit first keeps the typed values in the row the user is leaving.
            EndEdit()
            myCurrencyManager.Position += 1
        End If
    End Sub

    Private Sub MoveFirst(ByVal myCurrencyManager As CurrencyManager)
        myCurrencyManager.Position = 0
    End Sub

    Private Sub MovePrevious(ByVal myCurrencyManager As CurrencyManager)
        If myCurrencyManager.Position = 0 Then
            MessageBox.Show("You're at the beginning of the rows.")
        Else
            EndEdit()
            myCurrencyManager.Position -= 1
        End If
    End Sub

    Private Sub MoveLast(ByVal myCurrencyManager As CurrencyManager)
        myCurrencyManager.Position = myCurrencyManager.Count - 1
    End Sub

    Private Sub ButtonNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        MoveNext(mCM_TableRows)
    End Sub

    Private Sub ButtonPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrevious.Click
        MovePrevious(mCM_TableRows)
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' A non-None DialogResult closes a modal form, but any pending edit stays open for the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        ' EndEdit folds the pending edit into the row so RejectChanges can undo it too. This
        ' reverts everything since the last AcceptChanges, not only the current session.
        CurrentRow.EndEdit()
        CurrentRow.RejectChanges()
    End Sub

End Class
