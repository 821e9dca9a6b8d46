' Builds a single-line expression of at most 250 characters in TextBox1 from typed text, toolbar
' snippets and code items picked from two trees. The left tree holds folders (RuleModule) with
' class and enum modules (CodeModule) under them; the right tree lists the items (CodeItem) of the
' selected module. Nodes are created and removed only by the m_RuleModules event handlers and the
' Add*Node helpers, and each model object and its node point at each other through their Tag
' properties, which the delete handlers and selection code rely on. Folder and class edits go
' through the model collections so their events keep the trees in step, while modules flagged
' ESPRITCodeModule get read-only menus. A timer polls the text box to enable toolbar buttons, and
' the Expression property carries the value in and out of the dialog.
Imports System.ComponentModel
Imports System.Windows.Forms

Friend Class frmExpressionEditor
    ''' <summary>
    ''' Last assigned or accepted expression with all line breaks removed; Reset restores the text
    ''' box from it, and only OK writes the text box back into it.
    ''' </summary>
    Private m_Expression As String
    Private WithEvents m_RuleModules As CYBERIORuleProcessor.Rules.RuleModules
    ''' <summary>
    ''' One limit shared by MaxLength, the remaining-characters label, the OK check and AddCode's
    ''' truncation; it is also reused as the timer interval in milliseconds.
    ''' </summary>
    Private Const MaxExpLength As Integer = 250
    ''' <summary>
    ''' Polls the text box and method tree, because TextBox raises no event when its selection or
    ''' undo state changes.
    ''' </summary>
    Private WithEvents m_GuiTimer As Timer
    Private m_UserCategoryId As Integer
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Control.CheckForIllegalCrossThreadCalls = False
        ' Sorted by node text, so nodes added in any order by the model events appear
        ' alphabetically.
        TreeViewClasses.Sorted = True
        TreeViewMethods.Sorted = True
        ' The interval comes from MaxExpLength, so the toolbar state is refreshed every 250 ms and
        ' can lag the text box by up to one tick.
        m_GuiTimer = New System.Windows.Forms.Timer
        With m_GuiTimer
            .Enabled = True
            .Interval = MaxExpLength
            .Start()
        End With
        LabelHelp1.Text = ""
        LabelHelp2.Text = ""

        ' MaxLength only limits what the user types; text assigned in code (Expression, file open,
        ' inserted snippets) can still exceed 250, which is why SetGUI and the OK button check the
        ' length again.
        TextBox1.MaxLength = MaxExpLength

        InitTree()


    End Sub

    ''' <summary>
    ''' Rebuilds both trees from a freshly loaded model; it is called once from the constructor and
    ''' again by the Refresh menu item.
    ''' </summary>
    Sub InitTree()
        Try

            ' BeginUpdate is paired with the EndUpdate calls after the Try block, so drawing
            ' resumes even when loading throws.
            TreeViewClasses.BeginUpdate()
            TreeViewMethods.BeginUpdate()

            TreeViewClasses.Nodes.Clear()
            TreeViewMethods.Nodes.Clear()

            ' This method adds no nodes itself; the node count checked below comes from the event
            ' handlers running while the new collection loads.
            m_RuleModules = New CYBERIORuleProcessor.Rules.RuleModules
            m_RuleModules.LoadAllObjects()


            If TreeViewClasses.Nodes.Count > 0 Then
                ' Selecting the first folder raises AfterSelect, which refills the method tree
                ' through RefreshCodeTree.
                TreeViewClasses.SelectedNode = TreeViewClasses.Nodes(0)
            End If
        Catch ex As Exception
            ' A load error is only shown; whatever nodes were added before the failure stay in the
            ' trees.
            MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        TreeViewClasses.EndUpdate()
        TreeViewMethods.EndUpdate()
    End Sub

    ''' <summary>
    ''' Joined with a literal backslash, so a CurrentPath that already ends in one yields a doubled
    ''' separator.
    ''' </summary>
    ReadOnly Property DataPath() As String
        Get
            Return EspritInfo.CurrentPath & "\Prog\ExpressionBuilder.xml"
        End Get
    End Property

    ''' <summary>
    ''' The setter cleans the value and pushes it into the text box, while the getter returns the
    ''' stored copy rather than the current text box contents.
    ''' </summary>
    Property Expression() As String
        Get
            Return m_Expression
        End Get
        Set(ByVal Value As String)
            m_Expression = Value
            ' CRLF pairs are removed before lone CR and LF, so every break disappears without
            ' adding spaces: "A" & vbCrLf & "B" becomes "AB". The value is not cut to
            ' MaxExpLength.
            m_Expression = Replace(m_Expression, vbCrLf, "")
            m_Expression = Replace(m_Expression, vbCr, "")
            m_Expression = Replace(m_Expression, vbLf, "")

            TextBox1.Text = m_Expression
            ' Called directly because assigning unchanged text raises no TextChanged, and the
            ' counter must still be refreshed.
            SetGUI()
        End Set
    End Property

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Text longer than the limit can only come from code paths such as file open or tree
        ' snippets; DialogResult None keeps the dialog open so the user can shorten it.
        If TextBox1.Text.Length > MaxExpLength Then
            MessageBox.Show(Strings("StringLengthError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' Going through the property strips line breaks from the accepted text before the
            ' caller reads it.
            Expression = TextBox1.Text
            Me.Close()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the last assigned or accepted expression, discarding typing done since then.
    ''' </summary>
    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        TextBox1.Text = Expression
    End Sub

    ''' <summary>
    ''' Enter is swallowed; SuppressKeyPress also stops the KeyPress, so no line break reaches the
    ''' text and the expression stays on one line.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If

    End Sub

    ''' <summary>
    ''' Inserts Code at the caret, replacing any selection, then enforces the 250-character limit on
    ''' the whole text. If the result is longer, Mid(…, 1, 250) keeps only the first 250 characters,
    ''' so the excess is cut from the end of the text, not from the inserted snippet. Assigning Text
    ''' moves the caret, so it is restored from CaretPos and clamped with Math.Min: a caret at 260
    ''' becomes 250.
    ''' </summary>
    Private Sub AddCode(ByVal Code As String)
        TextBox1.SelectedText = Code
        Dim CaretPos As Integer = TextBox1.SelectionStart
        TextBox1.Text = Mid(TextBox1.Text, 1, MaxExpLength)
        TextBox1.SelectionStart = Math.Min(CaretPos, TextBox1.Text.Length)
    End Sub

    ''' <summary>
    ''' All 15 numbered toolbar buttons share this handler and carry their snippet in Tag; CStr of a
    ''' missing Tag gives "", which still replaces (removes) any selected text.
    ''' </summary>
    Private Sub ToolStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        ToolStripButton1.Click, ToolStripButton10.Click, ToolStripButton11.Click, ToolStripButton12.Click, ToolStripButton13.Click, ToolStripButton14.Click, ToolStripButton15.Click, ToolStripButton2.Click, ToolStripButton3.Click, ToolStripButton4.Click, ToolStripButton5.Click, ToolStripButton6.Click, ToolStripButton7.Click, ToolStripButton8.Click, ToolStripButton9.Click

        Dim TS As ToolStripButton = sender
        AddCode(CStr(TS.Tag))
    End Sub

    ''' <summary>
    ''' Shows the characters left and colours the label when over the limit: 260 characters shows
    ''' "-10" on LightCoral, 250 shows "0" on MintCream.
    ''' </summary>
    Private Sub SetGUI()
        LabelMaxChars.Text = (MaxExpLength - TextBox1.Text.Length).ToString & " " & Strings("CharsRemaining")
        If TextBox1.Text.Length > MaxExpLength Then
            LabelMaxChars.BackColor = Color.LightCoral
        Else
            LabelMaxChars.BackColor = Color.MintCream
        End If

    End Sub

    ''' <summary>
    ''' When the caret lands inside a "&lt;&lt;…&gt;&gt;" placeholder, selects the whole placeholder
    ''' with its brackets so typing replaces it. SelectionStart is 0-based and Mid is 1-based, so
    ''' Mid(E, C, 2) reads the character before and after caret position C. The backward scan gives
    ''' up on "&gt;&gt;" (the caret follows a closed placeholder) and the forward scan gives up on
    ''' "&lt;&lt;". For "a&lt;&lt;x&gt;&gt;b" with the caret at 3, "&lt;&lt;" is found at C=2 giving
    ''' P1=1, and "&gt;&gt;" at C=5 giving P2=6, so 5 characters "&lt;&lt;x&gt;&gt;" are selected.
    ''' </summary>
    Private Sub SetSelection()
        Dim I As Integer = TextBox1.SelectionStart
        Dim C As Integer
        Dim S As String
        Dim P2 As Integer
        Dim WLen As Integer
        Dim P1 As Integer
        Dim E As String

        E = TextBox1.Text

        Try
            C = I
            While C >= 1
                S = Mid(E, C, 2)
                If S = ">>" Then Exit Sub
                If S = "<<" Then
                    P1 = C - 1
                    Exit While
                End If
                C -= 1
            End While
            C = I
            While C <= Len(E)
                S = Mid(E, C, 2)
                If S = "<<" Then Exit Sub
                If S = ">>" Then
                    P2 = C + 1
                    Exit While
                End If
                C += 1
            End While

            ' P1 and P2 stay 0 when no marker is found, so a missing closing ">>" makes P2 not
            ' exceed P1 and nothing is selected.
            If P2 > P1 Then
                WLen = P2 - P1
            Else
                Exit Sub
            End If

            TextBox1.SelectionStart = P1
            TextBox1.SelectionLength = WLen
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Click fires after the caret has moved, so SetSelection sees the clicked position.
    ''' </summary>
    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        SetSelection()
    End Sub

    ''' <summary>
    ''' Keeps the counter in step with every change, including typing, Clear, file loads and snippet
    ''' insertion.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        SetGUI()
    End Sub

    ''' <summary>
    ''' Adds a top-level folder node and links both ways: RM.Tag holds the node for later removal,
    ''' and the node's Tag holds RM for the selection helpers. The folder icon is swapped by the
    ''' expand and collapse handlers.
    ''' </summary>
    Private Function AddRuleModuleNode(ByVal RM As Rules.RuleModule, ByVal bSelect As Boolean, ByVal bEnsureVisible As Boolean) As TreeNode
        Dim xNode As New TreeNode
        RM.Tag = xNode
        With xNode
            .Text = RM.Name
            .Tag = RM
            .SelectedImageKey = "closedfolder"
            .ImageKey = "closedfolder"
        End With
        TreeViewClasses.Nodes.Add(xNode)
        If bSelect = True Then TreeViewClasses.SelectedNode = xNode
        If bEnsureVisible = True Then xNode.EnsureVisible()

        Return xNode

    End Function


    ''' <summary>
    ''' Adds a flat node to the method tree, linked both ways through Tag like the folder node; the
    ''' icon key follows CodeItemType, and any other type gets "unknown".
    ''' </summary>
    Private Function AddCodeItemNode(ByVal CI As CYBERIORuleProcessor.Rules.CodeItem, ByVal bSelect As Boolean, ByVal bEnsureVisible As Boolean) As TreeNode
        Dim xNode As New TreeNode
        With xNode
            .Text = CI.Name
            .Tag = CI
            CI.Tag = xNode

            Dim X As String = ""

            Select Case CI.CodeItemType
                Case CYBERIORuleProcessor.Rules.Constants.CodeItemType.EnumItemCodeitem
                    X = "enumitem"
                Case CYBERIORuleProcessor.Rules.Constants.CodeItemType.MethodCodeItem
                    X = "method"
                Case CYBERIORuleProcessor.Rules.Constants.CodeItemType.PropertyCodeItem
                    X = "property"
            End Select
            If X = "" Then X = "unknown"
            .SelectedImageKey = X
            .ImageKey = X
        End With
        TreeViewMethods.Nodes.Add(xNode)
        If bSelect = True Then TreeViewClasses.SelectedNode = xNode
        If bEnsureVisible = True Then xNode.EnsureVisible()

        Return xNode
    End Function

    ''' <summary>
    ''' Places a class or enum node under the folder node whose text matches the name of the
    ''' module's owning folder (CM.Parent.Parent), ignoring case. The loop does not stop at the
    ''' first match, so with two folder names differing only in case the later node wins. With no
    ''' matching folder node it returns Nothing, creates nothing and leaves CM.Tag unset.
    ''' </summary>
    Private Function AddCodeModuleNode(ByVal CM As Rules.CodeModule, ByVal bSelect As Boolean, ByVal bEnsureVisible As Boolean) As TreeNode
        Dim myParentNode As TreeNode = Nothing

        For Each xParentNode As TreeNode In TreeViewClasses.Nodes
            If xParentNode.Text.ToLower.Equals(CM.Parent.Parent.Name.ToLower) Then
                myParentNode = xParentNode
            End If
        Next

        If myParentNode Is Nothing Then

            Return Nothing

        Else
            Dim xNode As New TreeNode
            Dim X As String = ""

            CM.Tag = xNode

            With xNode
                .Text = CM.Name
                .Tag = CM
                Select Case CM.ModuleType
                    Case Rules.Constants.CodeModuleType.ClassModuleType
                        X = "class"
                    Case Rules.Constants.CodeModuleType.EnumModuleType
                        X = "enum"
                End Select
                If X = "" Then X = "unknown"
                .SelectedImageKey = X
                .ImageKey = X
            End With
            myParentNode.Nodes.Add(xNode)
            If bSelect = True Then TreeViewClasses.SelectedNode = xNode
            If bEnsureVisible = True Then xNode.EnsureVisible()

            Return xNode
        End If

    End Function

    ''' <summary>
    ''' Only folder nodes have children in this tree, so only they expand and switch to the
    ''' open-folder icon; BeforeCollapse switches them back.
    ''' </summary>
    Private Sub TreeViewClasses_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewClasses.AfterExpand
        e.Node.SelectedImageKey = "openfolder"
        e.Node.ImageKey = "openfolder"
    End Sub

    ''' <summary>
    ''' Validates a folder or class rename started by the Rename menu item. A Nothing label means
    ''' the edit was cancelled; a blank name or one already in the owner's collection is rejected
    ''' with CancelEdit, which restores the old text. LabelEdit is switched off on every path, so
    ''' labels are only editable through the menu.
    ''' </summary>
    Private Sub TreeViewClasses_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeViewClasses.AfterLabelEdit

        If e.Node.Tag.GetType.Equals(GetType(Rules.RuleModule)) Then
            Dim RM As Rules.RuleModule = e.Node.Tag
            If e.Label Is Nothing Then
                Me.TreeViewClasses.LabelEdit = False
                Exit Sub
            End If

            If e.Label = "" Then
                MessageBox.Show(Strings("BlankNameError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.CancelEdit = True
                Me.TreeViewClasses.LabelEdit = False
                Exit Sub
            End If

            If RM.Parent.Contains(e.Label) = True Then
                MessageBox.Show(Strings("DuplicateClassNameError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.CancelEdit = True
                Me.TreeViewClasses.LabelEdit = False
                Exit Sub
            End If

            ' Only the name of the model object changes here; the node already shows the new label
            ' once the edit is accepted.
            RM.Name = e.Label
        End If

        If e.Node.Tag.GetType.Equals(GetType(Rules.CodeModule)) Then
            Dim CM As Rules.CodeModule = e.Node.Tag
            If e.Label Is Nothing Then
                Me.TreeViewClasses.LabelEdit = False
                Exit Sub
            End If

            If e.Label = "" Then
                MessageBox.Show(Strings("BlankNameError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.CancelEdit = True
                Me.TreeViewClasses.LabelEdit = False
                Exit Sub
            End If

            If CM.Parent.Contains(e.Label) = True Then
                MessageBox.Show(Strings("DuplicateClassNameError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.CancelEdit = True
                Me.TreeViewClasses.LabelEdit = False
                Exit Sub
            End If

            CM.Name = e.Label
        End If

        Me.TreeViewClasses.LabelEdit = False
    End Sub

    Private Sub TreeViewClasses_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewClasses.AfterSelect
        RefreshCodeTree(e.Node)
    End Sub

    ''' <summary>
    ''' Clears the item list and help labels, then refills the list only when a class or enum node
    ''' is selected; a folder node leaves the list empty.
    ''' </summary>
    Private Sub RefreshCodeTree(ByVal xNode As TreeNode)
        TreeViewMethods.Nodes.Clear()
        LabelHelp1.Text = ""
        LabelHelp2.Text = ""

        If xNode.Tag.GetType.Equals(GetType(CYBERIORuleProcessor.Rules.CodeModule)) Then
            Dim CM As CYBERIORuleProcessor.Rules.CodeModule = xNode.Tag
            For Each CI As CYBERIORuleProcessor.Rules.CodeItem In CM.CodeItems
                AddCodeItemNode(CI, False, False)
            Next
        End If

        If TreeViewMethods.Nodes.Count > 0 Then
            ' Selecting the first item raises the methods AfterSelect, which fills the help labels
            ' for it.
            TreeViewMethods.SelectedNode = TreeViewMethods.Nodes.Item(0)
        End If
    End Sub


    Private Sub TreeViewClasses_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewClasses.BeforeCollapse
        e.Node.SelectedImageKey = "closedfolder"
        e.Node.ImageKey = "closedfolder"
    End Sub

    ''' <summary>
    ''' Same rules as the folder rename: Nothing cancels, blank and duplicate names are refused, and
    ''' LabelEdit is switched off again on every path.
    ''' </summary>
    Private Sub TreeViewMethods_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeViewMethods.AfterLabelEdit

        If e.Node.Tag.GetType.Equals(GetType(Rules.CodeItem)) Then
            Dim CI As Rules.CodeItem = e.Node.Tag
            If e.Label Is Nothing Then
                Me.TreeViewMethods.LabelEdit = False
                Exit Sub
            End If

            If e.Label = "" Then
                MessageBox.Show(Strings("BlankNameError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.CancelEdit = True
                Me.TreeViewMethods.LabelEdit = False
                Exit Sub
            End If

            If CI.Parent.Contains(e.Label) = True Then
                MessageBox.Show(Strings("DuplicateClassNameError"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.CancelEdit = True
                Me.TreeViewMethods.LabelEdit = False
                Exit Sub
            End If

            CI.Name = e.Label
        End If

        Me.TreeViewMethods.LabelEdit = False
    End Sub

    Private Sub TreeViewMethods_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewMethods.AfterSelect

        ' Every node in the method tree is tagged with a CodeItem by AddCodeItemNode, so the Tag
        ' is read as one directly.
        Dim CI As CYBERIORuleProcessor.Rules.CodeItem = e.Node.Tag
        ' An empty help string leaves the label blank; the old text was already cleared by
        ' RefreshCodeTree.
        LabelHelp1.Text = IIf(CI.HelpString1 <> "", CI.HelpString1, "")
        LabelHelp2.Text = IIf(CI.HelpString2 <> "", CI.HelpString2, "")

    End Sub

    ''' <summary>
    ''' Inserts the selected item's Code at the caret, replacing any selection; unlike AddCode it
    ''' does not truncate, so an over-long result is only flagged by the counter and refused by OK.
    ''' </summary>
    Private Sub AddSelectedTreeNodeCode()
        Dim xNode As TreeNode = TreeViewMethods.SelectedNode
        If xNode Is Nothing Then Exit Sub

        Dim CI As CYBERIORuleProcessor.Rules.CodeItem = xNode.Tag
        TextBox1.SelectedText = CI.Code
    End Sub



    ''' <summary>
    ''' Double-click, the toolbar button and the context menu item all insert code through
    ''' AddSelectedTreeNodeCode.
    ''' </summary>
    Private Sub TreeViewMethods_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeViewMethods.NodeMouseDoubleClick
        AddSelectedTreeNodeCode()
    End Sub

    Private Sub ToolStripButtonAddSelectedCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAddSelectedCode.Click
        AddSelectedTreeNodeCode()
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCut.Click
        TextBox1.Cut()
    End Sub

    Private Sub ToolStripButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopy.Click
        TextBox1.Copy()
    End Sub

    Private Sub ToolStripButtonPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaste.Click
        TextBox1.Paste()
    End Sub

    Private Sub ToolStripButtonUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonUndo.Click
        TextBox1.Undo()
    End Sub

    ''' <summary>
    ''' Runs on every close, including Cancel, so changes to user folders, classes and snippets are
    ''' saved even when the expression is discarded. Errors from saving are shown to the user.
    ''' </summary>
    Private Sub frmExpressionEditor_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            m_RuleModules.SaveUserFiles()
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The timer is stopped and disposed after saving so no further ticks touch the controls of
        ' the closing form.
        m_GuiTimer.Stop()
        m_GuiTimer.Dispose()
    End Sub

    ''' <summary>
    ''' Enables buttons from the current state: Undo when the text box can undo, Cut and Copy when
    ''' text is selected, Clear when there is text, and Add Selected Code when an item is selected.
    ''' </summary>
    Private Sub m_GuiTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_GuiTimer.Tick
        ToolStripButtonUndo.Enabled = TextBox1.CanUndo
        ToolStripButtonCopy.Enabled = TextBox1.SelectedText.Length > 0
        ToolStripButtonCut.Enabled = TextBox1.SelectedText.Length > 0
        ToolStripButtonClear.Enabled = TextBox1.Text.Length > 0
        ToolStripButtonAddSelectedCode.Enabled = Not TreeViewMethods.SelectedNode Is Nothing
    End Sub

    ''' <summary>
    ''' TextChanged then resets the counter to 250; Reset can still bring back the last assigned
    ''' expression.
    ''' </summary>
    Private Sub ToolStripButtonClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonClear.Click
        TextBox1.Text = ""
    End Sub

    ''' <summary>
    ''' Returns "" when the dialog is cancelled, which callers test before doing anything. Both
    ''' filter entries match *.txt; the dialog is disposed after its FileName has been read.
    ''' </summary>
    Private Function GetOpenFileName() As String
        Dim ReturnVal As String = ""

        Dim OpenTextFile As New OpenFileDialog
        With OpenTextFile
            .Filter = Strings("TextFiles") & " (*.txt)|*.txt|" & Strings("TextFile") & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .Title = Strings("OpenTextFile")
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
        End With

        If OpenTextFile.ShowDialog = DialogResult.OK Then
            ReturnVal = OpenTextFile.FileName
        End If
        OpenTextFile.Dispose()
        Return ReturnVal
    End Function

    Private Sub ToolStripButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpen.Click
        Dim FileName As String = GetOpenFileName()
        If FileName <> "" Then
            Try
                ' A read error is shown and the text box keeps its old contents. Loaded text is
                ' not stripped of line breaks or limited to MaxExpLength.
                Dim FileContents As String = IxriRia.FileIO.GetTextFile(FileName)
                TextBox1.Text = FileContents
            Catch ex As Exception
                MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns "" on cancel. AddExtension appends the extension of the chosen *.txt filter when the
    ''' user types a name without one.
    ''' </summary>
    Private Function GetSaveFileName() As String
        Dim ReturnVal As String = ""

        Dim SaveTextFile As New SaveFileDialog
        With SaveTextFile
            .Filter = Strings("TextFiles") & " (*.txt)|*.txt|" & Strings("TextFile") & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .Title = Strings("SaveTextFile")
            .AddExtension = True
        End With
        If SaveTextFile.ShowDialog = DialogResult.OK Then
            ReturnVal = SaveTextFile.FileName
        End If
        SaveTextFile.Dispose()
        Return ReturnVal
    End Function

    ''' <summary>
    ''' Writes the text box as it stands, so line breaks from a loaded file or an over-long text are
    ''' saved as they are.
    ''' </summary>
    Private Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click
        Dim FileName As String = GetSaveFileName()
        If FileName <> "" Then
            IxriRia.FileIO.WriteTextFile(FileName, TextBox1.Text, False)
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the folder menu's enabled state from the selection. Every item is first disabled so
    ''' an empty selection leaves them off. A class node yields both a CodeModule and its owning
    ''' folder, and the folder branch is tested first, so Paste then checks the folder's
    ''' CodeModules.CanPaste. Copy needs either module not flagged ESPRITCodeModule. Add, Delete and
    ''' Rename follow the folder, so they are also enabled on a class inside a user folder.
    ''' </summary>
    Private Sub ContextMenuStripClasses_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStripClasses.Opening

        Dim bVal As Boolean = False
        ToolStripMenuItemClassCopy.Enabled = bVal
        ToolStripMenuItemPaste.Enabled = bVal
        ToolStripMenuItemDeleteClass.Enabled = bVal
        ToolStripMenuItemRenameClass.Enabled = bVal
        ToolStripMenuItemAddNewClass.Enabled = bVal

        Dim xNode As TreeNode = TreeViewClasses.SelectedNode
        If xNode Is Nothing Then Return

        Dim CM As Rules.CodeModule = GetSelectedCodeModule()
        Dim RM As Rules.RuleModule = GetSelectedRuleModule()

        bVal = False

        If RM Is Nothing = False AndAlso RM.ESPRITCodeModule = False AndAlso RM.CodeModules.CanPaste Then
            bVal = True
        ElseIf CM Is Nothing = False AndAlso CM.ESPRITCodeModule = False AndAlso CM.Parent.CanPaste Then
            bVal = True
        End If

        ToolStripMenuItemPaste.Enabled = bVal


        bVal = False

        If RM Is Nothing = False AndAlso RM.ESPRITCodeModule = False Then
            bVal = True
        ElseIf CM Is Nothing = False AndAlso CM.ESPRITCodeModule = False Then
            bVal = True
        End If

        ToolStripMenuItemClassCopy.Enabled = bVal

        ' CBool maps 1 to True and 0 to False, so bVal is True only for a folder not flagged
        ' ESPRITCodeModule.
        bVal = CBool(If(RM Is Nothing OrElse RM.ESPRITCodeModule = True, 0, 1))


        ToolStripMenuItemAddNewClass.Enabled = bVal
        ToolStripMenuItemDeleteClass.Enabled = bVal
        ToolStripMenuItemRenameClass.Enabled = bVal

        ' Save File is enabled only when a class or enum module not flagged ESPRITCodeModule is
        ' selected.
        bVal = CBool(If(CM Is Nothing OrElse CM.ESPRITCodeModule = True, 0, 1))

        ToolStripMenuItemSaveFile.Enabled = bVal

    End Sub

    ''' <summary>
    ''' Returns the selected CodeModule, or Nothing for a folder node or no selection;
    ''' GetType.Equals is an exact type test, so objects of a derived type do not count.
    ''' </summary>
    Private Function GetSelectedCodeModule() As Rules.CodeModule
        Dim xNode As TreeNode = TreeViewClasses.SelectedNode
        If xNode Is Nothing Then Return Nothing

        Dim CM As Rules.CodeModule = Nothing
        If xNode.Tag.GetType.Equals(GetType(Rules.CodeModule)) Then
            CM = xNode.Tag
        End If

        Return CM
    End Function

    ''' <summary>
    ''' For a class node returns the folder in the parent node's Tag, so callers get the owning
    ''' folder whichever of the two levels is selected.
    ''' </summary>
    Private Function GetSelectedRuleModule() As Rules.RuleModule
        Dim xNode As TreeNode = TreeViewClasses.SelectedNode
        If xNode Is Nothing Then Return Nothing

        Dim RM As Rules.RuleModule = Nothing
        If xNode.Tag.GetType.Equals(GetType(Rules.RuleModule)) Then
            RM = xNode.Tag
        End If

        If xNode.Tag.GetType.Equals(GetType(Rules.CodeModule)) Then
            RM = xNode.Parent.Tag
        End If

        Return RM
    End Function

    ''' <summary>
    ''' Creates a class with a unique name built from a localised base, in the selected folder or in
    ''' the folder owning the selected class. CM.Tag is set only by AddCodeModuleNode, reached
    ''' through the OnAddCodeModule handler, so the two lines after Add depend on that event having
    ''' created the node.
    ''' </summary>
    Private Sub ToolStripMenuItemAddNewClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddNewClass.Click
        Dim RM As Rules.RuleModule = GetSelectedRuleModule()
        If RM Is Nothing Then Exit Sub

        Dim Name As String = RM.CodeModules.GetUniqueName(Strings("String6"))
        Dim CM As New Rules.CodeModule(Name, Rules.Constants.CodeModuleType.ClassModuleType)
        RM.CodeModules.Add(CM)
        TreeViewClasses.SelectedNode = CM.Tag
        CType(CM.Tag, TreeNode).EnsureVisible()

    End Sub

    ''' <summary>
    ''' LabelEdit is enabled just for this edit; the AfterLabelEdit handler turns it off again.
    ''' </summary>
    Private Sub ToolStripMenuItemRenameClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRenameClass.Click
        Me.TreeViewClasses.LabelEdit = True
        TreeViewClasses.SelectedNode.BeginEdit()
    End Sub


    ''' <summary>
    ''' The class check comes first because GetSelectedRuleModule also returns the owning folder for
    ''' a class node: a class copies itself through its collection, while a folder copies all of its
    ''' modules.
    ''' </summary>
    Private Sub ToolStripMenuItemClassCreateCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemClassCopy.Click
        If TreeViewClasses.SelectedNode Is Nothing Then Exit Sub

        Dim CM As Rules.CodeModule = GetSelectedCodeModule()
        If CM Is Nothing = False Then
            CM.Parent.Copy(CM)
            Exit Sub
        End If

        Dim RM As Rules.RuleModule = GetSelectedRuleModule()
        If RM Is Nothing = False Then
            RM.CodeModules.CopyAll()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation before deleting. A class is removed through its owning collection, and
    ''' the OnDeleteCodeModule handler drops its node. Answering No on a class falls through to the
    ''' folder test, which fails for a class node, so nothing happens.
    ''' </summary>
    Private Sub ToolStripMenuItemDeleteClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDeleteClass.Click
        If TreeViewClasses.SelectedNode Is Nothing Then Exit Sub

        Dim CM As Rules.CodeModule = Nothing
        If TreeViewClasses.SelectedNode.Tag.GetType.Equals(GetType(Rules.CodeModule)) Then
            CM = TreeViewClasses.SelectedNode.Tag

            Dim R1 As DialogResult = MessageBox.Show(Strings("String7") & " " & CM.Name & " " _
                & Strings("String8"), _
                AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If R1 = Windows.Forms.DialogResult.Yes Then
                CM.Parent.Remove(CM)
                Exit Sub
            End If
        End If

        Dim RM As Rules.RuleModule = Nothing
        If TreeViewClasses.SelectedNode.Tag.GetType.Equals(GetType(Rules.RuleModule)) Then
            RM = TreeViewClasses.SelectedNode.Tag
            Dim R2 As DialogResult = MessageBox.Show(Strings("String7") & " " & RM.Name & " " _
                & Strings("String8"), _
                AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If R2 = Windows.Forms.DialogResult.Yes Then
                For I As Integer = RM.CodeModules.Count - 1 To 0 Step -1
                    Dim C As Rules.CodeModule = RM.CodeModules(I)
                    C.Parent.Remove(C)
                Next
                m_RuleModules.Remove(RM)
            End If
        End If

    End Sub

    ''' <summary>
    ''' A right-click does not select a TreeView node by itself, so the node is selected here before
    ''' the context menu reads SelectedNode.
    ''' </summary>
    Private Sub TreeViewClasses_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeViewClasses.NodeMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            TreeViewClasses.SelectedNode = e.Node
        End If
    End Sub

    ''' <summary>
    ''' Matches the folder node by object equality on Tag, not by name as AddCodeModuleNode does;
    ''' Nothing means the folder has no node yet.
    ''' </summary>
    Private Function FindCodeModuleParentNode(ByVal CM As Rules.CodeModule) As TreeNode

        For Each TN As TreeNode In TreeViewClasses.Nodes
            If TN.Tag.Equals(CM.Parent.Parent) Then
                Return TN
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Loads a module file into the model. When the owning folder already has a node, nothing is
    ''' added here; otherwise the folder node is added first so that AddCodeModuleNode, which looks
    ''' the folder up by name, finds a parent for the class node.
    ''' </summary>
    Private Sub ToolStripMenuItemOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOpenFile.Click
        Dim FileName As String = GetOpenFileName()
        If FileName <> "" Then
            If System.IO.File.Exists(FileName) = True Then
                Try
                    Dim CM As Rules.CodeModule = m_RuleModules.LoadFile(FileName)
                    If CM Is Nothing = False Then
                        Dim xNode As TreeNode = FindCodeModuleParentNode(CM)
                        If xNode Is Nothing Then
                            xNode = AddRuleModuleNode(CM.Parent.Parent, False, False)
                            AddCodeModuleNode(CM, False, False)
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' The add handlers create nodes as the model grows, and each sets the object's Tag that the
    ''' delete handlers use.
    ''' </summary>
    Private Sub m_RuleModules_OnAddCodeItem(ByVal Sender As Object, ByVal e As Rules.CodeItemEventArgs) Handles m_RuleModules.OnAddCodeItem
        AddCodeItemNode(e.CodeItem, False, False)
    End Sub

    Private Sub m_RuleModules_OnAddCodeModule(ByVal Sender As Object, ByVal e As Rules.CodeModuleEventArgs) Handles m_RuleModules.OnAddCodeModule
        AddCodeModuleNode(e.CodeModule, False, False)
    End Sub

    Private Sub m_RuleModules_OnAddRuleModule(ByVal Sender As Object, ByVal e As Rules.RuleModuleEventArgs) Handles m_RuleModules.OnAddRuleModule
        AddRuleModuleNode(e.RuleModule, False, False)
    End Sub

    ''' <summary>
    ''' The delete handlers remove the node stored in the object's Tag, so they rely on that node
    ''' having been created when the object was added.
    ''' </summary>
    Private Sub m_RuleModules_OnDeleteCodeItem(ByVal Sender As Object, ByVal e As Rules.CodeItemEventArgs) Handles m_RuleModules.OnDeleteCodeItem
        CType(e.CodeItem.Tag, TreeNode).Remove()
    End Sub

    Private Sub m_RuleModules_OnDeleteCodeModule(ByVal Sender As Object, ByVal e As Rules.CodeModuleEventArgs) Handles m_RuleModules.OnDeleteCodeModule
        CType(e.CodeModule.Tag, TreeNode).Remove()
    End Sub

    Private Sub m_RuleModules_OnDeleteRuleModule(ByVal Sender As Object, ByVal e As Rules.RuleModuleEventArgs) Handles m_RuleModules.OnDeleteRuleModule
        CType(e.RuleModule.Tag, TreeNode).Remove()
    End Sub

    ''' <summary>
    ''' Adds a folder with a unique localised name, then searches the top-level nodes for the one
    ''' tagged with it, so it can be scrolled into view and selected.
    ''' </summary>
    Private Sub ToolStripMenuItemNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemNewFolder.Click
        Dim NewName As String = m_RuleModules.GetUniqueName(Strings("String9"))
        Dim NewRuleModule As New Rules.RuleModule(NewName)
        m_RuleModules.Add(NewRuleModule)

        For Each TN As TreeNode In TreeViewClasses.Nodes
            If TN.Tag.Equals(NewRuleModule) Then
                TN.EnsureVisible()
                TreeViewClasses.SelectedNode = TN
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a new method-type item with a localised default name and empty code and help, which
    ''' the dialog edits in place; it joins the module only on OK. The search afterwards selects its
    ''' node when one exists, and after Cancel no node matches.
    ''' </summary>
    Private Sub ToolStripMenuItemAddCodeItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddCodeItem.Click
        Dim CM As Rules.CodeModule = GetSelectedCodeModule()
        If CM Is Nothing Then Return

        Dim CI As New Rules.CodeItem(Strings("String10"), Rules.Constants.CodeItemType.MethodCodeItem, "", "", "")
        Dim F As New frmAddEditCodeNode(CI, CM.CodeItems, False)
        If F.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            CM.CodeItems.Add(CI)
        End If
        F.Dispose()

        For Each TN As TreeNode In TreeViewMethods.Nodes
            If TN.Tag.Equals(CI) Then
                TN.EnsureVisible()
                TreeViewMethods.SelectedNode = TN
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes the selected class or enum module to the chosen file; cancelling either dialog or
    ''' having no module selected writes nothing.
    ''' </summary>
    Private Sub ToolStripMenuItemSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSaveFile.Click
        Dim FileName As String = GetSaveFileName()
        Dim CM As Rules.CodeModule = GetSelectedCodeModule()
        If CM Is Nothing Then Exit Sub

        If FileName <> "" Then
            CM.SaveFile(FileName)
        End If
    End Sub

    ''' <summary>
    ''' Nothing when no item is selected; every method node is tagged with a CodeItem, so the cast
    ''' holds.
    ''' </summary>
    Private Function GetSelectedCodeItem() As Rules.CodeItem
        If TreeViewMethods.SelectedNode Is Nothing = False Then
            Return CType(TreeViewMethods.SelectedNode.Tag, Rules.CodeItem)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' All five item commands follow the module selected in the left tree, not the item: a module
    ''' flagged ESPRITCodeModule, a folder or no selection disables them all.
    ''' </summary>
    Private Sub ContextMenuStripMethods_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStripMethods.Opening
        Dim CM As Rules.CodeModule = GetSelectedCodeModule()

        If CM Is Nothing = False Then

            ToolStripMenuItemAddCodeItem.Enabled = Not CM.ESPRITCodeModule

            ToolStripMenuItemEditCodeItem.Enabled = Not CM.ESPRITCodeModule

            ToolStripMenuItemRenameCodeItem.Enabled = Not CM.ESPRITCodeModule

            ToolStripMenuItemDeleteCodeItem.Enabled = Not CM.ESPRITCodeModule

            ToolStripMenuItemAddCodeToExpression.Enabled = Not CM.ESPRITCodeModule
        Else
            ToolStripMenuItemAddCodeItem.Enabled = False

            ToolStripMenuItemEditCodeItem.Enabled = False

            ToolStripMenuItemRenameCodeItem.Enabled = False

            ToolStripMenuItemDeleteCodeItem.Enabled = False

            ToolStripMenuItemAddCodeToExpression.Enabled = False
        End If

    End Sub

    Private Sub ToolStripMenuItemRenameCodeItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRenameCodeItem.Click
        If TreeViewMethods.SelectedNode Is Nothing Then Exit Sub
        Me.TreeViewMethods.LabelEdit = True
        TreeViewMethods.SelectedNode.BeginEdit()
    End Sub


    ''' <summary>
    ''' The item is removed through its owning collection, and the OnDeleteCodeItem handler drops
    ''' its node.
    ''' </summary>
    Private Sub ToolStripMenuItemDeleteCodeItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDeleteCodeItem.Click

        Dim CI As Rules.CodeItem = GetSelectedCodeItem()
        If CI Is Nothing Then Exit Sub

        CI.Parent.Remove(CI)

    End Sub

    ''' <summary>
    ''' The dialog edits a copy, so Cancel leaves the item untouched. On OK the name, code and help
    ''' strings are copied back, but not the item type. CI.Parent is passed so the dialog can see
    ''' the sibling items.
    ''' </summary>
    Private Sub EditCodeItem()

        Dim CI As Rules.CodeItem = GetSelectedCodeItem()
        If CI Is Nothing Then Exit Sub

        Dim CITemp As New Rules.CodeItem(CI.Name, CI.CodeItemType, CI.Code, CI.HelpString1, CI.HelpString2)

        Dim F As New frmAddEditCodeNode(CITemp, CI.Parent, True)

        Dim R As DialogResult = F.ShowDialog(Me)
        F.Dispose()

        If R = Windows.Forms.DialogResult.OK Then
            With CI
                .Name = CITemp.Name
                .Code = CITemp.Code
                .HelpString1 = CITemp.HelpString1
                .HelpString2 = CITemp.HelpString2
            End With

            ' No handler here reacts to a rename, so the node text is updated directly from the
            ' new name.
            Dim TN As TreeNode = CI.Tag
            TN.Text = CI.Name
        End If

    End Sub

    Private Sub ToolStripMenuItemEditCodeItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemEditCodeItem.Click
        EditCodeItem()
    End Sub


    Private Sub ToolStripMenuItemAddCodeToExpression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddCodeToExpression.Click
        AddSelectedTreeNodeCode()
    End Sub

    ''' <summary>
    ''' Rebuilds the text box's snippet menu on every opening so it always mirrors the current
    ''' model. Only folders not flagged ESPRITCodeModule are listed, nested folder &gt; module &gt;
    ''' item, with each item's code kept in its menu Tag for CodeItemMenuItem_Click.
    ''' </summary>
    Private Sub ContextMenuStripExpressions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripExpressions.Opening
        ToolStripMenuItemExpressionsUndo.Enabled = TextBox1.CanUndo
        ToolStripMenuItemExpressionsCut.Enabled = TextBox1.SelectedText.Length > 0
        ToolStripMenuItemExpressionsCopy.Enabled = TextBox1.SelectedText.Length > 0

        ToolStripMenuItemExpressionsRules.DropDownItems.Clear()

        For Each RM As Rules.RuleModule In m_RuleModules
            If RM.ESPRITCodeModule = False Then
                Dim RMMenuItem As ToolStripMenuItem = ToolStripMenuItemExpressionsRules.DropDownItems.Add(RM.Name, ImageList1.Images("closedfolder"))
                RMMenuItem.Tag = RM
                For Each CM As Rules.CodeModule In RM.CodeModules
                    Dim X As String = "unknown"
                    Select Case CM.ModuleType
                        Case Rules.Constants.CodeModuleType.ClassModuleType
                            X = "class"
                        Case Rules.Constants.CodeModuleType.EnumModuleType
                            X = "enum"
                    End Select
                    Dim CMMenuItem As ToolStripMenuItem = RMMenuItem.DropDownItems.Add(CM.Name, ImageList1.Images(X))
                    For Each CI As Rules.CodeItem In CM.CodeItems
                        Dim Y As String = "unknown"
                        Select Case CI.CodeItemType
                            Case Rules.Constants.CodeItemType.EnumItemCodeitem
                                X = "enumitem"
                            Case Rules.Constants.CodeItemType.MethodCodeItem
                                X = "method"
                            Case Rules.Constants.CodeItemType.PropertyCodeItem
                                X = "property"
                        End Select
                        Dim CIMenuItem As ToolStripMenuItem = CMMenuItem.DropDownItems.Add(CI.Name, ImageList1.Images(X), AddressOf CodeItemMenuItem_Click)
                        CIMenuItem.Tag = CI.Code
                    Next
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Inserts the menu item's code at the caret, replacing any selection, without truncating to
    ''' MaxExpLength.
    ''' </summary>
    Private Sub CodeItemMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TSMI As ToolStripMenuItem = sender
        TextBox1.SelectedText = CStr(TSMI.Tag)
    End Sub

    Private Sub ToolStripMenuItemExpressionsUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsUndo.Click
        TextBox1.Undo()
    End Sub

    Private Sub ToolStripMenuItemExpressionsCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsCut.Click
        TextBox1.Cut()
    End Sub

    Private Sub ToolStripMenuItemExpressionsCop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsCopy.Click
        TextBox1.Copy()
    End Sub

    Private Sub ToolStripMenuItemExpressionsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsPaste.Click
        TextBox1.Paste()
    End Sub

    ''' <summary>
    ''' Deletes the selection, or with none the character after the caret by selecting one character
    ''' and replacing it; at the end of the text there is nothing to select, so nothing is removed.
    ''' </summary>
    Private Sub ToolStripMenuItemExpressionsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsDelete.Click
        If TextBox1.SelectedText <> "" Then
            TextBox1.SelectedText = ""
        Else
            Try
                TextBox1.SelectionLength = 1
                TextBox1.SelectedText = ""
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub ToolStripMenuItemExpressionsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsSelectAll.Click
        TextBox1.SelectAll()
    End Sub

    ''' <summary>
    ''' Discards both trees and reloads everything through InitTree.
    ''' </summary>
    Private Sub ToolStripMenuItemFileRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFileRefresh.Click
        InitTree()
    End Sub

    ''' <summary>
    ''' Same precedence as Copy: a selected class pastes into the collection holding it, a folder
    ''' into its own CodeModules.
    ''' </summary>
    Private Sub ToolStripMenuItemPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPaste.Click
        Dim CM As Rules.CodeModule = GetSelectedCodeModule()
        If CM Is Nothing = False Then
            CM.Parent.Paste()
            Exit Sub
        End If

        Dim RM As Rules.RuleModule = GetSelectedRuleModule()
        If RM Is Nothing = False Then
            RM.CodeModules.Paste()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Opens a fixed topic of the fixed help file and disposes the helper afterwards.
    ''' </summary>
    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        Dim H As New IxriRia.EspritHelp("esprit.chm")
        H.OpenHelpTopic(Me, "10540")
        H.Dispose()
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub
End Class
