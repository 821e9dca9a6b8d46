' Gives the main window's menus and toolbars their translated text. InitStrings sets the window
' title from AppName and then calls SetMenuStrings, which goes through a fixed list of tool keys
' in UltraToolbarsManager1 and gives each tool a caption from the project's strongly typed string
' resources. Each caption is written to SharedProps, so every instance of a tool shows the same
' text, whether it sits on a menu, a toolbar or a context menu. The only state these methods touch
' is the form's Text and the tools held by UltraToolbarsManager1, so those tools must already
' exist when either method runs. SetMenuStrings is Friend and takes no arguments, so it can be
' called again to refresh the captions after the resource culture changes.
Imports System.ComponentModel
Imports System.IO
Imports ActiproSoftware.SyntaxEditor
Imports ESPRIT.DB
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Menu & Local Resource Language Support-Must Be Called After Form Initialization "

#Region "SetMenuStrings-Language support"

    ''' <summary>
    ''' Gives the window its caption and every menu and tool its caption in the current UI culture.
    ''' </summary>
    Private Sub InitStrings()
        ' The title comes from AppName, not from My.Resources, so a later call to SetMenuStrings
        ' alone refreshes the captions but leaves the text set here unchanged.
        Text = AppName
        SetMenuStrings()
    End Sub

    ''' <summary>
    ''' Each statement looks up one tool in UltraToolbarsManager1.Tools by its string key and
    ''' assigns the matching My.Resources string to SharedProps.Caption. The generated resource
    ''' properties read through the project ResourceManager with Resources.Culture, and that falls
    ''' back to the current UI culture when it is unset, so the text depends on the culture at the
    ''' moment of the call. The statements do not depend on each other; their order only groups them
    ''' by menu.
    ''' </summary>
    Friend Sub SetMenuStrings()
      'Tools popup menu
      Me.UltraToolbarsManager1.Tools("FilePopUpMenu").SharedProps.Caption = My.Resources.FilePopUpMenu
      Me.UltraToolbarsManager1.Tools("EditPopUpMenu").SharedProps.Caption = My.Resources.EditPopUpMenu
      Me.UltraToolbarsManager1.Tools("ViewPopUpMenu").SharedProps.Caption = My.Resources.ViewPopUpMenu
      Me.UltraToolbarsManager1.Tools("ToolsPopUpMenu").SharedProps.Caption = My.Resources.ToolsPopUpMenu
      Me.UltraToolbarsManager1.Tools("WindowPopUpMenu").SharedProps.Caption = My.Resources.WindowPopUpMenu
      Me.UltraToolbarsManager1.Tools("HelpPopUpMenu").SharedProps.Caption = My.Resources.HelpPopUpMenu
      'File commands
      Me.UltraToolbarsManager1.Tools("Open").SharedProps.Caption = My.Resources.Open
      ' Keys are matched exactly as they were given to the tools in the toolbar manager, so
      ' renaming a tool key also means changing the string here, or this lookup will no longer
      ' match that tool.
      Me.UltraToolbarsManager1.Tools("Close").SharedProps.Caption = My.Resources.Close
      Me.UltraToolbarsManager1.Tools("Save").SharedProps.Caption = My.Resources.Save
      Me.UltraToolbarsManager1.Tools("SaveAs").SharedProps.Caption = My.Resources.SaveAs
      Me.UltraToolbarsManager1.Tools("SaveAll").SharedProps.Caption = My.Resources.SaveAll
      Me.UltraToolbarsManager1.Tools("Print").SharedProps.Caption = My.Resources.Print
      Me.UltraToolbarsManager1.Tools("PrintPreview").SharedProps.Caption = My.Resources.PrintPreview
      Me.UltraToolbarsManager1.Tools("PageSetup").SharedProps.Caption = My.Resources.PageSetup
      Me.UltraToolbarsManager1.Tools("SpecialPopUpMenu").SharedProps.Caption = My.Resources.SpecialPopUpMenu
      ' Only the heading of RecentFilesPopUpMenu is set here; this method sets no caption on any
      ' entry listed under it.
      Me.UltraToolbarsManager1.Tools("RecentFilesPopUpMenu").SharedProps.Caption = My.Resources.RecentFilesPopUpMenu
      ' The resource is ExitMenu while the key is Exit, a Visual Basic keyword. New, ReadOnly and
      ' Select below pair with NewMenu, ReadOnlymenu and SelectMenu in the same way, so a rename
      ' on either side must be matched by hand.
      Me.UltraToolbarsManager1.Tools("Exit").SharedProps.Caption = My.Resources.ExitMenu
      Me.UltraToolbarsManager1.Tools("ReverttoSaved").SharedProps.Caption = My.Resources.ReverttoSaved
      Me.UltraToolbarsManager1.Tools("SendAllToFolder").SharedProps.Caption = My.Resources.SendAllToFolder
      Me.UltraToolbarsManager1.Tools("DeleteActiveFile").SharedProps.Caption = My.Resources.DeleteActiveFile
      Me.UltraToolbarsManager1.Tools("InsertFile").SharedProps.Caption = My.Resources.InsertFile

      ' The key "Backup File" contains a space, which a property name cannot hold, so the resource
      ' is BackupFile and the two names have to be edited separately.
      Me.UltraToolbarsManager1.Tools("Backup File").SharedProps.Caption = My.Resources.BackupFile
      'Edit menu
      Me.UltraToolbarsManager1.Tools("Undo").SharedProps.Caption = My.Resources.Undo
      Me.UltraToolbarsManager1.Tools("Redo").SharedProps.Caption = My.Resources.Redo
      Me.UltraToolbarsManager1.Tools("Cut").SharedProps.Caption = My.Resources.Cut
      Me.UltraToolbarsManager1.Tools("Copy").SharedProps.Caption = My.Resources.Copy
      Me.UltraToolbarsManager1.Tools("Paste").SharedProps.Caption = My.Resources.Paste
      Me.UltraToolbarsManager1.Tools("CutAppend").SharedProps.Caption = My.Resources.CutAppend
      Me.UltraToolbarsManager1.Tools("CopyAppend").SharedProps.Caption = My.Resources.CopyAppend
      Me.UltraToolbarsManager1.Tools("CopyPath").SharedProps.Caption = My.Resources.CopyPath
      Me.UltraToolbarsManager1.Tools("SelectAll").SharedProps.Caption = My.Resources.SelectAll
      ' FindPopUpMenu is only the submenu heading; Find, FindNext, FindPrevious and Replace get
      ' their captions in the group below.
      Me.UltraToolbarsManager1.Tools("FindPopUpMenu").SharedProps.Caption = My.Resources.FindPopUpMenu
      ' The key is spelled GotTo and the resource property uses the same spelling, so both must
      ' change together if the key is renamed.
      Me.UltraToolbarsManager1.Tools("GotTo").SharedProps.Caption = My.Resources.GotTo
      Me.UltraToolbarsManager1.Tools("Renumber").SharedProps.Caption = My.Resources.Renumber
      Me.UltraToolbarsManager1.Tools("AdvancedPopUpMenu").SharedProps.Caption = My.Resources.AdvancedPopUpMenu
      'Find & Replace menu
      Me.UltraToolbarsManager1.Tools("Find").SharedProps.Caption = My.Resources.Find
      Me.UltraToolbarsManager1.Tools("FindNext").SharedProps.Caption = My.Resources.FindNext
      Me.UltraToolbarsManager1.Tools("FindPrevious").SharedProps.Caption = My.Resources.FindPrevious
      Me.UltraToolbarsManager1.Tools("Replace").SharedProps.Caption = My.Resources.Replace
      'Conversions menu
      Me.UltraToolbarsManager1.Tools("ConversionsPopUpMenu").SharedProps.Caption = My.Resources.ConversionsPopUpMenu
      Me.UltraToolbarsManager1.Tools("ToUpperCase").SharedProps.Caption = My.Resources.ToUpperCase
      Me.UltraToolbarsManager1.Tools("ToLowerCase").SharedProps.Caption = My.Resources.ToLowerCase
      Me.UltraToolbarsManager1.Tools("InvertCase").SharedProps.Caption = My.Resources.InvertCase
      Me.UltraToolbarsManager1.Tools("Capitalize").SharedProps.Caption = My.Resources.Capitalize
      Me.UltraToolbarsManager1.Tools("TrimSpaces").SharedProps.Caption = My.Resources.TrimSpaces
      Me.UltraToolbarsManager1.Tools("TrimLeadingSpaces").SharedProps.Caption = My.Resources.TrimLeadingSpaces
      Me.UltraToolbarsManager1.Tools("TrimTrailingSpaces").SharedProps.Caption = My.Resources.TrimTrailingSpaces
      'Tools menu
      Me.UltraToolbarsManager1.Tools("Font").SharedProps.Caption = My.Resources.Font
      'BookMarks
      Me.UltraToolbarsManager1.Tools("BookMarksPopUpMenu").SharedProps.Caption = My.Resources.BookMarksPopUpMenu
      Me.UltraToolbarsManager1.Tools("ToggleBookmark").SharedProps.Caption = My.Resources.ToggleBookmark
      Me.UltraToolbarsManager1.Tools("MoveToNextBookmark").SharedProps.Caption = My.Resources.MoveToNextBookmark
      Me.UltraToolbarsManager1.Tools("MoveToPreviousBookmark").SharedProps.Caption = My.Resources.MoveToPreviousBookmark
      Me.UltraToolbarsManager1.Tools("RemoveAllBookMarks").SharedProps.Caption = My.Resources.RemoveAllBookMarks

      ' Tools not in the list keep whatever caption they already had, so a new command added to
      ' the Tools menu needs its own line here before it follows the UI culture.
      Me.UltraToolbarsManager1.Tools("CompileESPRITPostFile").SharedProps.Caption = My.Resources.CompileESPRITPostFile
      Me.UltraToolbarsManager1.Tools("Wdnc").SharedProps.Caption = My.Resources.Wdnc
      Me.UltraToolbarsManager1.Tools("Calculator").SharedProps.Caption = My.Resources.Calculator
      Me.UltraToolbarsManager1.Tools("Options").SharedProps.Caption = My.Resources.Options
      'Window menu
      Me.UltraToolbarsManager1.Tools("ArrangeIcons").SharedProps.Caption = My.Resources.ArrangeIcons
      Me.UltraToolbarsManager1.Tools("Cascade").SharedProps.Caption = My.Resources.Cascade
      Me.UltraToolbarsManager1.Tools("TileHorizontal").SharedProps.Caption = My.Resources.TileHorizontal
      Me.UltraToolbarsManager1.Tools("TileVertical").SharedProps.Caption = My.Resources.TileVertical
      Me.UltraToolbarsManager1.Tools("CloseAll").SharedProps.Caption = My.Resources.CloseAll
      'Help menu
      Me.UltraToolbarsManager1.Tools("Contents").SharedProps.Caption = My.Resources.Contents
      Me.UltraToolbarsManager1.Tools("Index").SharedProps.Caption = My.Resources.Index
      Me.UltraToolbarsManager1.Tools("Search").SharedProps.Caption = My.Resources.Search
      ' The key "AboutESPRIT.NCEdit" contains a dot, which cannot appear in a property name, so
      ' the resource is AboutESPRITNCEdit; copying the key straight into the resource name would
      ' not compile.
      Me.UltraToolbarsManager1.Tools("AboutESPRIT.NCEdit").SharedProps.Caption = My.Resources.AboutESPRITNCEdit
      Me.UltraToolbarsManager1.Tools("PrintNodlg").SharedProps.Caption = My.Resources.PrintNodlg
      'View Menu
      Me.UltraToolbarsManager1.Tools("LineNumbers").SharedProps.Caption = My.Resources.LineNumbers
      Me.UltraToolbarsManager1.Tools("OnTop").SharedProps.Caption = My.Resources.OnTop
      Me.UltraToolbarsManager1.Tools("StatusBar").SharedProps.Caption = My.Resources.StatusBar
      Me.UltraToolbarsManager1.Tools("StatusBar").SharedProps.Caption = My.Resources.StatusBar
      Me.UltraToolbarsManager1.Tools("ProjectManagerWindow").SharedProps.Caption = My.Resources.ProjectManagerWindow
      'Right Click on DocContextMenu
      Me.UltraToolbarsManager1.Tools("WordWrap").SharedProps.Caption = My.Resources.WordWrap
      Me.UltraToolbarsManager1.Tools("ReadOnly").SharedProps.Caption = My.Resources.ReadOnlymenu
      Me.UltraToolbarsManager1.Tools("DocContextMenu").SharedProps.Caption = My.Resources.DocContextMenu
      Me.UltraToolbarsManager1.Tools("New").SharedProps.Caption = My.Resources.NewMenu
      Me.UltraToolbarsManager1.Tools("ESPRITPostHelp").SharedProps.Caption = My.Resources.ESPRITPostHelp
      Me.UltraToolbarsManager1.Tools("DateTime").SharedProps.Caption = My.Resources.DateTime

      ' The split commands get captions only; nothing in this method changes how the editor is
      ' split.
      Me.UltraToolbarsManager1.Tools("SplitFourWay").SharedProps.Caption = My.Resources.SplitFourWay
      Me.UltraToolbarsManager1.Tools("SplitHorizontal").SharedProps.Caption = My.Resources.SplitHorizontal
      Me.UltraToolbarsManager1.Tools("SplitVertical").SharedProps.Caption = My.Resources.SplitVertical
      Me.UltraToolbarsManager1.Tools("RemoveSplit").SharedProps.Caption = My.Resources.RemoveSplit

      ' The whitespace and marker toggles are likewise given text only, so translating them cannot
      ' switch the corresponding editor display on or off.
      Me.UltraToolbarsManager1.Tools("WhiteSpace").SharedProps.Caption = My.Resources.WhiteSpace
      Me.UltraToolbarsManager1.Tools("WhiteSpace").SharedProps.Caption = My.Resources.WhiteSpace
      Me.UltraToolbarsManager1.Tools("WhiteSpaceLineEnds").SharedProps.Caption = My.Resources.WhiteSpaceLineEnds
      Me.UltraToolbarsManager1.Tools("WhiteSpaceLineEnds").SharedProps.Caption = My.Resources.WhiteSpaceLineEnds
      Me.UltraToolbarsManager1.Tools("IndentationGuides").SharedProps.Caption = My.Resources.IndentationGuides
      Me.UltraToolbarsManager1.Tools("IndentationGuides").SharedProps.Caption = My.Resources.IndentationGuides
      Me.UltraToolbarsManager1.Tools("WhiteSpaceTabs").SharedProps.Caption = My.Resources.WhiteSpaceTabs
      Me.UltraToolbarsManager1.Tools("WhiteSpaceTabs").SharedProps.Caption = My.Resources.WhiteSpaceTabs

      Me.UltraToolbarsManager1.Tools("LineModificationMarker").SharedProps.Caption = My.Resources.LineModificationMarker
      Me.UltraToolbarsManager1.Tools("LineModificationMarker").SharedProps.Caption = My.Resources.LineModificationMarker
      Me.UltraToolbarsManager1.Tools("CurrentLineMarker").SharedProps.Caption = My.Resources.CurrentLineMarker
      Me.UltraToolbarsManager1.Tools("CurrentLineMarker").SharedProps.Caption = My.Resources.CurrentLineMarker

      Me.UltraToolbarsManager1.Tools("AcceptTabs").SharedProps.Caption = My.Resources.AcceptTabs
      Me.UltraToolbarsManager1.Tools("AcceptTabs").SharedProps.Caption = My.Resources.AcceptTabs
      'Select
      Me.UltraToolbarsManager1.Tools("Select").SharedProps.Caption = My.Resources.SelectMenu
      Me.UltraToolbarsManager1.Tools("SelectDown").SharedProps.Caption = My.Resources.SelectDown
      Me.UltraToolbarsManager1.Tools("SelectLeft").SharedProps.Caption = My.Resources.SelectLeft
      Me.UltraToolbarsManager1.Tools("SelectLine").SharedProps.Caption = My.Resources.SelectLine
      Me.UltraToolbarsManager1.Tools("SelectPageDown").SharedProps.Caption = My.Resources.SelectPageDown
      Me.UltraToolbarsManager1.Tools("SelectPageUp").SharedProps.Caption = My.Resources.SelectPageUp
      Me.UltraToolbarsManager1.Tools("SelectRight").SharedProps.Caption = My.Resources.SelectRight
      Me.UltraToolbarsManager1.Tools("SelectToDocumentEnd").SharedProps.Caption = My.Resources.SelectToDocumentEnd
      Me.UltraToolbarsManager1.Tools("SelectToDocumentStart").SharedProps.Caption = My.Resources.SelectToDocumentStart
      Me.UltraToolbarsManager1.Tools("SelectToLineEnd").SharedProps.Caption = My.Resources.SelectToLineEnd
      Me.UltraToolbarsManager1.Tools("SelectToLineStart").SharedProps.Caption = My.Resources.SelectToLineStart
      Me.UltraToolbarsManager1.Tools("SelectToNextWord").SharedProps.Caption = My.Resources.SelectToNextWord
      Me.UltraToolbarsManager1.Tools("SelectToPreviousWord").SharedProps.Caption = My.Resources.SelectToPreviousWord
      Me.UltraToolbarsManager1.Tools("SelectToVisibleBottom").SharedProps.Caption = My.Resources.SelectToVisibleBottom
      Me.UltraToolbarsManager1.Tools("SelectToVisibleTop").SharedProps.Caption = My.Resources.SelectToVisibleTop
      Me.UltraToolbarsManager1.Tools("SelectUp").SharedProps.Caption = My.Resources.SelectUp
      Me.UltraToolbarsManager1.Tools("SelectWord").SharedProps.Caption = My.Resources.SelectWord

      ' Indent & Outdent
      Me.UltraToolbarsManager1.Tools("Indent").SharedProps.Caption = My.Resources.Indent
      Me.UltraToolbarsManager1.Tools("Outdent").SharedProps.Caption = My.Resources.Outdent


      Me.UltraToolbarsManager1.Tools("CommentSelection").SharedProps.Caption = My.Resources.CommentSelection
      Me.UltraToolbarsManager1.Tools("UncommentSelection").SharedProps.Caption = My.Resources.UncommentSelection

      ' UndoPopUp and RedoPopUp are separate tools from Undo and Redo above, each with its own
      ' SharedProps, so each pair needs its own line and changing one pair's text does not change
      ' the other.
      Me.UltraToolbarsManager1.Tools("UndoPopUp").SharedProps.Caption = My.Resources.UndoPopUp
      Me.UltraToolbarsManager1.Tools("RedoPopUp").SharedProps.Caption = My.Resources.RedoPopUp
      Me.UltraToolbarsManager1.Tools("SyntaxLanguageConfiguration").SharedProps.Caption = My.Resources.SyntaxLanguageConfiguration
      'Outlining
      Me.UltraToolbarsManager1.Tools("Outlining").SharedProps.Caption = My.Resources.Outlining
      Me.UltraToolbarsManager1.Tools("OutliningHideSelection").SharedProps.Caption = My.Resources.OutliningHideSelection
      Me.UltraToolbarsManager1.Tools("ToggleOutliningExpansion").SharedProps.Caption = My.Resources.ToggleOutliningExpansion
      Me.UltraToolbarsManager1.Tools("ToggleAllOutlining").SharedProps.Caption = My.Resources.ToggleAllOutlining
      Me.UltraToolbarsManager1.Tools("EnableOutlining").SharedProps.Caption = My.Resources.EnableOutlining
      Me.UltraToolbarsManager1.Tools("StopHidingCurrent").SharedProps.Caption = My.Resources.StopHidingCurrent
      Me.UltraToolbarsManager1.Tools("CollapseToDefinitions").SharedProps.Caption = My.Resources.CollapseToDefinitions
      Me.UltraToolbarsManager1.Tools("OutlineSelection").SharedProps.Caption = My.Resources.OutlineSelection

      Me.UltraToolbarsManager1.Tools("Toolbars").SharedProps.Caption = My.Resources.Toolbars
      ' The TBM- keys contain a hyphen, and two of them also contain a space ("TBM-Advanced Edit",
      ' "TBM-Find Replace"). The resource properties drop both, as in TBMFile and TBMFindReplace,
      ' so the key and the resource name must be edited separately.
      Me.UltraToolbarsManager1.Tools("TBM-File").SharedProps.Caption = My.Resources.TBMFile
      Me.UltraToolbarsManager1.Tools("TBM-Advanced Edit").SharedProps.Caption = My.Resources.TBMAdvancedEdit
      Me.UltraToolbarsManager1.Tools("TBM-Edit").SharedProps.Caption = My.Resources.TBMEdit
      Me.UltraToolbarsManager1.Tools("TBM-Bookmarks").SharedProps.Caption = My.Resources.TBMBookmarks
      Me.UltraToolbarsManager1.Tools("TBM-Find Replace").SharedProps.Caption = My.Resources.TBMFindReplace
      Me.UltraToolbarsManager1.Tools("TBM-Help").SharedProps.Caption = My.Resources.TBMHelp
      Me.UltraToolbarsManager1.Tools("TBM-Tools").SharedProps.Caption = My.Resources.TBMTools

      ' Only the caption of LockToolbars is set; whether the toolbars are actually locked is left
      ' as it is.
      Me.UltraToolbarsManager1.Tools("LockToolbars").SharedProps.Caption = My.Resources.LockToolbars
      Me.UltraToolbarsManager1.Tools("LockToolbars").SharedProps.Caption = My.Resources.LockToolbars
      ' This is the last assignment; once the method returns, every key in the list has its
      ' resource text, and any tool not named here keeps its earlier caption.
      Me.UltraToolbarsManager1.Tools("CustomizeMenusToolbars").SharedProps.Caption = My.Resources.CustomizeMenusToolbars

    End Sub

#End Region

#End Region

End Class
