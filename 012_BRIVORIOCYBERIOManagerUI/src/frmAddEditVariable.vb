''' <summary>
''' Dialog for adding or editing a variable that belongs to a Key. The constructor fills the text
''' boxes from the given name and default value, and the caller sets EditMode before showing the
''' form. On an OK close the input is checked against the rules and against the key's existing
''' variables. Only a successful check writes the trimmed text back into VariableName and
''' VariableDefaultValue for the caller to read.
''' </summary>
Friend Class frmAddEditVariable


    ''' <summary>
    ''' Its Id limits the duplicate-name lookups to variables of the same key.
    ''' </summary>
    Private m_key As KBMDAL.Collections.PartsFeaturesProcesses.Key
    ''' <summary>
    ''' Until an OK close succeeds, the properties keep the values passed in; in edit mode,
    ''' VariableName therefore still holds the old name during validation.
    ''' </summary>
    Friend Sub New(ByVal oKey As KBMDAL.Collections.PartsFeaturesProcesses.Key, ByVal VariableName As String, ByVal VariableDefaultValue As String)
        InitializeComponent()
        m_key = oKey
        Me.VariableName = VariableName
        TextBoxName.Text = Me.VariableName
        Me.VariableDefaultValue = VariableDefaultValue
        TextBoxDefaultValue.Text = Me.VariableDefaultValue

    End Sub

    Private m_EditMode As Boolean
    ''' <summary>
    ''' Gets/Sets whether or not we are editing an existing variable .
    ''' </summary>
    Friend Property EditMode() As Boolean
        Get
            Return m_EditMode
        End Get
        Set(ByVal value As Boolean)
            m_EditMode = value
        End Set
    End Property
    Private m_VariableName As String
    ''' <summary>
    ''' Gets/Sets the returned variable Name.
    ''' </summary>
    Friend Property VariableName() As String
        Get
            Return m_VariableName
        End Get
        Set(ByVal value As String)
            m_VariableName = value
        End Set
    End Property
    Private m_VariableDefaultValue As String
    ''' <summary>
    ''' Gets/Sets the returned variable DefaultValue.
    ''' </summary>
    Friend Property VariableDefaultValue() As String
        Get
            Return m_VariableDefaultValue
        End Get
        Set(ByVal value As String)
            m_VariableDefaultValue = value
        End Set
    End Property
    Private Sub frmAddEditVariable_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The name "name" is reserved, compared after trimming and without regard to case, so
            ' " Name " is rejected; this check runs before the empty-name test.
            If LCase(TextBoxName.Text.Trim) = "name" Then
                MessageBox.Show(My.Resources.String89, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            If TextBoxName.Text.Trim = "" Then
                MessageBox.Show(My.Resources.String9, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            ' Adding requires a non-empty default value and a name no other variable of this key
            ' uses; that name match is trimmed but case-sensitive, so "Width" and "width" do not
            ' clash.
            If EditMode = False Then
                If TextBoxDefaultValue.Text = "" Then
                    MessageBox.Show(My.Resources.String90, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                Dim Vars As New KBMDAL.Collections.PartsFeaturesProcesses.Variables
                Vars.FillByKeyId(m_key.Id)
                Dim Var As KBMDAL.Collections.PartsFeaturesProcesses.Variable
                For Each Var In Vars
                    If Var.Name.Trim = TextBoxName.Text.Trim Then
                        MessageBox.Show(My.Resources.String91, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                Next
            End If
            ' When editing, the duplicate check runs only if the name changed, ignoring case; for
            ' example, renaming "Depth" to "depth" skips it, which also keeps the variable from
            ' matching its own stored name.
            If EditMode AndAlso LCase(VariableName.Trim).Equals(LCase(TextBoxName.Text.Trim)) = False Then
                Dim Vars As New KBMDAL.Collections.PartsFeaturesProcesses.Variables
                Vars.FillByKeyId(m_key.Id)
                Dim Var As KBMDAL.Collections.PartsFeaturesProcesses.Variable
                For Each Var In Vars
                    If Var.Name.Trim = TextBoxName.Text.Trim Then
                        MessageBox.Show(My.Resources.String91, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                Next
            End If
            ' The returned properties are overwritten only after every check has passed.
            VariableName = TextBoxName.Text.Trim
            VariableDefaultValue = TextBoxDefaultValue.Text.Trim
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' Any close other than OK is reported to the caller as Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

End Class
