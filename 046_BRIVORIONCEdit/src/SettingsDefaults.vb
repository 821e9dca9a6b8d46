Partial Public Class DocumentSettings

    ''' <summary>
    ''' Puts every setting back to its first-start value. Reload then replaces each value that the
    ''' registry holds. Every string gets a value, because loading a stored value needs the type of
    ''' the current one.
    ''' </summary>
    Public Sub Reset()
        ' Settings are set in groups: editor display, find and replace, paths, renumbering, recent
        ' files, window layout and file handling.
        DocumentFontStyle = 0
        ' Caption and pattern alternate, split by "|": five pairs, starting with All files, so
        ' adding a file type means adding two parts and keeping the count of parts even.
        FileTypes = "All files (*.*)|*.*|NC files (*.nc)|*.nc|NC lists (*.ncl)|*.ncl|Post processor files (*.asc)|*.asc|Text files (*.txt)|*.txt"
        AutoLineNumberingBase = 1
        TabSize = 4
        ' Taken from the machine rather than fixed, so two machines may reset to different font
        ' names.
        DocumentFontName = FontFamily.GenericMonospace.Name
        DocumentFontSize = 10
        CutCopyBlankLineWhenNoSelection = False
        LineModificationMarkingUnsavedColor = Color.Gold
        LineModificationMarkingEnabled = True
        UndoCapacity = 100
        RedoCapacity = 100
        VerticalScrollBarHintEnabled = True
        WhitespaceHardLineEndCharacter = ChrW(182)
        WhitespaceSoftLineEndCharacter = ChrW(8629)
        WhitespaceLineEndsVisible = False
        IndentationGuidesVisible = False
        IndicatorMarginVisible = True
        IndentationGuideColor = Color.LightGray
        IndentType = 1
        SelectionBackColor = SystemColors.Highlight
        SelectionForeColor = SystemColors.HighlightText
        WhitespaceSpacesVisible = False
        WhitespaceTabsVisible = False
        WhitespaceTabForeColor = Color.Gray
        WordWrapGlyphColor = Color.Gray
        WordWrapGlyphVisible = False
        AcceptsTab = True
        BackColor = Color.White
        AllowDrop = True
        LineNumbersVisible = True
        CurrentLineHighlightingVisible = True
        OnTop = False
        StatusBarVisible = True
        ProjectManagerVisible = True
        MajorVersion = 0

        FindReplaceFindText = ""
        FindReplaceMatchCase = False
        FindReplaceMatchWholeWord = False
        FindReplaceReplaceText = ""
        FindReplaceSearchHiddenText = True
        FindReplaceSearchInSelection = False
        FindreplaceSearchType = Constants.FindReplaceSearchType.Normal
        FindReplaceSearchUp = False
        FindReplaceChangeSelection = True
        ' The find, renumber, go-to-line and date-time dialogs all start at the same point (200,
        ' 150), while the main window and print preview share (50, 50).
        FindDialogPosition = New Point(200, 150)

        CalculatorFile = ""
        DefaultDNCTemplate = ""

        RenumberSearchBeginChars = "N"
        RenumberStartNumber = 10
        RenumberMaxDigits = 5
        RenumberStepInc = 10
        RenumberBeginChars = "N"
        RenumberSkipchars = "%,("
        RenumberRenumberSelection = False
        RenumberResequencePrevious = False
        RenumberLeadingZeros = False
        RenumberNumberBlankLines = False
        RenumberDialogPosition = New Point(200, 150)
        RenumberResequenceLines = True
        RenumberUseBeginningCharacters = False

        WordWrapStyle = Constants.WordWrapType.Word

        ' Ten recent-file slots and MRUTable all start empty, each a separate string setting
        ' rather than one list.
        MRU1 = ""
        MRU2 = ""
        MRU3 = ""
        MRU4 = ""
        MRU5 = ""
        MRU6 = ""
        MRU7 = ""
        MRU8 = ""
        MRU9 = ""
        MRU10 = ""
        MRUTable = ""

        ShowNCLDialog = True

        MainFormPosition = New Point(50, 50)
        MainFormSize = New Size(1000, 700)
        MainFormWindowsState = 0
        GotoLineFormPosition = New Point(200, 150)
        PrintPreviewAutoZoom = True
        ' A zoom of 1.0 is kept alongside AutoZoom True, so a zoom value is stored even while
        ' automatic zoom is on.
        PrintPreviewZoom = 1.0
        PrintPreviewPosition = New Point(50, 50)
        PageSetUpLeftMargin = 100
        PageSetUpRightMargin = 100
        PageSetUpTopMargin = 100
        PageSetUpBottomMargin = 100
        DateTimeFormPosition = New Point(200, 150)

        UseOpenFileDefault = False
        UseSaveFileDefault = False
        LineNumbertextAlignment = 0
        ' Entries are split by "|", each a file pattern, "=" and that type's comment text:
        ' "*.asc=##" pairs .asc files with "##", "*.prc=--" pairs .prc with "--", and .nc, .ncl
        ' and .txt all use ";".
        CommentStrings = "*.nc=;|*.ncl=;|*.txt=;|*.asc=##|*.prc=--"
        DefaultOpenFolder = ""
        DefaultSavefolder = ""
        DefaultSendToFolder = ""
        ' The use-default flags for open, save and DNC template all start False, matching their
        ' folders and template, which start empty.
        UseDefaultDNCTemplate = False
    End Sub

End Class
