' Binds a captioned text box to one Technology parameter, picked by CLCode. InitializeControl
' stores the Technology. It, and every later CLCode change, loads the parameter's caption and
' value, and decides whether the parameter is edited as text or as a number. On OnValidateValue
' the entry is normalised to a number with a "." decimal point and TrailingDigits decimals. The
' inner text box content is then written back to the same parameter. Value reads the parameter
' straight from the Technology, while NumericValue parses the text box under the current culture.
Option Explicit On

Imports ValvaFen
Imports EspritConstants
Imports System.Globalization

Public Class ESPRITParameterText
    Dim m_tech As Technology
    Dim m_ToolTipText As String
    Dim m_ParameterName As String
    Dim m_TrailingDigits As String

    Public Sub InitializeControl(ByRef Tech As Technology)
        m_tech = Tech
        SetParams()
    End Sub
    <System.ComponentModel.Category("CustomProperties")> Public Property CLCode() As Integer
        Get
            Return CustomTextBox1.CLCode
        End Get
        Set(ByVal Value As Integer)
            CustomTextBox1.CLCode = Value
            SetParams()
        End Set
    End Property
    <System.ComponentModel.Category("CustomProperties")> Public ReadOnly Property Caption() As String
        Get
            Return LabelCaption.Text
        End Get
    End Property
    <System.ComponentModel.Category("CustomProperties")> Public Property ToolTipText() As String
        Get
            Return CustomTextBox1.ToolTipText
        End Get
        Set(ByVal Value As String)
            CustomTextBox1.ToolTipText = Value
        End Set
    End Property
    <System.ComponentModel.Category("CustomProperties")> Public Property CaptionWidth() As Integer
        Get
            Return PanelCaption.Width
        End Get
        Set(ByVal Value As Integer)
            PanelCaption.Width = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns "" when no Technology is set or the code is absent, so callers can't tell an empty
    ''' parameter from a missing one.
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> Public ReadOnly Property Value() As String
        Get
            If Not m_tech Is Nothing Then
                If m_tech.HasClCode(CLCode) Then
                    Return m_tech.Item(CStr(CLCode)).Value
                End If
            End If
            Return ""
        End Get
    End Property
    <System.ComponentModel.Category("CustomProperties")> Public Property ParameterName() As String
        Get
            Return m_ParameterName
        End Get
        Set(ByVal Value As String)
            m_ParameterName = Value
        End Set
    End Property
    <System.ComponentModel.Category("CustomProperties")> Public Property TrailingDigits() As Integer
        Get
            Return CustomTextBox1.TrailingDigits
        End Get
        Set(ByVal Value As Integer)
            CustomTextBox1.TrailingDigits = Value
        End Set
    End Property
    ''' <summary>
    ''' Does nothing until a Technology is present and contains CLCode. This makes it safe to call
    ''' from the CLCode setter at design time.
    ''' </summary>
    Private Sub SetParams()
        Dim TechnologyCodeType As espTechnologyCodeType
        If Not m_tech Is Nothing Then
            If m_tech.HasClCode(CLCode) Then
                TechnologyCodeType = m_tech.Item(CStr(CLCode)).TechnologyCodeType
                ' Only text-string parameters get the Text style; every other code type is edited
                ' as Numeric.
                If TechnologyCodeType = espTechnologyCodeType.espTECH_TEXTSTRING Then
                    CustomTextBox1.TextStyle = CustomTextBox.Style.Text
                Else
                    CustomTextBox1.TextStyle = CustomTextBox.Style.Numeric
                End If
                CustomTextBox1.Text = m_tech.Item(CStr(CLCode)).Value
                Dim Temp As String = m_tech.Item(CStr(CLCode)).Caption
                ' As with the enum control, only the part after the last "|" is shown, so
                ' "Group|Depth" shows "Depth".
                If InStrRev(Temp, "|") <> 0 Then
                    Temp = Mid(Temp, InStrRev(Temp, "|") + 1)
                End If
                LabelCaption.Text = Temp
            End If
        End If
    End Sub
    ''' <summary>
    ''' Empty input becomes "0". Both "." and "," are first mapped to the culture's decimal
    ''' separator so IsNumeric accepts either, and anything not numeric is reset to "0". These steps
    ''' work on the control's own Text property, while the inner text box's text is what gets
    ''' stored.
    ''' </summary>
    Private Sub CustomTextBox1_OnValidateValue(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles CustomTextBox1.OnValidateValue
        If Text = "" Then Text = "0"
        Dim culture As CultureInfo = Application.CurrentCulture
        Dim newString As String
        newString = Text
        newString = Replace(newString, ".", culture.NumberFormat.NumberDecimalSeparator)
        newString = Replace(newString, ",", culture.NumberFormat.NumberDecimalSeparator)
        Dim IsNum As Boolean
        IsNum = False
        Try
            IsNum = IsNumeric(newString)
        Catch ex As Exception
        End Try
        If IsNum = False Then
            Text = "0"
        Else
            Text = newString
        End If

        ' The stored form always uses "." as its decimal point, whatever the culture.
        Text = Replace(Text, ",", ".")

        ' Enough zeros are padded on before cutting at the point plus TrailingDigits. For example,
        ' with 2 digits "3.5" becomes "3.500" and then "3.50", and "7" becomes "7.00". Extra
        ' digits are truncated, not rounded: "3.456" gives "3.45".
        If TrailingDigits > 0 Then
            If InStr(Text, ".") <> 0 Then
                Text = Text & StrDup(TrailingDigits, "0")
            Else
                Text = Text & "." & StrDup(TrailingDigits, "0")
            End If
            Dim Location As Integer = InStr(Text, ".")
            Text = Mid(Text, 1, Location + TrailingDigits)
        Else
            ' With no trailing digits, everything from the point on is dropped, so "3.7" becomes
            ' "3".
            If InStr(Text, ".") <> 0 Then
                Dim Location As Integer = InStr(Text, ".")
                Text = Mid(Text, 1, Location - 1)
            End If

        End If
        ' A leading point gets a zero in front, so ".5" becomes "0.5".
        If Mid(Text, 1, 1) = "." Then
            Text = "0" & Text
        End If
        If Not m_tech Is Nothing Then
            If m_tech.HasClCode(CLCode) Then
                m_tech.Item(CStr(CLCode)).Value = CustomTextBox1.Text
            End If
        End If
    End Sub

    Private Sub ParameterText_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Me.Height = 23
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' "." and "," are both read as the culture's decimal separator. With a "," culture, "2.5"
    ''' becomes "2,5", which parses as 2.5. Unparseable text returns 0 instead of throwing.
    ''' </summary>
    Public Function NumericValue() As Double

        Dim culture As CultureInfo = Application.CurrentCulture
        Dim newString As String
        newString = CustomTextBox1.Text
        newString = Replace(newString, ".", culture.NumberFormat.NumberDecimalSeparator)
        newString = Replace(newString, ",", culture.NumberFormat.NumberDecimalSeparator)
        Dim Number As Double = 0
        Try
            Number = CDbl(newString)
        Catch ex As Exception
            Number = 0
        End Try
        Return Number
    End Function
    ''' <summary>
    ''' Builds zero in the same fixed-decimal form that validation produces. For example, 3 trailing
    ''' digits gives "0.000", and 0 gives "0".
    ''' </summary>
    Private Sub SetText()
        If TrailingDigits > 0 Then
            Text = "0." & StrDup(TrailingDigits, "0")
        Else
            Text = "0"
        End If
    End Sub
End Class
