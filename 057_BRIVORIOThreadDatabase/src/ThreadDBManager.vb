' COM-visible entry point that opens the thread database dialog modally and exposes its results
' through IThreadDB. Each Load call builds a new MainThreadDatabaseForm and attaches an
' OutputRetriever to capture the values the form raises. On OK it replaces params with the form's
' InputParams, and any exception gives False. Callers then read results through GetValueLength and
' GetValues, or through GetParams, and these reflect only the most recent Load call.
Imports BRIVORIO.ThreadLayer.Data
Imports BRIVORIO.ThreadLayer
Imports System.Runtime.InteropServices

<ProgId("ThreadDatabase.ThreadDBManager"), Guid("6BB599C7-DB23-4ea5-9FB1-CCB3604EC079"), ClassInterface(ClassInterfaceType.None)> Public Class ThreadDBManager
    Implements IThreadDB

    Dim params As New ThreadDBParams
    Dim WithEvents mpf As MainThreadDatabaseForm
    ''' <summary>
    ''' Created alongside each form so it catches ValueProvided while the dialog is open, which
    ''' keeps the values readable after the dialog closes.
    ''' </summary>
    Dim OutR As OutputRetriever
    Public Function GetParams() As ThreadDBParams Implements IThreadDB.GetParams
        If params Is Nothing Then
            Return Nothing
        End If
        Return params
    End Function

    Public Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer Implements IThreadDB.GetValueLength
        Dim i As Integer
        ' An exception, such as when no Load call has set OutR yet, reports a length of 0.
        Try
            i = OutR.OutputValues.Length
        Catch ex As Exception
            i = 0
        End Try
        Return i
    End Function

    Public Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double Implements IThreadDB.GetValues
        ' An index at or past the end gives 0.0 instead of throwing; for example, with three
        ' values, i = 3 returns 0.0.
        If OutR IsNot Nothing AndAlso i < OutR.OutputValues.Length Then
            Return OutR.OutputValues(i)
        End If
        Return 0.0
    End Function

    Public Function LoadExpertSystem(Optional ByVal en As ThreadEnums.Unit = ThreadEnums.Unit.metric) As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements IThreadDB.LoadExpertSystem
        Try
            mpf = New MainThreadDatabaseForm(en)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = Windows.Forms.DialogResult.OK Then
                params = mpf.InputParams
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements IThreadDB.RefreshExpertSystem
        ' Needs a prior Load call, because mpf is only set there.
        mpf.Refresh()
        Return True
    End Function

    Public Function LoadExpertTracking(Optional ByVal en As ThreadEnums.Unit = ThreadEnums.Unit.metric, Optional ByVal dType As ThreadEnums.DatabaseType = ThreadEnums.DatabaseType.ThreadCutting, <[In]> <Out> Optional ByVal dbp As ThreadDBParams = Nothing) As Boolean Implements IThreadDB.LoadExpertTracking
        Try
            ' params takes the caller's object first, so after a cancel or an exception GetParams
            ' returns what was passed in rather than an earlier result.
            params = dbp
            mpf = New MainThreadDatabaseForm(en, dType, dbp)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = Windows.Forms.DialogResult.OK Then
                params = mpf.InputParams
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function LoadExpertTracking(<[In]> <Out> ByVal dbp As ThreadDBParams) As Boolean Implements IThreadDB.LoadExpertTracking
        Try
            ' Same order as the overload above: the caller's params stand unless the user confirms
            ' with OK.
            params = dbp
            mpf = New MainThreadDatabaseForm(dbp)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = Windows.Forms.DialogResult.OK Then
                params = mpf.InputParams
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetDouble() As Double()
        Return OutR.OutputValues
    End Function
End Class
