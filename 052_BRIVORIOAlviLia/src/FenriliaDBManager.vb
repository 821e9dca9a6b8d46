Imports BRIVORIO.AlviLia.IxriRia
Imports System.Runtime.InteropServices

''' <summary>
''' Class FenriliaDBManager
''' </summary>
<ProgId("Alvilia.FenriliaDBManager"), Guid("52098E3A-57E2-479f-9B31-C005C4571CB6"), ClassInterface(ClassInterfaceType.None)> _
 Public Class FenriliaDBManager
    Implements IFenriliaDB

    ''' <summary>
    ''' Replaced on every Load call. RefreshExpertSystem needs one of the Load methods to have run
    ''' first, or mpf is still Nothing.
    ''' </summary>
    Private WithEvents mpf As SettingsReader
    ' Notifies OutputRetriever if something was clicked
    ' Saves parameters
    Dim params As New DBParams
    ' Reference to OutputRetriever to get Values
    Dim OutR As OutputRetriever

    ''' <summary>
    ''' Gets the parameters.
    ''' </summary>
    ''' <returns>DBParams.</returns>
    Public Function GetParams() As DBParams Implements IFenriliaDB.GetParams
        If params Is Nothing Then Return Nothing
        Return params
    End Function

    ''' <summary>
    ''' Gets the length of the Value.
    ''' </summary>
    ''' <returns>Int32.</returns>
    Public Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Int32 Implements IFenriliaDB.GetValueLength
        ' Before the dialog has raised any values, OutR or its OutputValues can be Nothing; any
        ' exception here gives 0.
        Try
            Return OutR.OutputValues.Length
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Gets all values that had been handed over to the output from the expert system.
    ''' </summary>
    ''' <param name="i">The index.</param>
    ''' <returns>Double.</returns>
    Public Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Int32) As <MarshalAs(UnmanagedType.R8)> Double Implements IFenriliaDB.GetValues
        ' Index i runs over the flattened OutputItem array. Until a dialog has given values this
        ' returns Nothing, which a Double function returns as 0.
        If Not OutR Is Nothing AndAlso Not OutR.OutputItem Is Nothing Then
            Return OutR.OutputItem(i)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads the expert-system.
    ''' </summary>
    ''' <param name="en">The unit of the system. Inch = 0, Metric = 1.</param>
    ''' <returns><c>True</c> in case loading succeeded, otherwise <c>false</c>.</returns>
    Public Function LoadExpertSystem(Optional ByVal en As FenriliaEnums.Unit = 0) As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements IFenriliaDB.LoadExpertSystem
        Try
            If mpf IsNot Nothing Then mpf.Dispose()
            mpf = New SettingsReader(en)
            ' The retriever must exist before ShowDialog so it is subscribed to ValueProvided
            ' while the dialog is open.
            OutR = New OutputRetriever(mpf) ' give "StartForm" a reference to construct a new OutputRetriver
            ' params only changes when the dialog closes with OK; on any other result the previous
            ' params stay.
            If mpf.ShowDialog = Windows.Forms.DialogResult.OK Then  ' if everything works fine
                params = mpf.InputParams  ' Output parameters
                Return True		' RC

            End If
            Return False ' During loading something went wrond
        Catch ex As Exception	' if an exception ocurres
            Return False
        End Try
    End Function
    ''' <summary>
    ''' refreshes the expert sytem
    ''' </summary>

    Public Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements IFenriliaDB.RefreshExpertSystem
        mpf.Refresh()
        Return True
    End Function

    ''' <summary>
    ''' Loads the expert system for tracking.
    ''' </summary>
    ''' <param name="en">The unit of the system. Inch = 0, Metric = 1.</param>
    ''' <returns>Boolean, <c>true</c> in case loading succeeded, otherwise <c>false</c>.</returns>
    Public Function LoadExpertTracking(Optional ByVal en As FenriliaEnums.Unit = FenriliaEnums.Unit.Inch, Optional ByVal dType As FenriliaEnums.DatabaseType = FenriliaEnums.DatabaseType.FenriliaDefaultDatabase, <[In](), Out()> Optional ByVal dbp As DBParams = Nothing) As Boolean Implements IFenriliaDB.LoadExpertTracking
        Try

            ' params takes the caller's object first, so after a cancelled dialog GetParams
            ' returns dbp itself.
            params = dbp
            If mpf IsNot Nothing Then mpf.Dispose()
            mpf = New SettingsReader(en, dbp, dType) ' give the unit of the system to the Form
            OutR = New OutputRetriever(mpf)          ' give "StartForm" a reference to construct a new OutputRetriver
            If mpf.ShowDialog = Windows.Forms.DialogResult.OK Then  ' if everything works fine
                params = mpf.InputParams                            ' Output parameters
                Return True		' RC
            Else
                Return False    ' During loading something went wrond
            End If
        Catch ex As Exception		    ' if an exception ocurres
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Loads the expert system for tracking.
    ''' </summary>
    ''' <param name="dbp">The parameters set for the expert dialog.</param>
    ''' <returns>Boolean, <c>true</c> in case loading succeeded, otherwise <c>false</c>.</returns>
    Public Function LoadExpertTracking(<[In](), Out()> ByVal dbp As DBParams) As Boolean Implements IFenriliaDB.LoadExpertTracking
        Try

            params = dbp
            ' Unit and database type for the dialog are read from dbp, so dbp has to be set.
            If mpf IsNot Nothing Then mpf.Dispose()
            mpf = New SettingsReader(dbp.UnitType, dbp, dbp.DatabaseType) ' give the unit of the system to the Form
            OutR = New OutputRetriever(mpf)                ' give "StartForm" a reference to construct a new OutputRetriver
            If mpf.ShowDialog = Windows.Forms.DialogResult.OK Then  ' if everything works fine
                params = mpf.InputParams                            ' Output parameters
                Return True		' RC
            Else
                Return False    ' During loading something went wrond
            End If
        Catch ex As Exception		    ' if an exception ocours
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gets the double.
    ''' </summary>
    ''' <param name="i">The index.</param>
    ''' <returns>Double().</returns>
    Public Function GetDouble(ByVal i As Integer) As Double() Implements IFenriliaDB.GetDouble
        ' The array length equals the entry count of list i. i must be a valid index into
        ' OutputValues, which exists only after ValueProvided has fired.
        Dim result(OutR.OutputValues(i).Count - 1) As Double ' Array same length with the number of 
        Dim o As Integer = 0
        For Each dEnum As Object In OutR.OutputValues(i)        ' for every item in outputresults save result into array
            result(o) = CDbl(dEnum)          ' Cast every item to double
            o += 1                              ' and save is as double in the table
        Next
        Return result
    End Function
End Class
