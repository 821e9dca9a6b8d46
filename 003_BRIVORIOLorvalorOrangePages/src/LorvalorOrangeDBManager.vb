' Opens a settings dialog through SettingsReader and hands its results to callers. Each Load call
' disposes any earlier reader, builds a new one, and attaches a fresh OutputRetriever to it before
' ShowDialog. On OK, the dialog's InputParams replace params. GetValueLength, GetValues and
' GetDouble then read what OutputRetriever gathered, and RefreshExpertSystem acts on the reader
' from the latest Load.
Option Explicit On
Option Strict Off
Imports System.Runtime.InteropServices
Imports BRIVORIO.LorvalorOrange_Pages.Methods.LorvalorOrangeEnums

<Guid("A58361F4-2009-4a66-9DE9-3B03AA0B15B9"), ClassInterface(ClassInterfaceType.None), ProgIdAttribute("LorvalorOrange_Pages.LorvalorOrangeDBManager")> Public Class LorvalorOrangeDBManager
    Implements ILorvalorOrangeDB

    Private WithEvents mpf As SettingsReader
#Region "Fields"

    ''' <summary>
    ''' Starts as an empty DBParams, so GetParams has something to return before any dialog;
    ''' LoadExpertTracking sets it to Nothing when given Nothing.
    ''' </summary>
    Dim params As New DBParams
    Dim OutR As OutputRetriever
#End Region
    Public Function GetParams() As DBParams Implements ILorvalorOrangeDB.GetParams
        If params Is Nothing Then
            Return Nothing
        Else
            Return params
        End If
    End Function
    Public Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer Implements ILorvalorOrangeDB.GetValueLength
        ' Before any Load, OutR is Nothing and the caught exception gives 0; otherwise this counts
        ' the lists, not the flattened values.
        Try
            Return OutR.OutputValues.Length()
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' i indexes the flattened OutputItem array. 0.0 comes back when no values have been provided.
    ''' </summary>
    Public Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double Implements ILorvalorOrangeDB.GetValues
        If OutR IsNot Nothing AndAlso OutR.OutputItem IsNot Nothing Then
            Return OutR.OutputItem(i)
        Else
            Return 0.0
        End If

    End Function


    ''' <summary>
    ''' True only when the dialog closes with OK; a cancel or an exception returns False.
    ''' </summary>
    Public Function LoadExpertSystem(Optional ByVal en As Unit = Unit.Inch) As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements ILorvalorOrangeDB.LoadExpertSystem
        Try
            If mpf IsNot Nothing Then mpf.Dispose()
            mpf = New SettingsReader(en)
            ' Built before ShowDialog so that a ValueProvided event raised while the dialog runs
            ' reaches it.
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = Windows.Forms.DialogResult.OK Then
                params = mpf.InputParams

                Return True
            Else
                ' On cancel, params keeps its earlier value.
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean Implements ILorvalorOrangeDB.RefreshExpertSystem
        ' Needs a prior Load call; without one, mpf is Nothing and this throws.
        mpf.Refresh()
        Return True
    End Function

    Public Function LoadExpertTracking(Optional ByVal en As Unit = Unit.Inch, <[In](), Out()> Optional ByVal dbp As DBParams = Nothing) As Boolean Implements ILorvalorOrangeDB.LoadExpertTracking
        Try
            ' Assigned before the dialog, so after a cancel or an exception params holds dbp
            ' instead of its old value.
            params = dbp
            If mpf IsNot Nothing Then mpf.Dispose()
            mpf = New SettingsReader(en, dbp)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = Windows.Forms.DialogResult.OK Then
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
    ''' Same flow as the overload above, except the reader is built from dbp alone without a unit.
    ''' </summary>
    Public Function LoadExpertTracking(<[In](), Out()> ByVal dbp As DBParams) As Boolean Implements ILorvalorOrangeDB.LoadExpertTracking

        Try
            params = dbp

            If mpf IsNot Nothing Then mpf.Dispose()
            mpf = New SettingsReader(dbp)
            OutR = New OutputRetriever(mpf)
            If mpf.ShowDialog() = Windows.Forms.DialogResult.OK Then
                params = mpf.InputParams
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function GetDouble(ByVal i As Integer) As Double()
        ' Sized to the i-th list's Count, so a list of three values gives a(0 To 2); Option Strict
        ' Off lets each Object element convert to Double implicitly.
        Dim a(OutR.OutputValues(i).Count - 1) As Double
        Dim j As Integer = 0
        For Each o In OutR.OutputValues(i)
            a(j) = o
            j += 1
        Next
        Return a
    End Function

End Class
