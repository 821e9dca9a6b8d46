' Holds the report generator's user preferences as public fields and passes a settings key path to
' the base class. The constructor fills in default program locations for the editor, viewer and
' PDF reader. SetFormatString turns the digit, zero and negative-number options into a .NET custom
' numeric format string.
Imports System.Text


Class UserSettings
    Inherits IxriRia.UserSettingsBase

    Public SelectedReport As String
    Public ReportEditor As String
    Public ReportViewer As String

    Public ToolsInUseOnly As Boolean = True

    Public ToolbarVisible As Boolean = True
    Public ToolbarTop As Integer = 100
    Public ToolbarLeft As Integer = 300
    Public ToolbarPosition As Integer = 4

    Public UserToolProgram As String
    Public OpenDistributionFolder As Boolean = True

    Public TrailingZeros As Boolean = True
    Public NegativeNumbersInParenthesis As Boolean = True
    Public TrailingDigitsInch As Integer = 4
    Public TrailingDigitsMetric As Integer = 3
    Public FormatString As String

    Public CreatePDFFiles As Boolean = False
    Public CreatePDFOnly As Boolean = False
    Public AcrobatReader As String = ""
    Public LaunchPDFInBrowser As Boolean = False


    Public Sub New()
        MyBase.New("Software\CallaNia\Esprit\ExtensionSettings\ReportGenerator\Settings")
        ' When no Word location is found, WordPad becomes the editor instead.
        Dim strWordLocation As String = Utilities.GetWordLocation()
        If strWordLocation = "" Then
            strWordLocation = Utilities.GetWordPadLocation()
        End If

        ReportEditor = strWordLocation
        ReportViewer = Utilities.GetIELocation()
        AcrobatReader = Utilities.GetAcrobatLocation()
    End Sub


    ''' <summary>
    ''' Reads the options from FrmReportSelector.AddInApp.Settings, not from this instance, but
    ''' stores the result in this instance's FormatString. For example, an inch document with 4
    ''' digits, trailing zeros and parentheses gives "0.0000;(0.0000)".
    ''' </summary>
    Friend Sub SetFormatString()
        Dim strFormatString As New StringBuilder
        Dim n As Integer, decimalPlaces As Integer
        If FrmReportSelector.AddInApp.espApplication.Document.SystemUnit = EspritConstants.espUnitType.espInch Then
            decimalPlaces = FrmReportSelector.AddInApp.Settings.TrailingDigitsInch
        Else
            decimalPlaces = FrmReportSelector.AddInApp.Settings.TrailingDigitsMetric
        End If
        If FrmReportSelector.AddInApp.Settings.TrailingZeros Then
            strFormatString.Append("0.")
            For n = 1 To decimalPlaces
                strFormatString.Append("0")
            Next
        Else
            ' Without trailing zeros, metric with 3 digits gives "#,###.###", which also adds
            ' group separators.
            strFormatString.Append("#,###.")
            For n = 1 To decimalPlaces
                strFormatString.Append("#")
            Next
        End If
        ' The second section copies the positive pattern inside parentheses. A negative section
        ' prints the absolute value, so -1.5 shows as "(1.5000)" with no minus sign.
        If FrmReportSelector.AddInApp.Settings.NegativeNumbersInParenthesis Then
            Dim s As String = strFormatString.ToString()
            strFormatString.Append(";(").Append(s).Append(")")
        End If
        FormatString = strFormatString.ToString
    End Sub


End Class
