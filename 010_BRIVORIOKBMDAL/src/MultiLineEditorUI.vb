Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design

''' <summary>
''' Drop-down control shown by MultiLineStringEditor. The typed text is copied into MultiLineString
''' only on OK or Ctrl+Enter, so closing it any other way leaves the value that was passed in.
''' </summary>
Friend Class MultiLineEditorUI
    'This class is the User Control that is used to edit our multi-line string
#Region "Vars"
    'Used to close the dropdown 
    Dim propService As IWindowsFormsEditorService

    'Used to hold the initial string that is sent to us
    Private m_InitialMultiLineString As String

    'Holds the max characters allowed in our control
    Private m_MaxCharactersAllowed As Integer

    Private m_MultiLineString As String
#End Region

#Region "User Control overrides"
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        'This method prevents  the OK button from activating the parent's default button.
        'VS2005 onwards- Return to our text editor on hitting enter, esc works as buttons default key.
        'ESC properly closes popup editor.
        Select Case keyData
            ' Returning True marks a plain Enter as handled, so it never reaches a parent's
            ' default button. Every other key, Escape included, goes to the base handling.
            Case Keys.Enter : Return True
        End Select
        Return MyBase.ProcessDialogKey(keyData)
    End Function
#End Region

#Region "Properties"

    Public Property MaxCharactersAllowed() As Integer
        Get
            Return m_MaxCharactersAllowed
        End Get
        Set(ByVal value As Integer)
            m_MaxCharactersAllowed = value
            ' MaxLength only limits what the user types or pastes. A longer string set through
            ' Text is kept whole, and the remaining count then goes negative.
            TextBox1.MaxLength = m_MaxCharactersAllowed

            UpdateGUI()
        End Set
    End Property

    Public Property MultiLineString() As String
        Get
            Return m_MultiLineString
        End Get
        Set(ByVal value As String)
            Me.BackColor = Color.AliceBlue
            TextBox1.Text = value
            m_MultiLineString = value
            ' Puts the caret after the existing text instead of at the start.
            TextBox1.SelectionStart = TextBox1.Text.Length
        End Set
    End Property

    'Used to close the dropdown 
    Public Property EditorService() As System.Windows.Forms.Design.IWindowsFormsEditorService
        Get
            Return propService
        End Get
        Set(ByVal value As System.Windows.Forms.Design.IWindowsFormsEditorService)
            propService = value
        End Set
    End Property

#End Region

#Region "TextBox1 Events"

    Private Sub TextBox1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
                e.Handled = True
                e.SuppressKeyPress = True
                ' propService must be set through EditorService before any key arrives. Escape
                ' closes without copying TextBox1.Text, so the edit is dropped.
                propService.CloseDropDown()
            Case Keys.Enter
                ' ModifierKeys equals Keys.Control only when Ctrl alone is held, so
                ' Ctrl+Shift+Enter does not commit.
                If Control.ModifierKeys = Keys.Control Then
                    MultiLineString = TextBox1.Text
                    e.Handled = True
                    e.SuppressKeyPress = True
                    propService.CloseDropDown()
                End If
            Case Keys.A
                If Control.ModifierKeys = Keys.Control Then
                    TextBox1.SelectAll()
                End If
        End Select

    End Sub

    Private Sub MultiLineEditorUI_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub MultiLineEditorUI_PreviewKeyDown(sender As System.Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
    End Sub
    
#End Region

#Region "Private methods"
    Private Sub UpdateGUI()
        'Shows or hides the labels
        Label1.Visible = (TextBox1.Text = "")
        Label2.Visible = (TextBox1.Text = "")
        Label3.Visible = (TextBox1.Text = "")

        'Update the label that shows how many more characters the user has available
        LabelMaxChars.Text = (MaxCharactersAllowed - TextBox1.Text.Length).ToString & " characters remaining"
    End Sub


    'BUTTON CLICK EVENTS ==========================================
    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        UpdateGUI()
    End Sub

    Private Sub LinkLabelOK_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelOK.LinkClicked
        'The Ok Button
        MultiLineString = TextBox1.Text
        propService.CloseDropDown()
    End Sub

    Private Sub LinkLabelCancel_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCancel.LinkClicked
        'The Cancel Button
        propService.CloseDropDown()
    End Sub
#End Region

End Class
