' Shows a dialog for adding or editing one code item, which is either an enum item, a method or a
' property. The constructor copies the item's name, help strings, code and type into the controls.
' The OK handler rejects a blank name or a name that matches another item in the collection,
' ignoring case. When the name passes, it writes the control values back into that same item
' object and closes with OK, so the caller reads the result from the object it passed in.
Option Strict On
Option Explicit On 

Imports BRIVORIO.CYBERIORuleProcessor.Rules.Constants
Imports BRIVORIO.CYBERIORuleProcessor.Rules
Friend Class frmAddEditCodeNode

    Private bEditMode As Boolean

#Region "Private member variables"
    Private m_CodeItem As CodeItem

    Private m_CodeItems As CodeItems
#End Region

    ''' <summary>
    ''' The collection is used only for the duplicate-name check, and edits land on oCodeItem
    ''' itself.
    ''' </summary>
    Sub New(ByRef oCodeItem As CodeItem, ByVal oCodeitems As CodeItems, ByVal IsEdit As Boolean)
        InitializeComponent()

        'set the form caption
        bEditMode = IsEdit
        Me.m_CodeItem = oCodeItem
        Me.m_CodeItems = oCodeitems
        If IsEdit Then
            Me.Text = Strings("String1")
            ' In edit mode the user can change every field except the type.
            ComboBoxCodeType.Enabled = False
        Else
            Me.Text = Strings("String2")
        End If
        'populate the code type combo box
        ComboBoxCodeType.Items.Add(Strings("String3"))
        ComboBoxCodeType.Items.Add(Strings("String4"))
        ComboBoxCodeType.Items.Add(Strings("String5"))
        With m_CodeItem
            Me.TextBoxName.Text = .Name
            Me.TextBoxHelpString1.Text = .HelpString1
            Me.TextBoxHelpString2.Text = .HelpString2
            Me.TextBoxCode.Text = .Code
            Select Case .CodeItemType
                Case CodeItemType.PropertyCodeItem
                    ComboBoxCodeType.SelectedIndex = 2
                Case CodeItemType.MethodCodeItem
                    ComboBoxCodeType.SelectedIndex = 1
                Case CodeItemType.EnumItemCodeitem
                    ComboBoxCodeType.SelectedIndex = 0
            End Select
        End With

    End Sub

    Public Property CodeItem() As CodeItem
        Get
            Return m_CodeItem
        End Get
        Set(ByVal Value As CodeItem)
            m_CodeItem = Value
        End Set
    End Property
    Public Property CodeItems() As CodeItems
        Get
            Return m_CodeItems
        End Get
        Set(ByVal Value As CodeItems)
            m_CodeItems = Value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim oCodeItem As CodeItem
        ' The name as it is saved, lowercased for the comparisons below.
        Dim NewName As String = Me.TextBoxName.Text.Trim.ToLower
        If NewName = "" Then
            MessageBox.Show(Strings("BlankNameError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Resetting the result to None keeps the dialog open so the user can correct the name.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Return
        End If
        If bEditMode = True Then 'check for duplicate names when editing an existing code item
            ' Without this guard an unchanged name would match the item itself. For example,
            ' renaming "Foo" to "FOO" skips the scan, while renaming it to "Bar" when "bar" exists
            ' fails.
            If NewName <> Me.CodeItem.Name.ToLower Then 'Only check for duplicate if the name has changed
                For Each oCodeItem In CodeItems
                    If oCodeItem.Name.ToLower.Equals(NewName) Then
                        MessageBox.Show(Strings("DuplicateClassNameError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Return
                    End If
                Next
            End If
        Else 'check for duplicate names when creating a new item
            For Each oCodeItem In Me.CodeItems
                If oCodeItem.Name.ToLower.Equals(NewName) Then
                    MessageBox.Show(Strings("DuplicateClassNameError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Return
                End If
            Next
        End If

        With Me.CodeItem
            ' The name keeps the user's casing, and only the name and code are trimmed.
            .Name = Me.TextBoxName.Text.Trim
            .Code = Me.TextBoxCode.Text.Trim
            .HelpString1 = Me.TextBoxHelpString1.Text
            .HelpString2 = Me.TextBoxHelpString2.Text
            ' If no entry is selected, the index is -1, no case matches, and the item keeps its
            ' previous type.
            Select Case ComboBoxCodeType.SelectedIndex
                Case 0
                    .CodeItemType = CodeItemType.EnumItemCodeitem
                Case 1
                    .CodeItemType = CodeItemType.MethodCodeItem
                Case 2
                    .CodeItemType = CodeItemType.PropertyCodeItem
            End Select
        End With

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmAddEditCodeNode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
