' Connects technology editing for process technologies to parameter expressions: a blank
' expression reverts a parameter to default source, and a non-blank one marks it as a
' knowledge-base step, each with its own colours from the settings. OnExpression applies
' expression text typed by the user. OnModify rebuilds the expression text from a changed value.
' Both use the same source and colour rules, and OnModify can pass the change to UTechnoProvider.
Imports EspritConstants

Public Class ProcessTechHandler
    Inherits BRIVORIO.TechEditor.DefaultTechHandler

    ''' <summary>
    ''' Sets the edit type to process technology after the base constructor has stored the
    ''' technology and the edit flag.
    ''' </summary>
    Public Sub New(ByRef Basetech As ValvaFen.Technology, ByVal isedit As Boolean)
        MyBase.New(Basetech, isedit)

        TechEditType = espTechEditType.espTechEditTypeProcessTechnology

    End Sub

    ''' <summary>
    ''' This handler has no document: the getter returns Nothing and the setter discards its value.
    ''' </summary>
    Public Overrides Property espDocument() As Object
        Get
            Return Nothing
        End Get
        Set(ByVal value As Object)

        End Set
    End Property

    ''' <summary>
    ''' Does not evaluate the expression; it only shows an information message.
    ''' </summary>
    Public Overrides Sub ExpressionDebug(ByVal Clcode As Integer, ByVal Expr As String, ByRef ValidExpression As Boolean)

        MessageBox.Show(My.Resources.String468, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Public Overrides Sub OnExpression(ByVal ClCode As Integer, ByVal bFromPropertiesDlg As Boolean, ByVal CurrentValue As Object, ByVal CurrentExpr As String, ByVal NewExpr As String)
        ' Trimming changes only the local copy, since NewExpr is passed ByVal.
        NewExpr = NewExpr.TrimStart

        ' The 250-character limit is checked after trimming, and a longer expression is rejected
        ' before any parameter is touched.
        If Len(NewExpr) > 250 Then
            MessageBox.Show(My.Resources.String71, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        EditTechnology(CStr(ClCode)).Expression = NewExpr

        If bFromPropertiesDlg Then
            ' The value may not accept expression text, for example a numeric parameter given a
            ' formula; the error is ignored and the expression set above is kept.
            Try
                EditTechnology(CStr(ClCode)).Value = NewExpr
            Catch ex As Exception
            End Try
        End If

        If (NewExpr <> "") Then
            EditTechnology(CStr(ClCode)).Source = espTechItemSourceType.espTechKBStep
            EditTechnology(CStr(ClCode)).Background = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceKBStepBackColor)
            EditTechnology(CStr(ClCode)).Foreground = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceKBStepForeColor)
        Else
            EditTechnology(CStr(ClCode)).Source = espTechItemSourceType.espTechDefault
            EditTechnology(CStr(ClCode)).Background = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceUserBackColor)
            EditTechnology(CStr(ClCode)).Foreground = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceUserForeColor)
        End If
    End Sub

    Public Overrides Sub OnModify(ByVal ClCode As Integer, ByVal byUser As Boolean)
        Dim kv As String

        ' Derives the expression from the value's runtime type. VB converts True to -1, so a
        ' Boolean gives "-1" or "0". A number such as 2.5 formats as "2.500000", or "2,500000"
        ' under a comma-decimal culture, which the Replace turns back into "2.500000".
        Select Case VarType(EditTechnology(CStr(ClCode)).Value)
            Case VariantType.Boolean
                EditTechnology(CStr(ClCode)).Expression = CInt(EditTechnology(CStr(ClCode)).Value).ToString()
            Case VariantType.Integer, VariantType.Double, VariantType.Single, VariantType.Byte, VariantType.Long
                kv = Format(EditTechnology(CStr(ClCode)).Value, "###0.000000")
                EditTechnology(CStr(ClCode)).Expression = Replace(kv, ",", ".")
            Case VariantType.String
                EditTechnology(CStr(ClCode)).Expression = CStr(EditTechnology(CStr(ClCode)).Value)
            Case Else
                Try
                    ' Any other type, Decimal included, is quoted as a string literal; a value
                    ' that cannot convert leaves the old expression.
                    EditTechnology(CStr(ClCode)).Expression = """" & CStr(EditTechnology(CStr(ClCode)).Value) & """"
                Catch ex As Exception
                End Try


        End Select

        ' Promotes every calculated parameter that has an expression, not only the modified one.
        For Each p As ValvaFen.Parameter In EditTechnology
            If p.Source = espTechItemSourceType.espTechObjectCalculated AndAlso p.Expression <> "" Then
                p.Source = espTechItemSourceType.espTechKBStep
                p.Background = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceKBStepBackColor)
                p.Foreground = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceKBStepForeColor)
            End If
        Next

        ' An empty string value yields an empty expression here, which sends the parameter back to
        ' default source.
        If EditTechnology(CStr(ClCode)).Expression <> "" Then
            EditTechnology(CStr(ClCode)).Source = espTechItemSourceType.espTechKBStep
            EditTechnology(CStr(ClCode)).Background = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceKBStepBackColor)
            EditTechnology(CStr(ClCode)).Foreground = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceKBStepForeColor)
        Else
            EditTechnology(CStr(ClCode)).Source = espTechItemSourceType.espTechDefault
            EditTechnology(CStr(ClCode)).Background = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceUserBackColor)
            EditTechnology(CStr(ClCode)).Foreground = ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceUserForeColor)
        End If

        If byUser Then
            'wenn schon im CYBERIODoc, dann Parameter ändern, sonst nur speichern wenn die TechEd als ganzes gespeichert wird
            If EditTechnology(CStr(ClCode)).Source = espTechItemSourceType.espTechKBStep Then UTechnoProvider.DoModify(ClCode)
        End If

    End Sub

End Class
