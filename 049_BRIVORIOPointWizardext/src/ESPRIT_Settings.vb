' Loads delimited point coordinates from a text file into a read-only typed table, and keeps the
' import options in a per-user settings object. Settings holds the delimiter, axis prefixes and
' default Z that OpenFile takes as arguments. WinApi holds Win32 declarations for window messaging
' and reparenting.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports BRIVORIO.PointWizardext.IxriRia


<Guid("5D1BA89C-6A53-4a73-8ABD-81CA9633804E"), _
 ProgId("ESPRIT.PointWizardext.Points"), _
 ClassInterface(ClassInterfaceType.None)> _
Public Class Points

    Inherits DSPoints

    ''' <summary>
    ''' Locks the table's default view so bound controls can show rows but cannot edit, delete or
    ''' add them, and rows change only through OpenFile.
    ''' </summary>
    Public Sub New()

        MyBase.New()
        tblPoints.DefaultView.AllowEdit = False
        tblPoints.DefaultView.AllowDelete = False
        tblPoints.DefaultView.AllowNew = False


    End Sub

    ''' <summary>
    ''' Replaces the table's contents with one row per file line, blank lines included, and numbers
    ''' the rows from 1 in file order.
    ''' </summary>
    Public Sub OpenFile(ByVal FileName As String, _
    ByVal Delimiter As String, _
    ByVal XPrefix As String, _
    ByVal YPrefix As String, _
    ByVal ZPrefix As String, _
    ByVal DefaultZ As Double)

        tblPoints.Clear()

        Dim ID As Integer

        Dim HasZ As Boolean

        Dim I As Integer

        Dim Line As String
        Dim V() As String

        Dim Lines As ArrayList = FileIO.GetTextFileArray(FileName)
        HasZ = True
        ID = 100

        For Each Line In Lines
            ' Pumps pending window messages on each line so the UI stays responsive while a large
            ' file loads.
            System.Windows.Forms.Application.DoEvents()
            I += 1

            V = Split(Line, Delimiter)

            Dim Row As DSPoints.tblPointsRow = tblPoints.NewtblPointsRow

            Row.ID = I

            Try
                ' The field and the prefix are both lowercased, so prefix removal ignores case:
                ' with prefix "X", the field " x1.5" becomes "1.5". If this fails, X stays unset
                ' and the row is still added.
                Row.X = Trim(Replace(LCase(V(0)), LCase(XPrefix), ""))
            Catch ex As Exception
            End Try
            ' A line with no Y field leaves Y unset for that line only.
            Try
                Row.Y = Trim(Replace(LCase(V(1)), LCase(YPrefix), ""))
            Catch ex As Exception
            End Try

            Try
                Row.Z = Trim(Replace(LCase(V(2)), LCase(ZPrefix), ""))
            Catch ex As Exception
                ' A missing third field makes the index throw: the line "X1,Y2" with DefaultZ 5
                ' stores "5" as Z.
                Row.Z = CStr(DefaultZ)
            End Try

            tblPoints.Rows.Add(Row)
        Next

    End Sub
End Class


Public Class Settings

    Public MainFormTop As Integer
    Public MainFormLeft As Integer
    Public Delimiter As String
    Public CreatePtop As Boolean
    Public TabDelimiter As Boolean
    Public SpaceDelimiter As Boolean
    Public CommaDelimiter As Boolean
    Public SemiColonDelimiter As Boolean
    Public OtherDelimiter As Boolean
    Public OptimizePtop As Boolean
    Public OptimizationType As Integer
    Public DefaultZ As Double
    Public XPrefix As String
    Public YPrefix As String
    Public ZPrefix As String

    ''' <summary>
    ''' Reset runs before Reload so every field has a default before stored values are applied.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        Reset()

        Reload()

    End Sub

    Public Sub Reset()
        MainFormTop = 0
        MainFormLeft = 0
        Delimiter = "|"
        CreatePtop = False
        TabDelimiter = False
        SpaceDelimiter = False
        CommaDelimiter = True
        SemiColonDelimiter = False
        OtherDelimiter = False
        OptimizePtop = False
        OptimizationType = 0
        DefaultZ = 0.0
        XPrefix = "X"
        YPrefix = "Y"
        ZPrefix = "Z"
    End Sub

    ''' <summary>
    ''' Reload and Save use the same per-user registry key and pass this object, so values saved are
    ''' read back into these public fields.
    ''' </summary>
    Public Sub Reload()
        Dim RS As New RegistrySettings
        RS.Load(RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\PointWizard", Me)
    End Sub

    Public Sub Save()
        Dim RS As New RegistrySettings
        RS.Save(RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\PointWizard", Me)
    End Sub

End Class


Friend Class WinApi

    Public Const WM_SETREDRAW As Long = &HB
    '
    Private Declare Function SendMessage Lib "User32" Alias "SendMessage" _
    (ByVal hWnd As IntPtr, _
    ByVal msg As Integer, _
    ByVal wParam As Integer, _
    ByVal lParam As Integer _
    ) As Integer

    Private Declare Function SendMessageLong Lib "User32" Alias "SendMessageLong" _
    (ByVal hWnd As IntPtr, _
    ByVal msg As Integer, _
    ByVal wParam As Integer, _
    ByVal lParam As Integer _
    ) As Integer
    Public Declare Function SetParent Lib "User32" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer


    Public Shared Sub SuspendPainting(ByVal Control As Control, ByVal bSuspend As Boolean)
    End Sub

End Class
