' Shows the settings dialog and passes its results to COM callers. SelvotroDBManager builds a
' SettingsReader form and an OutputRetriever over it, then shows the form modally. On OK it takes
' the form's InputParams as its DBParams, and the Get methods read output values through the
' retriever. DatabaseManager supplies localized entries for a database-type list. ItemManager
' holds the current table, column and item as plain fields, and mGlobalRes exposes the resource
' helper used for localized text.
Imports System.Runtime.InteropServices

Public Class SelvotroApplication
	Public Sub New()
	End Sub
	''' <summary>
	''' Application.Run makes the form the main window and blocks until it closes.
	''' </summary>
	Public Sub Show()
        Dim EXp As New SettingsReader()
        Application.Run(EXp)
	End Sub
End Class
<ComVisible(False)> _
Public Class DatabaseManager
	Private Database As Object
	Private DatabaseAbsolutePath As String = ""
	Private DatabaseName As String = ""
	Private CustomText As String = ""
	Private DefaultText As String = ""
	Private DatabaseIndex As Integer = 0
	Private DbType As SelvotroEnums.DatabaseType
    ''' <summary>
    ''' The default database gets index 0 and the DefaultText resource; any other type gets index 1
    ''' and the CustomText resource.
    ''' </summary>
    Public Sub New(ByVal DbType As SelvotroEnums.DatabaseType)
        If DbType = SelvotroEnums.DatabaseType.SelvotroDefaultDatabase Then
            DefaultText = mGlobalRes.SeylSpecRes("DefaultText")
            DatabaseIndex = 0
            DbType = SelvotroEnums.DatabaseType.SelvotroDefaultDatabase
        Else
            DefaultText = mGlobalRes.SeylSpecRes("CustomText")
            DatabaseIndex = 1
            DbType = SelvotroEnums.DatabaseType.UserDefinedDatabase
        End If
    End Sub
    Public ReadOnly Property DatabaseText() As String
        Get
            Return DefaultText
        End Get
    End Property
    ''' <summary>
    ''' The index comes back as text, "0" or "1".
    ''' </summary>
    Public ReadOnly Property Index() As String
        Get
            Return CStr(DatabaseIndex)
        End Get
    End Property
	Public Overrides Function ToString() As String
		Return DefaultText
	End Function
End Class
''' <summary>
''' State holder for the current table, column and item, with local and global tables and their
''' views. The fields are Friend, so only this assembly sets them.
''' </summary>
<ComVisible(False)> _
Public Class ItemManager
	Friend CurrentColumnDescription As String = ""
	Friend CurrentColumnID As String = ""
	Friend CurrentColumnRelKeyID As String = ""
	Friend CurrentItemName As String = ""
	Friend CurrentItemID As String = ""
	Friend CurrentTableName As String = ""
	Friend CurrentLocalDv As Data.DataView = Nothing
	Friend CurrentGlobalDv As Data.DataView = Nothing
	Friend CurrentLocalTable As Data.DataTable = Nothing
	Friend CurrentGlobalTable As Data.DataTable = Nothing
    Public Sub New()
    End Sub
End Class
<ClassInterface(ClassInterfaceType.None)> _
<Guid("4651EF32-318E-4c37-B254-0A8BCC7A35AB")> _
<ProgId("VallaNix.SelvotroDBManager")> _
Public Class SelvotroDBManager
    Implements ISelvotroDB
    ''' <summary>
    ''' mpf and OutR are replaced on each Load call and stay Nothing until the first one.
    ''' </summary>
    Dim WithEvents mpf As SettingsReader
    Private params As DBParams
    Dim OutR As OutputRetriever
    Public Sub New()
        params = New DBParams
    End Sub
    Public Function GetParams() As DBParams Implements BRIVORIO.VallaNix.ISelvotroDB.GetParams
        If params Is Nothing Then
            Return Nothing
        Else
            Return params
        End If
    End Function
    ''' <summary>
    ''' Before any Load call OutR is Nothing; the resulting exception is caught and the length reads
    ''' 0.
    ''' </summary>
    Public Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer Implements BRIVORIO.VallaNix.ISelvotroDB.GetValueLength
        Dim i As Integer
        Try
            i = OutR.OutputValues.Length
        Catch ex As Exception
            i = 0
        End Try
        Return i
    End Function
    Public Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double Implements BRIVORIO.VallaNix.ISelvotroDB.GetValues
        If OutR IsNot Nothing AndAlso OutR.OutputItem IsNot Nothing Then
            Return OutR.OutputItem(i)
        Else
            ' Nothing converts to 0.0 for a Double, so without values from a dialog every value
            ' reads as zero.
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' The retriever is built over the form before the form is shown. On Cancel or any exception
    ''' the result is False, and params keeps its previous value.
    ''' </summary>
    Public Function LoadExpertSystem(Optional ByVal en As SelvotroEnums.Unit = SelvotroEnums.Unit.Inch) As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements BRIVORIO.VallaNix.ISelvotroDB.LoadExpertSystem
        Try
            mpf = New SettingsReader(en)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = DialogResult.OK Then
                params = mpf.InputParams
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Needs an earlier Load call, since mpf is only assigned there.
    ''' </summary>
    Public Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements BRIVORIO.VallaNix.ISelvotroDB.RefreshExpertSystem
        mpf.Refresh()
        Return True
    End Function
    ''' <summary>
    ''' params takes dbp before the dialog opens. So on Cancel or error it holds the caller's object
    ''' rather than its prior value, and on OK it becomes the form's InputParams.
    ''' </summary>
    Public Function LoadExpertTracking(Optional ByVal en As SelvotroEnums.Unit = SelvotroEnums.Unit.Inch, Optional ByVal dType As SelvotroEnums.DatabaseType = SelvotroEnums.DatabaseType.SelvotroDefaultDatabase, <[In](), Out()> Optional ByVal dbp As DBParams = Nothing) As Boolean Implements BRIVORIO.VallaNix.ISelvotroDB.LoadExpertTracking
        Try
            params = dbp
            mpf = New SettingsReader(en, dbp, dType)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = DialogResult.OK Then
                params = mpf.InputParams
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The unit and database type come from dbp itself. A Nothing dbp throws inside the Try, so the
    ''' call returns False with params set to Nothing.
    ''' </summary>
    Function LoadExpertTracking(<[In](), Out()> ByVal dbp As DBParams) As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements BRIVORIO.VallaNix.ISelvotroDB.LoadExpertTracking
        Try
            params = dbp
            mpf = New SettingsReader(dbp.UnitType, dbp, dbp.DatabaseType)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = DialogResult.OK Then
                params = mpf.InputParams
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies the i-th OutputValues sequence into a new array sized to its Count. It needs a Load
    ''' call first, since OutR is read without a check.
    ''' </summary>
    Function GetDouble(ByVal i As Integer) As Double() Implements BRIVORIO.VallaNix.ISelvotroDB.GetDouble
        Dim t(OutR.OutputValues(i).Count - 1) As Double
        Dim j As Integer = 0
        For Each myDouble In OutR.OutputValues(i)
            t(j) = myDouble
            j += 1
        Next
        Return t
    End Function
End Class
''' <summary>
''' global object that will be used to access the modeller's resources
''' the second param is the filename (=Resources.resx) without extension
''' </summary>
''' <remarks></remarks>
Module mGlobalRes
    ''' <summary>
    ''' One shared instance that UnitManager and DatabaseManager index by key, such as "Inch" or
    ''' "DefaultText", for localized text.
    ''' </summary>
    Public SeylSpecRes As BRIVORIO.VallaNix.IxriRia.ResourceHelper = New BRIVORIO.VallaNix.IxriRia.ResourceHelper(BRIVORIO.VallaNix.IxriRia.ResourceHelper.CultureSource.CurrentEspritCulture, "Resources")
End Module
