Option Strict On
Option Explicit On

Imports BRIVORIO.NCEdit.IxriRia

Partial Public Class DocumentSettings
    Public DocumentFontStyle As Integer = 0
    Public FileTypes As String
    Public AutoLineNumberingBase As Integer = 1
    Public TabSize As Integer = 4
    Public DocumentFontName As String
    Public DocumentFontSize As Single
    Public CutCopyBlankLineWhenNoSelection As Boolean

    ' Indicates the background color for a line that has been modified.
    Public LineModificationMarkingUnsavedColor As Color

    ' Indicates if the line modification marking feature is enabled.
    Public LineModificationMarkingEnabled As Boolean

    ' Indicates the undo/redo capacity for the document.
    Public UndoCapacity As Integer
    Public RedoCapacity As Integer

    ' Gets or sets a value indicating whether a hint should be shown when hovering over a 
    ' scroll bar.
    Public VerticalScrollBarHintEnabled As Boolean

    ' Gets or sets the display of the hard line end character.
    Public WhitespaceHardLineEndCharacter As String

    ' Gets or sets the display of the soft line end character.
    Public WhitespaceSoftLineEndCharacter As String

    ' Determines whether line ends are visible for white space.
    Public WhitespaceLineEndsVisible As Boolean

    ' Indicates whether indentation guides are visible.
    Public IndentationGuidesVisible As Boolean

    ' Gets or sets whether the indicator bar is visible.
    Public IndicatorMarginVisible As Boolean

    ' Gets or sets the color used for indentation guides.
    Public IndentationGuideColor As Color

    ' Gets or sets whether indenting with tabs or spaces is enabled.
    Public IndentType As Integer

    ' Gets or sets the selection's background color.
    Public SelectionBackColor As Color

    ' Gets or sets the selection's foreground color.
    Public SelectionForeColor As Color


    ' Gets or sets whether white spaces are visible when rendered.
    Public WhitespaceSpacesVisible As Boolean

    ' Gets or sets whether tabs are visible when rendered.
    Public WhitespaceTabsVisible As Boolean

    ' Gets or sets the color used to render tabs in white space regions.
    Public WhitespaceTabForeColor As Color

    ' Gets or sets the color used to render the word wrap glyph.
    Public WordWrapGlyphColor As Color

    ' Gets or sets whether word wrap glyphs are visible.
    Public WordWrapGlyphVisible As Boolean

    Public AcceptsTab As Boolean

    Public BackColor As Color

    Public AllowDrop As Boolean

    Public LineNumbersVisible As Boolean

    ' Determines whether the current line should be highlighted
    Public CurrentLineHighlightingVisible As Boolean

    Public OnTop As Boolean

    Public StatusBarVisible As Boolean

    Public ProjectManagerVisible As Boolean

    Public MajorVersion As Integer

    Public FindReplaceFindText As String
    Public FindReplaceMatchCase As Boolean
    Public FindReplaceMatchWholeWord As Boolean
    Public FindReplaceReplaceText As String
    Public FindReplaceSearchHiddenText As Boolean
    Public FindReplaceSearchInSelection As Boolean
    Public FindreplaceSearchType As Integer
    Public FindReplaceSearchUp As Boolean
    Public FindReplaceChangeSelection As Boolean
    Public FindDialogPosition As Point

    ''' <summary>
    ''' Empty means the system calc.exe, which ShowCalculator writes here on first use.
    ''' </summary>
    Public CalculatorFile As String
    ''' <summary>
    ''' ShowWDNC overwrites this with every template it uses.
    ''' </summary>
    Public DefaultDNCTemplate As String


    ''' <summary>
    ''' These fields are copied to and from the Renumber class under different names.
    ''' RenumberSearchBeginChars is ResequenceCharacters, RenumberBeginChars is BeginningCharacters,
    ''' RenumberResequencePrevious is RenumberPreviousLines, and RenumberResequenceLines is
    ''' Resequence.
    ''' </summary>
    Public RenumberSearchBeginChars As String
    Public RenumberStartNumber As Integer
    ''' <summary>
    ''' Once a number would need more digits than this, renumbering starts again from
    ''' RenumberStartNumber.
    ''' </summary>
    Public RenumberMaxDigits As Integer
    Public RenumberStepInc As Integer
    Public RenumberBeginChars As String
    ''' <summary>
    ''' Comma-separated prefixes. Lines starting with any of them are left unnumbered.
    ''' </summary>
    Public RenumberSkipchars As String
    Public RenumberRenumberSelection As Boolean
    Public RenumberResequencePrevious As Boolean
    Public RenumberLeadingZeros As Boolean
    Public RenumberNumberBlankLines As Boolean
    Public RenumberDialogPosition As Point
    Public RenumberResequenceLines As Boolean

    Public WordWrapStyle As Integer

    ''' <summary>
    ''' Ten recent-file slots, MRU1 to MRU10.
    ''' </summary>
    Public MRU1 As String
    Public MRU2 As String
    Public MRU3 As String
    Public MRU4 As String
    Public MRU5 As String
    Public MRU6 As String
    Public MRU7 As String
    Public MRU8 As String
    Public MRU9 As String
    Public MRU10 As String

    Public MRUTable As String

    Public ShowNCLDialog As Boolean

    Public MainFormPosition As Point
    Public MainFormSize As Size

    Public MainFormWindowsState As Integer

    Public GotoLineFormPosition As Point

    Public PrintPreviewAutoZoom As Boolean
    Public PrintPreviewZoom As Double
    Public PrintPreviewPosition As Point

    Public PageSetUpLeftMargin As Integer
    Public PageSetUpRightMargin As Integer
    Public PageSetUpTopMargin As Integer
    Public PageSetUpBottomMargin As Integer

    Public DateTimeFormPosition As Point

    Public UseOpenFileDefault As Boolean
    Public UseSaveFileDefault As Boolean
    Public LineNumbertextAlignment As Integer

    Public CommentStrings As String

    Public DefaultOpenFolder As String
    Public DefaultSavefolder As String
    Public DefaultSendToFolder As String

    Public RenumberUseBeginningCharacters As Boolean

    ''' <summary>
    ''' When False, ShowWDNC asks for a template every time.
    ''' </summary>
    Public UseDefaultDNCTemplate As Boolean


    ''' <summary>
    ''' Reset runs before Reload, so the stored values are the last ones written into the fields.
    ''' </summary>
    Public Sub New()
        Reset()
        Reload()
    End Sub

    Public Sub Reload()

        Dim rs As New RegistrySettings
        ' Load and Save must use the same per-user key, built from Application.ProductName.
        ' Changing one path without the other separates reads from writes.
        rs.Load(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\" & ProductName(), Me)

    End Sub

    Public Sub Save()
        Dim rs As New RegistrySettings
        rs.Save(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\" & ProductName(), Me)

    End Sub

    Private Function ProductName() As String
        Return Application.ProductName
    End Function

End Class
