' Adapts the base technology handler for the defaults editor. Expression debugging only shows an
' information message. An expression typed outside the properties dialog is stored as a plain
' value. Any modified item is restyled as a knowledge-base default.
Imports EspritConstants

Public Class DefaultTechHandler
  Inherits BRIVORIO.TechEditor.DefaultTechHandler

  Sub New(ByRef Basetech As ValvaFen.Technology, ByVal isedit As Boolean)
    MyBase.New(Basetech, isedit)
  End Sub

  Public Overrides Sub ExpressionDebug(ByVal Clcode As Integer, ByVal Expr As String, ByRef ValidExpression As Boolean)

    MessageBox.Show(My.Resources.String468, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)

  End Sub

  Public Overrides Sub OnExpression(ByVal ClCode As Integer, ByVal bFromPropertiesDlg As Boolean, ByVal CurrentValue As Object, ByVal CurrentExpr As String, ByVal NewExpr As String)

    NewExpr = NewExpr.TrimStart()
    ' Outside the properties dialog, the trimmed text becomes the value and the expression is
    ' cleared. From the dialog, text over 250 characters is rejected with an error and nothing is
    ' stored.
    If bFromPropertiesDlg = False Then
      EditTechnology.Item(ClCode).Expression = ""
      EditTechnology.Item(ClCode).Value = NewExpr
    Else
      If Len(NewExpr) > 250 Then
        MessageBox.Show(My.Resources.String71, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
      Else
        EditTechnology.Item(ClCode).Expression = NewExpr
      End If
    End If

  End Sub

  Public Overrides Sub OnModify(ByVal ClCode As Integer, ByVal byUser As Boolean)

    ' Read before Source is overwritten, so a user edit of an item from cutting-tool data still
    ' reaches DoModify.
    Dim wasCuttingToolData As Boolean = (EditTechnology.Item(ClCode).Source = espTechItemSourceType.eTechSourceCuttingToolData)
    EditTechnology.Item(ClCode).Source = espTechItemSourceType.eTechSourceKBDefault
    EditTechnology.Item(ClCode).Background = CType(ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceKBDefaultsBackColor), UInt32)
    EditTechnology.Item(ClCode).Foreground = CType(ColorTranslator.ToWin32(CYBERIOSettings.Colors.TechSourceKBDefaultsForeColor), UInt32)
    If byUser = True AndAlso wasCuttingToolData Then
      UTechnoProvider.DoModify(ClCode)
    End If

  End Sub

  Public Overrides Property espDocument() As Object
    Get
      Return Nothing
    End Get
    Set(ByVal Value As Object)
    End Set
  End Property

End Class
