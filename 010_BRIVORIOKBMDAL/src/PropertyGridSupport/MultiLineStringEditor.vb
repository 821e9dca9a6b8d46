Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design

Namespace PropertyGridSupport
''' <summary>
''' Drop-down property-grid editor for string values. One MultiLineEditorUI instance is kept and
''' reused for every edit.
''' </summary>
Public Class MultiLineStringEditor
    Inherits UITypeEditor
    'Class to emable user controls from the Property Grid

#Region "Vars"
    Private service As IWindowsFormsEditorService
    Private m_UIEditor As BRIVORIO.KBMDAL.MultiLineEditorUI
#End Region

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, _
            ByVal provider As IServiceProvider, ByVal value As Object) As Object
        'It is in this method where you actually create your UI object and perform the operations you need to get a value from it

        'make sure that this is actually a Property that has our custom attribute on it
        If (context IsNot Nothing) AndAlso (context.Instance IsNot Nothing) AndAlso (provider IsNot Nothing) Then

            'Get the Editor Service
            service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            If service IsNot Nothing Then

                'Needed to close the dropdown
                Dim objBC As IWindowsFormsEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

                'create the UI editor if it doesn't exist
                If m_UIEditor Is Nothing Then
                    ' Created only once. Each edit sets MultiLineString before the control is
                    ' shown, which replaces any text left from the last edit.
                    m_UIEditor = New MultiLineEditorUI
                End If

                'Get the Max Characters Allowed (optional attribute)
                Dim intMaxCharsAllowed As Integer = -1

                ' If the attribute is missing, this lookup yields no attribute object and the
                ' member access throws. The edit then stops in the Catch below.
                Try
                    'Need the MultiLineMaxCharacters Attribute on a property in order to access this code
                    intMaxCharsAllowed = CType(context.PropertyDescriptor.Attributes.Item(GetType(MultiLineMaxCharacters)), MultiLineMaxCharacters).MaxCharactersAllowed

                Catch ex As System.Exception
                    'missing the Attribute MultiLineMaxCharacters
                    MessageBox.Show("Property " & context.PropertyDescriptor.Name & " must assign the MultiLineMaxCharacters attribute", Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Returning the incoming value leaves the property unchanged.
                    Return value
                End Try

                'Assign Services
                m_UIEditor.EditorService = objBC

                'Set the attribute for Max Characters Allowed
                m_UIEditor.MaxCharactersAllowed = intMaxCharsAllowed

                'Assign the given String to the UsedControl
                m_UIEditor.MultiLineString = CStr(value)

                'Display the UserControl
                objBC.DropDownControl(m_UIEditor)

                'Assign the String that the UserControl returns  
                Try
                    ' DropDownControl blocks until CloseDropDown is called, so this reads either
                    ' the committed text or the text set before showing.
                    value = m_UIEditor.MultiLineString
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Return value
                End Try

                Return value
            End If
        End If

        ' Without a context, instance, provider or editor service, no UI is shown and the value
        ' comes back untouched.
        Return value

    End Function

#Region "GetEditStyle Method"
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' DropDown makes the grid show an arrow button that opens the control under the property.
        Return UITypeEditorEditStyle.DropDown
    End Function
#End Region


End Class
End Namespace
