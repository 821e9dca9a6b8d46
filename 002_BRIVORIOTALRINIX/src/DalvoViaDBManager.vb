' Exposes the expert-system dialog to COM callers and hands back the results the user picks there.
' Each Load method builds a new TalvevioExpertMain and an OutputRetriever over it, then shows the
' dialog modally. When the dialog closes with OK, the load copies three DBParams from the dialog
' (upper, cylindrical, lower) into params1 to params3. GetParams, GetValueLength and GetValues all
' use the same index, 0 to 2, to choose one of those three sets. A Load method must run before
' RefreshExpertSystem or the output readers give real data, because mpf and OutR stay Nothing
' until then.
Imports System.Runtime.InteropServices
Imports BRIVORIO.TALRINIX.Managers

''' <summary>
''' The GUID and ProgId are the registered COM identity. ClassInterfaceType.None exposes members
''' only through IDalvoViaDB.
''' </summary>
<System.Runtime.InteropServices.Guid("BFA70475-381A-4e30-B5BB-377A0EC5A7CD")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.ProgId("TalriNix.DalvoViaDBManager")> _
Public Class DalvoViaDBManager
    Implements IDalvoViaDB

    ''' <summary>
    ''' Holds the dialog created by the most recent load. Each Load call replaces it with a new
    ''' instance.
    ''' </summary>
    Private WithEvents mpf As TalvevioExpertMain
    ''' <summary>
    ''' These start as empty DBParams, so GetParams returns an object, not Nothing, before any load
    ''' has run.
    ''' </summary>
    Dim params1 As DBParams = New DBParams
    Dim params2 As DBParams = New DBParams
    Dim params3 As DBParams = New DBParams
    ''' <summary>
    ''' Stays Nothing until a Load method runs. Readers that touch it before then either return 0 or
    ''' fail.
    ''' </summary>
    Dim OutR As OutputRetriever

    ''' <summary>
    ''' Index 0 returns the upper set, 1 the cylindrical set and 2 the lower set. Any other index
    ''' returns Nothing.
    ''' </summary>
    Public Function GetParams(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As DBParams Implements IDalvoViaDB.GetParams
        Select Case i
            Case 0
                If params1 Is Nothing Then Return Nothing
                Return params1
            Case 1
                If params2 Is Nothing Then Return Nothing
                Return params2
            Case 2
                If params3 Is Nothing Then Return Nothing
                Return params3
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Reports how many output values exist for index 0 to 2. An index outside that range returns
    ''' the default 0. Any exception also returns 0, including the NullReferenceException raised
    ''' when OutR has not been created yet.
    ''' </summary>
    Public Function GetValueLength(ByVal iIndex As Integer) As <MarshalAs(UnmanagedType.U4)> Integer Implements IDalvoViaDB.GetValueLength
        Dim iCount As Integer
        Try
            Select Case iIndex
                Case 0
                    If Not OutR.OutputValues1 Is Nothing Then
                        iCount = OutR.OutputValues1.Length
                    Else
                        iCount = 0
                    End If
                Case 1
                    If Not OutR.OutputValues2 Is Nothing Then
                        iCount = OutR.OutputValues2.Length
                    Else
                        iCount = 0
                    End If
                Case 2
                    If Not OutR.OutputValues3 Is Nothing Then
                        iCount = OutR.OutputValues3.Length
                    Else
                        iCount = 0
                    End If
            End Select
        Catch ex As Exception
            iCount = 0
        End Try
        Return iCount
    End Function

    ''' <summary>
    ''' Returns 0 when OutR is Nothing, when the chosen output is Nothing, or when iIndex is outside
    ''' 0 to 2. Nothing here catches exceptions, so an error from reading position i reaches the
    ''' caller.
    ''' </summary>
    Public Function GetValues(ByVal iIndex As Integer, <MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double Implements IDalvoViaDB.GetValues
        If Not OutR Is Nothing Then
            Select Case iIndex
                Case 0
                    If Not OutR.OutputItem1 Is Nothing Then
                        Return OutR.OutputItem1(i)
                    End If
                Case 1
                    If Not OutR.OutputItem2 Is Nothing Then
                        Return OutR.OutputItem2(i)
                    End If
                Case 2
                    If Not OutR.OutputItem3 Is Nothing Then
                        Return OutR.OutputItem3(i)
                    End If
            End Select
            Return 0
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Inch is the default unit. Returns True only when the user closes the dialog with OK. On
    ''' cancel or on an exception it returns False, and mpf and OutR may already point at the new
    ''' dialog while params1 to params3 keep their earlier values.
    ''' </summary>
    Public Function LoadExpertSystem(Optional ByVal en As DalvoViaEnums.Unit = DalvoViaEnums.Unit.Inch) As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements IDalvoViaDB.LoadExpertSystem
        Try
            mpf = New TalvevioExpertMain(en)
            OutR = New OutputRetriever(mpf)
            ' ShowDialog blocks until the user closes the form.
            If mpf.ShowDialog() = Global.System.Windows.Forms.DialogResult.OK Then
                params1 = mpf.DefaultData.UpperParams
                params2 = mpf.DefaultData.CylindricalParams
                params3 = mpf.DefaultData.LowerParams
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Refreshes the current dialog and always returns True. It throws NullReferenceException if no
    ''' Load method has run.
    ''' </summary>
    Public Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements IDalvoViaDB.RefreshExpertSystem
        mpf.Refresh()
        Return True
    End Function

    ''' <summary>
    ''' The caller's sets are stored first, so after a cancel GetParams returns exactly what was
    ''' passed in, which is Nothing for any omitted argument. On OK they are replaced by the
    ''' dialog's results. The array passes the sets to the dialog in the order upper, cylindrical,
    ''' lower.
    ''' </summary>
    Public Function LoadExpertTracking(ByVal loadType As DalvoViaEnums.ExpertSystemLoadType, ByVal cutType As DalvoViaEnums.ExpertSystemCutType, Optional ByVal en As DalvoViaEnums.Unit = DalvoViaEnums.Unit.Inch, Optional ByVal dType As DalvoViaEnums.DatabaseType = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase, <[In](), Out()> Optional ByVal dbp1 As DBParams = Nothing, <[In](), Out()> Optional ByVal dbp2 As DBParams = Nothing, <[In](), Out()> Optional ByVal dbp3 As DBParams = Nothing) As Boolean Implements IDalvoViaDB.LoadExpertTracking
        Try
            params1 = dbp1
            params2 = dbp2
            params3 = dbp3
            Dim func As DBParams() = {dbp1, dbp2, dbp3}
            mpf = New TalvevioExpertMain(loadType, cutType, en, func, dType)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = Global.System.Windows.Forms.DialogResult.OK Then
                params1 = mpf.DefaultData.UpperParams
                params2 = mpf.DefaultData.CylindricalParams
                params3 = mpf.DefaultData.LowerParams
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unit and database type come from dbp1. If dbp1 is Nothing, the NullReferenceException is
    ''' caught and the method returns False, but params1 to params3 have already been set to the
    ''' inputs.
    ''' </summary>
    Public Function LoadExpertTracking(<[In](), Out()> ByVal dbp1 As DBParams, <[In](), Out()> ByVal dbp2 As DBParams, <[In](), Out()> ByVal dbp3 As DBParams) As Boolean Implements IDalvoViaDB.LoadExpertTracking
        Try
            params1 = dbp1
            params2 = dbp2
            params3 = dbp3
            Dim func As DBParams() = {dbp1, dbp2, dbp3}
            mpf = New TalvevioExpertMain(dbp1.UnitType, func, dbp1.DatabaseType)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = Global.System.Windows.Forms.DialogResult.OK Then
                params1 = mpf.DefaultData.UpperParams
                params2 = mpf.DefaultData.CylindricalParams
                params3 = mpf.DefaultData.LowerParams
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
