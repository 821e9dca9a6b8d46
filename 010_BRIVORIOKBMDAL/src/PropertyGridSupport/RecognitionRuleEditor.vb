' Hands a property's string value from the property grid to a rule expression builder and writes
' back whatever text the builder returns. EditValue does this only when the context, its instance,
' the service provider and a Windows Forms editor service are all present; otherwise it returns
' the value unchanged. GetEditStyle marks the editor as modal, so the grid offers a button that
' opens it.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports BRIVORIO.CYBERIORuleProcessor

Namespace PropertyGridSupport
Public Class RecognitionRuleEditor
    Inherits UITypeEditor


#Region "Vars"
    Private service As IWindowsFormsEditorService

    ''' <summary>
    ''' Created on the first edit and then reused for later edits made through the same editor
    ''' instance.
    ''' </summary>
    Private m_RuleProc As BRIVORIO.CYBERIORuleProcessor.ExpressionBuilder
#End Region


    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, _
            ByVal provider As IServiceProvider, ByVal value As Object) As Object

        'make sure that this is actually a Property that has our custom attribute on it
        If (context IsNot Nothing) AndAlso (context.Instance IsNot Nothing) AndAlso (provider IsNot Nothing) Then

            'Get the Editor Service
            service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            ' Without an editor service, such as outside a hosting grid, no builder is opened and
            ' the value passes through untouched.
            If service IsNot Nothing Then
                'create the UI editor if it doesn't exist
                If m_RuleProc Is Nothing Then
                    m_RuleProc = New BRIVORIO.CYBERIORuleProcessor.ExpressionBuilder
                End If

                'Edit the rule expression
                Dim newExpression As String = m_RuleProc.EditExpression(CStr(value))

                Try
                    ' A Nothing result from the builder becomes an empty string, so the property
                    ' receives "" rather than Nothing.
                    If newExpression Is Nothing Then newExpression = ""
                    value = newExpression
                Catch ex As Exception
                End Try

                Return value
            End If
        End If

        Return value
    End Function

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function
End Class
End Namespace
