''' <summary>
''' A text box that, unless told to ignore validation or set to the Text style, rewrites its
''' contents as a decimal number with exactly TrailingDigits digits after a "." separator.
''' Normalisation runs in ValidateText, which is called when the control loses focus, when it
''' validates, and whenever Text is assigned. Each path through ValidateText raises OnValidateValue
''' with Nothing as its event argument. NumericValue reads the stored text back as a Double,
''' converting the "." through the current culture's decimal separator.
''' </summary>
<Global.System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
<Global.System.ComponentModel.ToolboxItem(True)> _
Public Class ValidatedTextBox
	Inherits System.Windows.Forms.TextBox
    Public Delegate Sub OnValidateValueEventHandler(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event OnValidateValue As OnValidateValueEventHandler

	Private m_ToolTip As ToolTip
	Private m_Initialize As Boolean
    Private m_IgnoreValidation As Boolean = False
	Private m_ToolTipText As String
	''' <summary>
	''' Kept between 0 and 10 by the TrailingDigits setter.
	''' </summary>
	Private m_TrailingDigits As Integer = 4
	Private m_Style As Style = Style.Numeric
    Private m_AllowExpression As Boolean = True

	Enum Style
		Text
		Numeric
	End Enum
	Public Property IgnoreValidation() As Boolean
		Get
			Return m_IgnoreValidation
		End Get
		Set(ByVal Value As Boolean)
			m_IgnoreValidation = Value
		End Set
	End Property
	Public Property ToolTipText() As String
		Get
			Return m_ToolTipText
		End Get
		Set(ByVal Value As String)
			m_ToolTipText = Value
			' Relies on m_ToolTip, which only exists once the constructor has run.
			m_ToolTip.SetToolTip(Me, m_ToolTipText)
		End Set
	End Property
	Public Property TrailingDigits() As Integer
		Get
			Return m_TrailingDigits
		End Get
		Set(ByVal Value As Integer)
			' Out-of-range values are clamped, not rejected; for example, 12 becomes 10.
			If Value < 0 Then Value = 0
			If Value > 10 Then Value = 10
			m_TrailingDigits = Value
			' Changing the digit count discards the current value and resets the text to zero in
			' the new format.
			SetText()
		End Set
	End Property
	Public Property TextStyle() As Style
		Get
			Return m_Style
		End Get
		Set(ByVal Value As Style)
			m_Style = Value
		End Set
	End Property
	Public Overrides Property Text() As String
		Get
			Return MyBase.Text
		End Get
		Set(ByVal Value As String)
			MyBase.Text = Value
			' Any assignment to Text is normalised at once; internal writes go through MyBase.Text
			' so they do not re-enter here.
			ValidateText()
		End Set
	End Property
    Public Property AllowExpression() As Boolean
        Get
            Return m_AllowExpression
        End Get
        Set(ByVal Value As Boolean)
            m_AllowExpression = Value
        End Set
    End Property


	Public Sub New()
        MyBase.New()

		m_Initialize = True
        'This call is required by the Component Designer
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        SetText()
		m_ToolTip = New ToolTip()
		ValidateText()
        m_Initialize = False
	End Sub

	''' <summary>
	''' In Numeric style, the comma key is always swallowed and typed as "." instead, but only when
	''' the text has no "." yet.
	''' </summary>
	Private Sub NumericTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If IgnoreValidation Then
            Return
        End If
        If TextStyle = Style.Text Then
            Return
        End If

        Select Case e.KeyCode
			Case Keys.Oemcomma
				e.SuppressKeyPress = True
				If InStr(Text, ".") = 0 Then
					Me.SelectedText = "."
				End If


		End Select
	End Sub
	Private Sub ValidatedTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
		ValidateText()
	End Sub
	Private Sub NumericTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
		ValidateText()
	End Sub
	Friend Sub ValidateText()
        If IgnoreValidation Then
            RaiseEvent OnValidateValue(Me, Nothing)
        Else
            If AllowExpression Then
                ' When AllowExpression is set, text starting with "=" is left as typed.
                If Text.Length >= 1 AndAlso Mid(Text, 1, 1) = "=" Then
                    RaiseEvent OnValidateValue(Me, Nothing)
                    Return
                End If
            End If

            If TextStyle = Style.Text Then
                RaiseEvent OnValidateValue(Me, Nothing)
            Else
                If MyBase.Text = "" Then
                    MyBase.Text = "0"
                End If

                Dim CC1 As System.Globalization.CultureInfo = Application.CurrentCulture

                Dim CS As String = MyBase.Text
                ' Both "." and "," become the culture's decimal separator, so either one typed by
                ' the user parses.
                CS = Replace(CS, ".", CC1.NumberFormat.NumberDecimalSeparator)
                CS = Replace(CS, ",", CC1.NumberFormat.NumberDecimalSeparator)
                Dim b As Boolean = False
                Try
                    b = IsNumeric(CS)
                Catch ex As Exception

                End Try


                If Not b Then
                    MyBase.Text = "0"
                Else
                    MyBase.Text = CS
                End If

                Try
                    ' Rounds to TrailingDigits; CStr writes the culture separator, which the next
                    ' line turns back into ".".
                    MyBase.Text = CStr(CDec(Math.Round(CDbl(Text), TrailingDigits)))
                Catch ex As Exception

                End Try

                MyBase.Text = Replace(Text, ",", ".")


                ' Pads with zeros and then cuts to pos + TrailingDigits characters. With 2 digits,
                ' "5" becomes "5.00" becomes "5.00", and "3.14" becomes "3.1400" becomes "3.14".
                If TrailingDigits > 0 Then
                    If InStr(Text, ".") <> 0 Then
                        MyBase.Text = MyBase.Text & StrDup(TrailingDigits, "0")
                    Else
                        MyBase.Text = MyBase.Text & "." & StrDup(TrailingDigits, "0")
                    End If
                    Dim pos As Integer = InStr(Text, ".")
                    MyBase.Text = Mid(Text, 1, pos + TrailingDigits)

                Else
                    ' With zero digits, everything from the "." onward is dropped, so "7.9" first
                    ' rounds to "8" and keeps no fraction.
                    If InStr(Text, ".") <> 0 Then
                        Dim pos As Integer = InStr(Text, ".")
                        MyBase.Text = Mid(Text, 1, pos - 1)
                    End If
                End If


                If Mid(Text, 1, 1) = "." Then
                    MyBase.Text = "0" & MyBase.Text
                End If
                If Text = "-0.000000" Then
                    ' Only matches when TrailingDigits is 6. Assigning Text here runs ValidateText
                    ' again, which leaves "0.000000" unchanged and raises the event a second time.
                    Text = "0.000000"
                End If
                RaiseEvent OnValidateValue(Me, Nothing)
            End If
        End If
	End Sub
	Public Function NumericValue() As Double
        Dim CC1 As System.Globalization.CultureInfo = Application.CurrentCulture

        Dim CS As String = MyBase.Text
        CS = Replace(CS, ".", CC1.NumberFormat.NumberDecimalSeparator)
        CS = Replace(CS, ",", CC1.NumberFormat.NumberDecimalSeparator)


        Dim FieldValue As Double = 0
        Try
            If CS Is Nothing Then
                FieldValue = 0
            Else
                ' Text that cannot be parsed gives 0 rather than an exception.
                FieldValue = CDbl(CS)
            End If
        Catch ex As Exception
            FieldValue = 0
        End Try


        Return FieldValue
	End Function
	''' <summary>
	''' Writes zero in the current format; for example, with 3 digits it writes "0.000".
	''' </summary>
	Private Sub SetText()
		If TrailingDigits > 0 Then
			MyBase.Text = "0." & StrDup(TrailingDigits, "0")
		Else
			MyBase.Text = "0"
		End If
	End Sub
End Class
