' Gives COM callers a way to show a settings dialog and then read back what the user entered. Each
' Load method builds a SettingsReader dialog and wraps it in an OutputRetriever before showing it.
' On OK it copies the dialog's parameters, plus cuts for the tracking overloads, into fields. The
' getters then read those fields or go through the retriever. A Load call must come before
' RefreshExpertSystem, GetValues or GetDouble, since mpf and OutR are Nothing until then.
' Exceptions during loading come back as False instead of propagating.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
<ClassInterface(ClassInterfaceType.None)>
<ProgId("MiteTor.DordatraDBManager")>
<Guid("D4C6888D-717B-4623-A29D-EA4BCA6B9960")>
Public Class DordatraDBManager
    Implements IDordatraDB

    ''' <summary>
    ''' Holds the dialog from the latest Load call; it is disposed once ShowDialog returns, but the
    ''' reference is kept.
    ''' </summary>
    Dim WithEvents mpf As SettingsReader
    Dim params As DBParams
    Dim OperationCuts As Cuts
    ''' <summary>
    ''' Created from the dialog before it is shown and kept after the dialog is disposed; all value
    ''' getters read through it.
    ''' </summary>
    Dim OutR As OutputRetriever

    Public Sub New()
        params = New DBParams()
    End Sub

    ''' <summary>
    ''' Stays Nothing until a LoadExpertTracking call ends with OK, because LoadExpertSystem never
    ''' assigns cuts.
    ''' </summary>
    Public Function GetCuts() As Cuts Implements IDordatraDB.GetCuts
        If Not OperationCuts Is Nothing Then Return OperationCuts
        Return Nothing
    End Function

    Public Function GetParams() As DBParams Implements IDordatraDB.GetParams
        If params Is Nothing Then Return Nothing
        Return params
    End Function

    ''' <summary>
    ''' Any exception, including OutR not yet being created, yields a length of 0.
    ''' </summary>
    Public Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer Implements IDordatraDB.GetValueLength
        Dim ls As Integer
        Try
            ls = OutR.OutputValues.Length
        Catch ex As Exception
            ls = 0
        End Try
        Return ls
    End Function

    Public Function GetValues(<MarshalAs(UnmanagedType.U4)> i As Integer) As <MarshalAs(UnmanagedType.R8)> Double Implements IDordatraDB.GetValues
        If OutR IsNot Nothing AndAlso OutR.OutputItem IsNot Nothing Then
            Return OutR.OutputItem(i)
        End If
        ' Nothing in a Double function becomes 0.0, so callers get zero when no dialog gave values.
        Return Nothing
    End Function

    Public Function LoadExpertSystem(Optional en As DordatraEnums.Unit = DordatraEnums.Unit.Inch) As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements IDordatraDB.LoadExpertSystem
        Try
            mpf = New SettingsReader(en)
            OutR = New OutputRetriever(mpf)
            ' On cancel, params keeps whatever it held before, which is the constructor's default
            ' if nothing else set it.
            If mpf.ShowDialog() = DialogResult.OK Then
                params = mpf.InputParams
                mpf.Dispose()
                Return True
            Else
                mpf.Dispose()
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements IDordatraDB.RefreshExpertSystem
        ' Needs a prior Load call, because mpf is Nothing until one runs.
        mpf.Refresh()
        Return True
    End Function

    Public Function LoadExpertTracking(Optional ByVal en As DordatraEnums.Unit = DordatraEnums.Unit.Inch, Optional ByVal dType As DordatraEnums.DatabaseType = DordatraEnums.DatabaseType.DordatraDefaultDatabase, <[In], Out> Optional ByVal dbp As DBParams = Nothing) As Boolean Implements IDordatraDB.LoadExpertTracking
        Try
            ' Assigned before the dialog opens, so after a cancel or an exception GetParams
            ' returns the caller's dbp, even if that is Nothing.
            params = dbp
            mpf = New SettingsReader(en, dbp, dType)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = DialogResult.OK Then
                params = mpf.InputParams
                OperationCuts = mpf.mCuts
                mpf.Dispose()
                Return True
            Else
                mpf.Dispose()
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes unit and database type from dbp itself. If dbp is Nothing, reading UnitType throws,
    ''' the exception is caught, and the call returns False.
    ''' </summary>
    Public Function LoadExpertTracking(<[In], Out> dbp As DBParams) As Boolean Implements IDordatraDB.LoadExpertTracking
        Try
            params = dbp
            ' Called before the form is constructed so the dialog's controls are created with
            ' visual styles; only this overload does it.
            Application.EnableVisualStyles()
            mpf = New SettingsReader(dbp.UnitType, dbp, dbp.DatabaseType)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = DialogResult.OK Then
                params = mpf.InputParams
                OperationCuts = mpf.mCuts
                mpf.Dispose()
                Return True
            Else
                mpf.Dispose()
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetDouble(i As Integer) As Double()
        ' Sizes the array from the i-th output collection and converts each element with CDbl. A
        ' non-numeric element throws here, and the exception is not caught.
        Dim d As Double() = New Double(OutR.OutputValues(i).Count - 1) {}
        Dim j As Integer = 0
        For Each f As Object In OutR.OutputValues(i)
            d(j) = CDbl(f)
            j += 1
        Next
        Return d
    End Function
End Class
