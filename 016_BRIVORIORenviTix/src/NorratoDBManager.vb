' Exposes a settings dialog to COM clients and returns its results. Each Load call creates a new
' SettingsReader, wraps it in an OutputRetriever, shows it modally and, on OK, stores the dialog's
' InputParams. Afterwards GetValueLength, GetValues and GetDouble read outputs through that
' retriever, and GetParams returns the stored parameters. RefreshExpertSystem and GetDouble need
' an earlier Load call.
Imports System.Runtime.InteropServices
''' <summary>
''' COM-creatable through this ProgId and Guid, and registered clients depend on both.
''' ClassInterfaceType.None means clients call only through INorratoDB.
''' </summary>
<ProgId("RenviTix.NorratoDBManager"), ClassInterface(ClassInterfaceType.None), Guid("C0052D89-AEF1-47e2-9774-53BF0F274092")> _
Public Class NorratoDBManager
    Implements INorratoDB
    Dim WithEvents mpf As SettingsReader
    Dim params As New DBParams
    Dim OutR As OutputRetriever
    Public Function GetParams() As DBParams Implements INorratoDB.GetParams
        ' The check matters because LoadExpertTracking stores the caller's dbp, which may be
        ' Nothing.
        If params Is Nothing Then
            Return Nothing
        Else
            Return Me.params
        End If
    End Function


    Public Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer Implements INorratoDB.GetValueLength
        Dim RetVal As Integer
        ' Without a prior Load, OutR is Nothing and the caught exception yields 0; a null
        ' OutputValues also yields 0.
        Try
            RetVal = OutR.OutputValues.Length
        Catch ex As Exception
            RetVal = 0
        End Try
        Return RetVal
    End Function




    ''' <summary>
    ''' When no values have been provided (no dialog yet, or its dialog gave none) this returns 0,
    ''' the default of Double.
    ''' </summary>
    Public Function [GetValues](<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double Implements INorratoDB.GetValues
        If OutR IsNot Nothing AndAlso OutR.OutputItem IsNot Nothing Then
            Return OutR.OutputItem(i)
        End If
    End Function


    Public Function LoadExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements INorratoDB.LoadExpertSystem
        Dim outval As Boolean
        Try
            mpf = New SettingsReader

            OutR = New OutputRetriever(mpf)

            ' OutR is built from this same reader before ShowDialog blocks until the dialog
            ' closes.
            Dim res As DialogResult = mpf.ShowDialog()
            If (res = DialogResult.OK) Then
                params = mpf.InputParams
                outval = True
            Else
                outval = False
            End If
        Catch ex As Exception
            outval = False
        End Try
        Return outval

    End Function

    Public Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements INorratoDB.RefreshExpertSystem
        ' mpf stays Nothing until a Load call runs.
        mpf.Refresh()
        Return True
    End Function


    ''' <summary>
    ''' Defaults to inch units and the default database; unit, database type and dbp all go to the
    ''' SettingsReader constructor.
    ''' </summary>
    Public Function LoadExpertTracking(Optional ByVal unit As SelnoLia.Unit = SelnoLia.Unit.Inch, Optional ByVal dType As SelnoLia.DatabaseType = SelnoLia.DatabaseType.NorratoDefaultDatabase, <[In](), Out()> Optional ByVal dbp As DBParams = Nothing) As Boolean Implements INorratoDB.LoadExpertTracking
        Dim outval As Boolean
        Try
            ' params takes the caller's object before the dialog opens, so after a cancel or an
            ' exception GetParams returns dbp itself.
            params = dbp
            mpf = New SettingsReader(unit, dbp, dType)

            OutR = New OutputRetriever(mpf)

            Dim res As DialogResult = mpf.ShowDialog()
            If (res = DialogResult.OK) Then
                params = mpf.InputParams
                outval = True
            Else
                outval = False
            End If
        Catch ex As System.Exception
            outval = False
        End Try
        Return outval
    End Function


    Public Function LoadExpertTracking(<[In](), Out()> ByVal dbp As DBParams) As Boolean Implements INorratoDB.LoadExpertTracking
        Dim outval As Boolean
        Try
            params = dbp
            ' Unlike the overload above, this leaves unit and database type to SettingsReader's
            ' one-argument constructor.
            mpf = New SettingsReader(dbp)

            OutR = New OutputRetriever(mpf)

            Dim res As DialogResult = mpf.ShowDialog()
            If (res = DialogResult.OK) Then
                params = mpf.InputParams
                outval = True
            Else
                outval = False
            End If
        Catch ex As Exception
            outval = False
        End Try
        Return outval
    End Function

    Public Function GetDouble(ByVal i As Integer) As Double() Implements INorratoDB.GetDouble
        ' Sizes the array to the count of the i-th output collection, then copies each element and
        ' converts it to Double. A count of 3 gives a 3-element array, and an empty collection
        ' gives an empty array.
        Dim ret(OutR.OutputValues(i).Count - 1) As Double
        Dim I1 As Integer = 0
        ' Fill Double Array With Output
        For Each v As Object In OutR.OutputValues(i)
            ret(I1) = v
            I1 += 1
        Next
        Return ret
    End Function


End Class
