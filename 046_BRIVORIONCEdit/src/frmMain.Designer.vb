Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("186b4beb-5adc-47a1-a77c-a331114c7253"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ab2156bb-d96d-4a96-9612-60400027de0e"), New System.Guid("7fdcaed3-40aa-4cdc-8fab-e49ae9bf12d1"), -1, New System.Guid("186b4beb-5adc-47a1-a77c-a331114c7253"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("7fdcaed3-40aa-4cdc-8fab-e49ae9bf12d1"))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MainMenu")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("FilePopUpMenu")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("EditPopUpMenu")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ViewPopUpMenu")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ToolsPopUpMenu")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("WindowPopUpMenu")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("HelpPopUpMenu")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("File")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SendAllToFolder")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAll")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PageSetup")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintPreview")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Advanced Edit")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WordWrap", My.Resources.DocContextMenu)
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Renumber")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DateTime")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ConversionsPopUpMenu")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CommentSelection")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UncommentSelection")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Indent")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Outdent")
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Edit")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Font")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UndoPopUp")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("RedoPopUp")
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Bookmarks")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToggleBookmark")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveToNextBookmark")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveToPreviousBookmark")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RemoveAllBookMarks")
        Dim UltraToolbar6 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Find Replace")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindNext")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindPrevious")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Replace")
        Dim UltraToolbar7 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Help")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Contents")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Index")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AboutESPRIT.NCEdit")
        Dim UltraToolbar8 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Tools")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CompileESPRITPostFile")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Wdnc")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Calculator")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("FilePopUpMenu")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAs")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAll")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintPreview")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PageSetup")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("SpecialPopUpMenu")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("RecentFilesPopUpMenu")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("EditPopUpMenu")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CutAppend")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyAppend")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyPath")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectAll")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Select")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("FindPopUpMenu")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GotTo")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("BookMarksPopUpMenu")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Indent")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Outdent")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CommentSelection")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UncommentSelection")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DateTime")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WordWrap", My.Resources.DocContextMenu)
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Renumber")
        Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AdvancedPopUpMenu")
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ViewPopUpMenu")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Font")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ProjectManagerWindow", My.Resources.DocContextMenu)
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LineNumbers", My.Resources.DocContextMenu)
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("CurrentLineMarker", My.Resources.DocContextMenu)
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LineModificationMarker", My.Resources.DocContextMenu)
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("IndentationGuides", My.Resources.DocContextMenu)
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WhiteSpace", My.Resources.DocContextMenu)
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WhiteSpaceTabs", My.Resources.DocContextMenu)
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WhiteSpaceLineEnds", My.Resources.DocContextMenu)
        Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Toolbars")
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("OnTop", My.Resources.DocContextMenu)
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("StatusBar", My.Resources.DocContextMenu)
        Dim PopupMenuTool20 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ToolsPopUpMenu")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CompileESPRITPostFile")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Wdnc")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Calculator")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
        Dim PopupMenuTool21 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("WindowPopUpMenu")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SplitFourWay")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SplitHorizontal")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SplitVertical")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RemoveSplit")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TileHorizontal")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TileVertical")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CloseAll")
        Dim MdiWindowListTool1 As Infragistics.Win.UltraWinToolbars.MdiWindowListTool = New Infragistics.Win.UltraWinToolbars.MdiWindowListTool("MDIWindowListTool")
        Dim PopupMenuTool22 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("HelpPopUpMenu")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Contents")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Index")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ESPRITPostHelp")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAs")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAll")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintPreview")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PageSetup")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool23 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("SpecialPopUpMenu")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReverttoSaved")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SendAllToFolder")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteActiveFile")
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("InsertFile")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Backup File")
        Dim PopupMenuTool24 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("RecentFilesPopUpMenu")
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU1")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU2")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU3")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU4")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU5")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU6")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU7")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU8")
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU9")
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU10")
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReverttoSaved")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SendAllToFolder")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteActiveFile")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("InsertFile")
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Backup File")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CutAppend")
        Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyAppend")
        Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyPath")
        Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectAll")
        Dim PopupMenuTool25 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("FindPopUpMenu")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool116 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindNext")
        Dim ButtonTool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindPrevious")
        Dim ButtonTool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Replace")
        Dim ButtonTool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GotTo")
        Dim ButtonTool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Renumber")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool26 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AdvancedPopUpMenu")
        Dim PopupMenuTool27 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ConversionsPopUpMenu")
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AcceptTabs", My.Resources.DocContextMenu)
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ReadOnly", My.Resources.DocContextMenu)
        Dim ButtonTool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool123 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindNext")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindPrevious")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Replace")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool28 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ConversionsPopUpMenu")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToUpperCase")
        Dim ButtonTool127 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToLowerCase")
        Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("InvertCase")
        Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Capitalize")
        Dim ButtonTool130 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TrimSpaces")
        Dim ButtonTool131 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TrimLeadingSpaces")
        Dim ButtonTool132 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TrimTrailingSpaces")
        Dim ButtonTool133 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToUpperCase")
        Dim ButtonTool134 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToLowerCase")
        Dim ButtonTool135 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("InvertCase")
        Dim ButtonTool136 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Capitalize")
        Dim ButtonTool137 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TrimSpaces")
        Dim ButtonTool138 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TrimLeadingSpaces")
        Dim ButtonTool139 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TrimTrailingSpaces")
        Dim ButtonTool140 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Font")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool29 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("BookMarksPopUpMenu")
        Dim ButtonTool141 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToggleBookmark")
        Dim ButtonTool142 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveToNextBookmark")
        Dim ButtonTool143 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveToPreviousBookmark")
        Dim ButtonTool144 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RemoveAllBookMarks")
        Dim ButtonTool145 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToggleBookmark")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool146 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveToNextBookmark")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool147 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveToPreviousBookmark")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool148 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RemoveAllBookMarks")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool149 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CompileESPRITPostFile")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool150 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Wdnc")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool151 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Calculator")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool152 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool153 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ArrangeIcons")
        Dim ButtonTool154 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cascade")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool155 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TileHorizontal")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool156 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TileVertical")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool157 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CloseAll")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim MdiWindowListTool2 As Infragistics.Win.UltraWinToolbars.MdiWindowListTool = New Infragistics.Win.UltraWinToolbars.MdiWindowListTool("MDIWindowListTool")
        Dim ButtonTool158 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Contents")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool159 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Index")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool160 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool161 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AboutESPRIT.NCEdit")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool162 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintNodlg")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool15 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LineNumbers", My.Resources.DocContextMenu)
        Dim StateButtonTool16 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("OnTop", My.Resources.DocContextMenu)
        Dim StateButtonTool17 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("StatusBar", My.Resources.DocContextMenu)
        Dim StateButtonTool18 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ProjectManagerWindow", My.Resources.DocContextMenu)
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool19 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WordWrap", My.Resources.DocContextMenu)
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool20 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ReadOnly", My.Resources.DocContextMenu)
        Dim ButtonTool163 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU10")
        Dim ButtonTool164 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU1")
        Dim ButtonTool165 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU2")
        Dim ButtonTool166 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU3")
        Dim ButtonTool167 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU4")
        Dim ButtonTool168 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU5")
        Dim ButtonTool169 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU6")
        Dim ButtonTool170 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU7")
        Dim ButtonTool171 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU8")
        Dim ButtonTool172 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRU9")
        Dim PopupMenuTool30 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DocContextMenu")
        Dim ButtonTool173 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool174 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ESPRITPostHelp")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool175 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DateTime")
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool176 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SplitFourWay")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool177 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SplitHorizontal")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool178 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SplitVertical")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool179 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RemoveSplit")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool21 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WhiteSpace", My.Resources.DocContextMenu)
        Dim StateButtonTool22 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WhiteSpaceLineEnds", My.Resources.DocContextMenu)
        Dim StateButtonTool23 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("IndentationGuides", My.Resources.DocContextMenu)
        Dim StateButtonTool24 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WhiteSpaceTabs", My.Resources.DocContextMenu)
        Dim StateButtonTool25 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LineModificationMarker", My.Resources.DocContextMenu)
        Dim StateButtonTool26 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("CurrentLineMarker", My.Resources.DocContextMenu)
        Dim StateButtonTool27 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AcceptTabs", My.Resources.DocContextMenu)
        Dim PopupMenuTool31 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Select")
        Dim ButtonTool180 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectDown")
        Dim ButtonTool181 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectUp")
        Dim ButtonTool182 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectLeft")
        Dim ButtonTool183 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectRight")
        Dim ButtonTool184 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectPageDown")
        Dim ButtonTool185 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectPageUp")
        Dim ButtonTool186 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToDocumentEnd")
        Dim ButtonTool187 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToDocumentStart")
        Dim ButtonTool188 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectLine")
        Dim ButtonTool189 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToLineEnd")
        Dim ButtonTool190 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToLineStart")
        Dim ButtonTool191 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectWord")
        Dim ButtonTool192 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToNextWord")
        Dim ButtonTool193 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToPreviousWord")
        Dim ButtonTool194 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToVisibleBottom")
        Dim ButtonTool195 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToVisibleTop")
        Dim ButtonTool196 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectDown")
        Dim ButtonTool197 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectLeft")
        Dim ButtonTool198 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectLine")
        Dim ButtonTool199 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectPageDown")
        Dim ButtonTool200 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectPageUp")
        Dim ButtonTool201 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectRight")
        Dim ButtonTool202 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToDocumentEnd")
        Dim ButtonTool203 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToDocumentStart")
        Dim ButtonTool204 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToLineEnd")
        Dim ButtonTool205 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToLineStart")
        Dim ButtonTool206 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToNextWord")
        Dim ButtonTool207 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToPreviousWord")
        Dim ButtonTool208 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToVisibleBottom")
        Dim ButtonTool209 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectToVisibleTop")
        Dim ButtonTool210 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectUp")
        Dim ButtonTool211 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectWord")
        Dim ButtonTool212 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Indent")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool213 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Outdent")
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool214 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CommentSelection")
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool215 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UncommentSelection")
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool32 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UndoPopUp")
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool216 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-0")
        Dim ButtonTool217 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-1")
        Dim ButtonTool218 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-2")
        Dim ButtonTool219 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-3")
        Dim ButtonTool220 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-4")
        Dim ButtonTool221 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-5")
        Dim ButtonTool222 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-6")
        Dim ButtonTool223 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-7")
        Dim ButtonTool224 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-8")
        Dim ButtonTool225 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-9")
        Dim PopupMenuTool33 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("RedoPopUp")
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool226 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-0")
        Dim ButtonTool227 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-1")
        Dim ButtonTool228 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-2")
        Dim ButtonTool229 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-3")
        Dim ButtonTool230 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-4")
        Dim ButtonTool231 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-5")
        Dim ButtonTool232 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-6")
        Dim ButtonTool233 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-7")
        Dim ButtonTool234 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-8")
        Dim ButtonTool235 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-9")
        Dim ButtonTool236 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-0")
        Dim ButtonTool237 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-1")
        Dim ButtonTool238 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-2")
        Dim ButtonTool239 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-3")
        Dim ButtonTool240 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-4")
        Dim ButtonTool241 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-5")
        Dim ButtonTool242 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-6")
        Dim ButtonTool243 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-7")
        Dim ButtonTool244 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-8")
        Dim ButtonTool245 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo-9")
        Dim ButtonTool246 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-0")
        Dim ButtonTool247 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-1")
        Dim ButtonTool248 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-2")
        Dim ButtonTool249 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-3")
        Dim ButtonTool250 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-4")
        Dim ButtonTool251 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-5")
        Dim ButtonTool252 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-6")
        Dim ButtonTool253 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-7")
        Dim ButtonTool254 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-8")
        Dim ButtonTool255 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Redo-9")
        Dim ButtonTool256 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SyntaxLanguageConfiguration")
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool34 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Outlining")
        Dim ButtonTool257 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EnableOutlining")
        Dim ButtonTool258 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OutliningHideSelection")
        Dim ButtonTool259 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToggleOutliningExpansion")
        Dim ButtonTool260 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToggleAllOutlining")
        Dim ButtonTool261 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("StopHidingCurrent")
        Dim ButtonTool262 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CollapseToDefinitions")
        Dim ButtonTool263 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OutliningHideSelection")
        Dim ButtonTool264 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToggleOutliningExpansion")
        Dim ButtonTool265 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToggleAllOutlining")
        Dim ButtonTool266 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EnableOutlining")
        Dim ButtonTool267 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("StopHidingCurrent")
        Dim ButtonTool268 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CollapseToDefinitions")
        Dim ButtonTool269 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OutlineSelection")
        Dim PopupMenuTool35 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Toolbars")
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraTree1 = New Infragistics.Win.UltraWinTree.UltraTree
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._frmMainUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._frmMainUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._frmMainUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._frmMainUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._frmMainAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me._frmMain_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabbedMdiManager1 = New Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager(Me.components)
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraStatusBar1 = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.UltraTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.UltraTree1)
        resources.ApplyResources(Me.UltraTabPageControl1, "UltraTabPageControl1")
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        '
        'UltraTree1
        '
        resources.ApplyResources(Me.UltraTree1, "UltraTree1")
        Me.UltraTree1.HideSelection = False
        Me.UltraTree1.Name = "UltraTree1"
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        resources.ApplyResources(Me.UltraTabControl1, "UltraTabControl1")
        Me.UltraTabControl1.MinimumSize = New System.Drawing.Size(125, 0)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Office2007Ribbon
        Me.UltraTabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.BottomLeft
        UltraTab1.TabPage = Me.UltraTabPageControl1
        resources.ApplyResources(UltraTab1, "UltraTab1")
        UltraTab1.ForceApplyResources = ""
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        resources.ApplyResources(Me.UltraTabSharedControlsPage1, "UltraTabSharedControlsPage1")
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VisualStudio2005
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane1.DockedBefore = New System.Guid("7fdcaed3-40aa-4cdc-8fab-e49ae9bf12d1")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(411, 246)
        DockableControlPane1.Control = Me.UltraTabControl1
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(230, 170, 341, 262)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        resources.ApplyResources(DockableControlPane1, "DockableControlPane1")
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(123, 487)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(411, 246)
        DockAreaPane2.Size = New System.Drawing.Size(151, 485)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindowWithIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_frmMainUnpinnedTabAreaLeft
        '
        resources.ApplyResources(Me._frmMainUnpinnedTabAreaLeft, "_frmMainUnpinnedTabAreaLeft")
        Me._frmMainUnpinnedTabAreaLeft.Name = "_frmMainUnpinnedTabAreaLeft"
        Me._frmMainUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        '
        '_frmMainUnpinnedTabAreaRight
        '
        resources.ApplyResources(Me._frmMainUnpinnedTabAreaRight, "_frmMainUnpinnedTabAreaRight")
        Me._frmMainUnpinnedTabAreaRight.Name = "_frmMainUnpinnedTabAreaRight"
        Me._frmMainUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        '
        '_frmMainUnpinnedTabAreaTop
        '
        resources.ApplyResources(Me._frmMainUnpinnedTabAreaTop, "_frmMainUnpinnedTabAreaTop")
        Me._frmMainUnpinnedTabAreaTop.Name = "_frmMainUnpinnedTabAreaTop"
        Me._frmMainUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        '
        '_frmMainUnpinnedTabAreaBottom
        '
        resources.ApplyResources(Me._frmMainUnpinnedTabAreaBottom, "_frmMainUnpinnedTabAreaBottom")
        Me._frmMainUnpinnedTabAreaBottom.Name = "_frmMainUnpinnedTabAreaBottom"
        Me._frmMainUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        '
        '_frmMainAutoHideControl
        '
        resources.ApplyResources(Me._frmMainAutoHideControl, "_frmMainAutoHideControl")
        Me._frmMainAutoHideControl.Name = "_frmMainAutoHideControl"
        Me._frmMainAutoHideControl.Owner = Me.UltraDockManager1
        '
        '_frmMain_Toolbars_Dock_Area_Left
        '
        Me._frmMain_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMain_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me._frmMain_Toolbars_Dock_Area_Left, "_frmMain_Toolbars_Dock_Area_Left")
        Me._frmMain_Toolbars_Dock_Area_Left.Name = "_frmMain_Toolbars_Dock_Area_Left"
        Me._frmMain_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager1.ShowShortcutsInToolTips = True
        Me.UltraToolbarsManager1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(112, 83)
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5, PopupMenuTool6})
        UltraToolbar1.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.NoGlyph
        UltraToolbar1.ShowInToolbarList = False
        resources.ApplyResources(UltraToolbar1, "UltraToolbar1")
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9})
        resources.ApplyResources(UltraToolbar2, "UltraToolbar2")
        UltraToolbar3.DockedColumn = 2
        UltraToolbar3.DockedRow = 1
        UltraToolbar3.FloatingSize = New System.Drawing.Size(297, 24)
        StateButtonTool1.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        PopupMenuTool7.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.DefaultForToolType
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, ButtonTool10, ButtonTool11, PopupMenuTool7, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15})
        resources.ApplyResources(UltraToolbar3, "UltraToolbar3")
        UltraToolbar4.DockedColumn = 1
        UltraToolbar4.DockedRow = 1
        ButtonTool16.InstanceProps.IsFirstInGroup = True
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, PopupMenuTool8, PopupMenuTool9})
        resources.ApplyResources(UltraToolbar4, "UltraToolbar4")
        UltraToolbar5.DockedColumn = 0
        UltraToolbar5.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar5.DockedRow = 0
        UltraToolbar5.FloatingLocation = New System.Drawing.Point(540, 412)
        UltraToolbar5.FloatingSize = New System.Drawing.Size(102, 68)
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        ButtonTool23.InstanceProps.IsFirstInGroup = True
        UltraToolbar5.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23})
        resources.ApplyResources(UltraToolbar5, "UltraToolbar5")
        UltraToolbar5.Visible = False
        UltraToolbar6.DockedColumn = 0
        UltraToolbar6.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar6.DockedRow = 0
        UltraToolbar6.FloatingLocation = New System.Drawing.Point(516, 385)
        UltraToolbar6.FloatingSize = New System.Drawing.Size(190, 26)
        UltraToolbar6.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27})
        resources.ApplyResources(UltraToolbar6, "UltraToolbar6")
        UltraToolbar6.Visible = False
        UltraToolbar7.DockedColumn = 0
        UltraToolbar7.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar7.DockedRow = 0
        UltraToolbar7.FloatingLocation = New System.Drawing.Point(533, 362)
        UltraToolbar7.FloatingSize = New System.Drawing.Size(196, 26)
        ButtonTool31.InstanceProps.IsFirstInGroup = True
        UltraToolbar7.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31})
        resources.ApplyResources(UltraToolbar7, "UltraToolbar7")
        UltraToolbar7.Visible = False
        UltraToolbar8.DockedColumn = 0
        UltraToolbar8.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar8.DockedRow = 0
        UltraToolbar8.FloatingLocation = New System.Drawing.Point(668, 369)
        UltraToolbar8.FloatingSize = New System.Drawing.Size(196, 26)
        ButtonTool35.InstanceProps.IsFirstInGroup = True
        UltraToolbar8.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35})
        resources.ApplyResources(UltraToolbar8, "UltraToolbar8")
        UltraToolbar8.Visible = False
        Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3, UltraToolbar4, UltraToolbar5, UltraToolbar6, UltraToolbar7, UltraToolbar8})
        PopupMenuTool10.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        resources.ApplyResources(PopupMenuTool10.SharedPropsInternal, "PopupMenuTool10.SharedPropsInternal")
        PopupMenuTool10.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool39.InstanceProps.IsFirstInGroup = True
        ButtonTool42.InstanceProps.IsFirstInGroup = True
        PopupMenuTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool45.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, PopupMenuTool11, PopupMenuTool12, ButtonTool45})
        PopupMenuTool10.ForceApplyResources = "SharedPropsInternal"
        PopupMenuTool13.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        resources.ApplyResources(PopupMenuTool13.SharedPropsInternal, "PopupMenuTool13.SharedPropsInternal")
        ButtonTool48.InstanceProps.IsFirstInGroup = True
        ButtonTool51.InstanceProps.IsFirstInGroup = True
        ButtonTool54.InstanceProps.IsFirstInGroup = True
        PopupMenuTool15.InstanceProps.IsFirstInGroup = True
        ButtonTool56.InstanceProps.IsFirstInGroup = True
        ButtonTool58.InstanceProps.IsFirstInGroup = True
        ButtonTool60.InstanceProps.IsFirstInGroup = True
        StateButtonTool2.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        ButtonTool61.InstanceProps.IsFirstInGroup = True
        PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, PopupMenuTool14, PopupMenuTool15, ButtonTool55, PopupMenuTool16, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, StateButtonTool2, ButtonTool61, PopupMenuTool17})
        PopupMenuTool13.ForceApplyResources = "SharedPropsInternal"
        PopupMenuTool18.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        resources.ApplyResources(PopupMenuTool18.SharedPropsInternal, "PopupMenuTool18.SharedPropsInternal")
        StateButtonTool3.Checked = True
        StateButtonTool3.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool4.InstanceProps.IsFirstInGroup = True
        StateButtonTool4.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool5.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool6.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool7.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool8.InstanceProps.IsFirstInGroup = True
        StateButtonTool8.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool9.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool10.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        PopupMenuTool19.InstanceProps.IsFirstInGroup = True
        StateButtonTool11.InstanceProps.IsFirstInGroup = True
        StateButtonTool11.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool12.Checked = True
        StateButtonTool12.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        PopupMenuTool18.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool62, StateButtonTool3, StateButtonTool4, StateButtonTool5, StateButtonTool6, StateButtonTool7, StateButtonTool8, StateButtonTool9, StateButtonTool10, PopupMenuTool19, StateButtonTool11, StateButtonTool12})
        PopupMenuTool18.ForceApplyResources = "SharedPropsInternal"
        PopupMenuTool20.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        resources.ApplyResources(PopupMenuTool20.SharedPropsInternal, "PopupMenuTool20.SharedPropsInternal")
        ButtonTool66.InstanceProps.IsFirstInGroup = True
        PopupMenuTool20.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool63, ButtonTool64, ButtonTool65, ButtonTool66})
        PopupMenuTool20.ForceApplyResources = "SharedPropsInternal"
        PopupMenuTool21.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        resources.ApplyResources(PopupMenuTool21.SharedPropsInternal, "PopupMenuTool21.SharedPropsInternal")
        ButtonTool71.InstanceProps.IsFirstInGroup = True
        ButtonTool73.InstanceProps.IsFirstInGroup = True
        PopupMenuTool21.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool72, ButtonTool73, MdiWindowListTool1})
        PopupMenuTool21.ForceApplyResources = "SharedPropsInternal"
        PopupMenuTool22.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        resources.ApplyResources(PopupMenuTool22.SharedPropsInternal, "PopupMenuTool22.SharedPropsInternal")
        ButtonTool77.InstanceProps.IsFirstInGroup = True
        PopupMenuTool22.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool74, ButtonTool75, ButtonTool76, ButtonTool77})
        PopupMenuTool22.ForceApplyResources = "SharedPropsInternal"
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        ButtonTool78.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        resources.ApplyResources(ButtonTool78.SharedPropsInternal, "ButtonTool78.SharedPropsInternal")
        ButtonTool78.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        ButtonTool78.ForceApplyResources = "SharedPropsInternal"
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool79.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        resources.ApplyResources(ButtonTool79.SharedPropsInternal, "ButtonTool79.SharedPropsInternal")
        ButtonTool79.ForceApplyResources = "SharedPropsInternal"
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool80.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        resources.ApplyResources(ButtonTool80.SharedPropsInternal, "ButtonTool80.SharedPropsInternal")
        ButtonTool80.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        ButtonTool80.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool81.SharedPropsInternal, "ButtonTool81.SharedPropsInternal")
        ButtonTool81.ForceApplyResources = "SharedPropsInternal"
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool82.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        resources.ApplyResources(ButtonTool82.SharedPropsInternal, "ButtonTool82.SharedPropsInternal")
        ButtonTool82.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        ButtonTool82.ForceApplyResources = "SharedPropsInternal"
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool83.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        resources.ApplyResources(ButtonTool83.SharedPropsInternal, "ButtonTool83.SharedPropsInternal")
        ButtonTool83.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool83.ForceApplyResources = "SharedPropsInternal"
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool84.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        resources.ApplyResources(ButtonTool84.SharedPropsInternal, "ButtonTool84.SharedPropsInternal")
        ButtonTool84.ForceApplyResources = "SharedPropsInternal"
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool85.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        resources.ApplyResources(ButtonTool85.SharedPropsInternal, "ButtonTool85.SharedPropsInternal")
        ButtonTool85.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(PopupMenuTool23.SharedPropsInternal, "PopupMenuTool23.SharedPropsInternal")
        PopupMenuTool23.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool86, ButtonTool87, ButtonTool88, ButtonTool89, ButtonTool90})
        PopupMenuTool23.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(PopupMenuTool24.SharedPropsInternal, "PopupMenuTool24.SharedPropsInternal")
        PopupMenuTool24.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool91, ButtonTool92, ButtonTool93, ButtonTool94, ButtonTool95, ButtonTool96, ButtonTool97, ButtonTool98, ButtonTool99, ButtonTool100})
        PopupMenuTool24.ForceApplyResources = "SharedPropsInternal"
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool101.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        resources.ApplyResources(ButtonTool101.SharedPropsInternal, "ButtonTool101.SharedPropsInternal")
        ButtonTool101.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.AltF4
        ButtonTool101.ForceApplyResources = "SharedPropsInternal"
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        ButtonTool102.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        resources.ApplyResources(ButtonTool102.SharedPropsInternal, "ButtonTool102.SharedPropsInternal")
        ButtonTool102.ForceApplyResources = "SharedPropsInternal"
        Appearance10.Image = resources.GetObject("Appearance10.Image")
        ButtonTool103.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        resources.ApplyResources(ButtonTool103.SharedPropsInternal, "ButtonTool103.SharedPropsInternal")
        ButtonTool103.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F9
        ButtonTool103.ForceApplyResources = "SharedPropsInternal"
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        ButtonTool104.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        resources.ApplyResources(ButtonTool104.SharedPropsInternal, "ButtonTool104.SharedPropsInternal")
        ButtonTool104.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool105.SharedPropsInternal, "ButtonTool105.SharedPropsInternal")
        ButtonTool105.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool106.SharedPropsInternal, "ButtonTool106.SharedPropsInternal")
        ButtonTool106.ForceApplyResources = "SharedPropsInternal"
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        ButtonTool107.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        resources.ApplyResources(ButtonTool107.SharedPropsInternal, "ButtonTool107.SharedPropsInternal")
        ButtonTool107.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        ButtonTool107.ForceApplyResources = "SharedPropsInternal"
        Appearance13.Image = resources.GetObject("Appearance13.Image")
        ButtonTool108.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        resources.ApplyResources(ButtonTool108.SharedPropsInternal, "ButtonTool108.SharedPropsInternal")
        ButtonTool108.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlY
        ButtonTool108.ForceApplyResources = "SharedPropsInternal"
        Appearance14.Image = resources.GetObject("Appearance14.Image")
        ButtonTool109.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        resources.ApplyResources(ButtonTool109.SharedPropsInternal, "ButtonTool109.SharedPropsInternal")
        ButtonTool109.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        ButtonTool109.ForceApplyResources = "SharedPropsInternal"
        Appearance15.Image = resources.GetObject("Appearance15.Image")
        ButtonTool110.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        resources.ApplyResources(ButtonTool110.SharedPropsInternal, "ButtonTool110.SharedPropsInternal")
        ButtonTool110.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        ButtonTool110.ForceApplyResources = "SharedPropsInternal"
        Appearance16.Image = resources.GetObject("Appearance16.Image")
        ButtonTool111.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        resources.ApplyResources(ButtonTool111.SharedPropsInternal, "ButtonTool111.SharedPropsInternal")
        ButtonTool111.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        ButtonTool111.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool112.SharedPropsInternal, "ButtonTool112.SharedPropsInternal")
        ButtonTool112.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftX
        ButtonTool112.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool113.SharedPropsInternal, "ButtonTool113.SharedPropsInternal")
        ButtonTool113.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftC
        ButtonTool113.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool114.SharedPropsInternal, "ButtonTool114.SharedPropsInternal")
        ButtonTool114.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftP
        ButtonTool114.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool115.SharedPropsInternal, "ButtonTool115.SharedPropsInternal")
        ButtonTool115.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        ButtonTool115.ForceApplyResources = "SharedPropsInternal"
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        PopupMenuTool25.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        resources.ApplyResources(PopupMenuTool25.SharedPropsInternal, "PopupMenuTool25.SharedPropsInternal")
        PopupMenuTool25.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool116, ButtonTool117, ButtonTool118, ButtonTool119})
        PopupMenuTool25.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool120.SharedPropsInternal, "ButtonTool120.SharedPropsInternal")
        ButtonTool120.ForceApplyResources = "SharedPropsInternal"
        Appearance18.Image = resources.GetObject("Appearance18.Image")
        ButtonTool121.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        resources.ApplyResources(ButtonTool121.SharedPropsInternal, "ButtonTool121.SharedPropsInternal")
        ButtonTool121.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        ButtonTool121.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(PopupMenuTool26.SharedPropsInternal, "PopupMenuTool26.SharedPropsInternal")
        StateButtonTool13.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool14.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        PopupMenuTool26.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool27, StateButtonTool13, StateButtonTool14})
        PopupMenuTool26.ForceApplyResources = "SharedPropsInternal"
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        ButtonTool122.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        resources.ApplyResources(ButtonTool122.SharedPropsInternal, "ButtonTool122.SharedPropsInternal")
        ButtonTool122.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        ButtonTool122.ForceApplyResources = "SharedPropsInternal"
        Appearance20.Image = resources.GetObject("Appearance20.Image")
        ButtonTool123.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        resources.ApplyResources(ButtonTool123.SharedPropsInternal, "ButtonTool123.SharedPropsInternal")
        ButtonTool123.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F3
        ButtonTool123.ForceApplyResources = "SharedPropsInternal"
        Appearance21.Image = resources.GetObject("Appearance21.Image")
        ButtonTool124.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        resources.ApplyResources(ButtonTool124.SharedPropsInternal, "ButtonTool124.SharedPropsInternal")
        ButtonTool124.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF3
        ButtonTool124.ForceApplyResources = "SharedPropsInternal"
        Appearance22.Image = resources.GetObject("Appearance22.Image")
        ButtonTool125.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        resources.ApplyResources(ButtonTool125.SharedPropsInternal, "ButtonTool125.SharedPropsInternal")
        ButtonTool125.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlH
        ButtonTool125.ForceApplyResources = "SharedPropsInternal"
        Appearance23.Image = resources.GetObject("Appearance23.Image")
        PopupMenuTool28.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        resources.ApplyResources(PopupMenuTool28.SharedPropsInternal, "PopupMenuTool28.SharedPropsInternal")
        ButtonTool130.InstanceProps.IsFirstInGroup = True
        PopupMenuTool28.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool126, ButtonTool127, ButtonTool128, ButtonTool129, ButtonTool130, ButtonTool131, ButtonTool132})
        PopupMenuTool28.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool133.SharedPropsInternal, "ButtonTool133.SharedPropsInternal")
        ButtonTool133.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.AltF5
        ButtonTool133.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool134.SharedPropsInternal, "ButtonTool134.SharedPropsInternal")
        ButtonTool134.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        ButtonTool134.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool135.SharedPropsInternal, "ButtonTool135.SharedPropsInternal")
        ButtonTool135.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool136.SharedPropsInternal, "ButtonTool136.SharedPropsInternal")
        ButtonTool136.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool137.SharedPropsInternal, "ButtonTool137.SharedPropsInternal")
        ButtonTool137.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool138.SharedPropsInternal, "ButtonTool138.SharedPropsInternal")
        ButtonTool138.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool139.SharedPropsInternal, "ButtonTool139.SharedPropsInternal")
        ButtonTool139.ForceApplyResources = "SharedPropsInternal"
        Appearance24.Image = resources.GetObject("Appearance24.Image")
        ButtonTool140.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        resources.ApplyResources(ButtonTool140.SharedPropsInternal, "ButtonTool140.SharedPropsInternal")
        ButtonTool140.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(PopupMenuTool29.SharedPropsInternal, "PopupMenuTool29.SharedPropsInternal")
        PopupMenuTool29.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool141, ButtonTool142, ButtonTool143, ButtonTool144})
        PopupMenuTool29.ForceApplyResources = "SharedPropsInternal"
        Appearance25.Image = resources.GetObject("Appearance25.Image")
        ButtonTool145.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        resources.ApplyResources(ButtonTool145.SharedPropsInternal, "ButtonTool145.SharedPropsInternal")
        ButtonTool145.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlF2
        ButtonTool145.ForceApplyResources = "SharedPropsInternal"
        Appearance26.Image = resources.GetObject("Appearance26.Image")
        ButtonTool146.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        resources.ApplyResources(ButtonTool146.SharedPropsInternal, "ButtonTool146.SharedPropsInternal")
        ButtonTool146.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.AltF2
        ButtonTool146.ForceApplyResources = "SharedPropsInternal"
        Appearance27.Image = resources.GetObject("Appearance27.Image")
        ButtonTool147.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        resources.ApplyResources(ButtonTool147.SharedPropsInternal, "ButtonTool147.SharedPropsInternal")
        ButtonTool147.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F2
        ButtonTool147.ForceApplyResources = "SharedPropsInternal"
        Appearance28.Image = resources.GetObject("Appearance28.Image")
        ButtonTool148.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        resources.ApplyResources(ButtonTool148.SharedPropsInternal, "ButtonTool148.SharedPropsInternal")
        ButtonTool148.ForceApplyResources = "SharedPropsInternal"
        Appearance29.Image = resources.GetObject("Appearance29.Image")
        ButtonTool149.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        resources.ApplyResources(ButtonTool149.SharedPropsInternal, "ButtonTool149.SharedPropsInternal")
        ButtonTool149.ForceApplyResources = "SharedPropsInternal"
        Appearance30.Image = resources.GetObject("Appearance30.Image")
        ButtonTool150.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        resources.ApplyResources(ButtonTool150.SharedPropsInternal, "ButtonTool150.SharedPropsInternal")
        ButtonTool150.ForceApplyResources = "SharedPropsInternal"
        Appearance31.Image = resources.GetObject("Appearance31.Image")
        ButtonTool151.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        resources.ApplyResources(ButtonTool151.SharedPropsInternal, "ButtonTool151.SharedPropsInternal")
        ButtonTool151.ForceApplyResources = "SharedPropsInternal"
        Appearance32.Image = resources.GetObject("Appearance32.Image")
        ButtonTool152.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        resources.ApplyResources(ButtonTool152.SharedPropsInternal, "ButtonTool152.SharedPropsInternal")
        ButtonTool152.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool153.SharedPropsInternal, "ButtonTool153.SharedPropsInternal")
        ButtonTool153.ForceApplyResources = "SharedPropsInternal"
        Appearance33.Image = resources.GetObject("Appearance33.Image")
        ButtonTool154.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        resources.ApplyResources(ButtonTool154.SharedPropsInternal, "ButtonTool154.SharedPropsInternal")
        ButtonTool154.ForceApplyResources = "SharedPropsInternal"
        Appearance34.Image = resources.GetObject("Appearance34.Image")
        ButtonTool155.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        resources.ApplyResources(ButtonTool155.SharedPropsInternal, "ButtonTool155.SharedPropsInternal")
        ButtonTool155.ForceApplyResources = "SharedPropsInternal"
        Appearance35.Image = resources.GetObject("Appearance35.Image")
        ButtonTool156.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        resources.ApplyResources(ButtonTool156.SharedPropsInternal, "ButtonTool156.SharedPropsInternal")
        ButtonTool156.ForceApplyResources = "SharedPropsInternal"
        Appearance36.Image = resources.GetObject("Appearance36.Image")
        ButtonTool157.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        resources.ApplyResources(ButtonTool157.SharedPropsInternal, "ButtonTool157.SharedPropsInternal")
        ButtonTool157.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(MdiWindowListTool2.SharedPropsInternal, "MdiWindowListTool2.SharedPropsInternal")
        MdiWindowListTool2.ForceApplyResources = "SharedPropsInternal"
        Appearance37.Image = resources.GetObject("Appearance37.Image")
        ButtonTool158.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        resources.ApplyResources(ButtonTool158.SharedPropsInternal, "ButtonTool158.SharedPropsInternal")
        ButtonTool158.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool158.ForceApplyResources = "SharedPropsInternal"
        Appearance38.Image = resources.GetObject("Appearance38.Image")
        ButtonTool159.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        resources.ApplyResources(ButtonTool159.SharedPropsInternal, "ButtonTool159.SharedPropsInternal")
        ButtonTool159.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlF1
        ButtonTool159.ForceApplyResources = "SharedPropsInternal"
        Appearance39.Image = resources.GetObject("Appearance39.Image")
        ButtonTool160.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        resources.ApplyResources(ButtonTool160.SharedPropsInternal, "ButtonTool160.SharedPropsInternal")
        ButtonTool160.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        ButtonTool160.ForceApplyResources = "SharedPropsInternal"
        Appearance40.Image = resources.GetObject("Appearance40.Image")
        ButtonTool161.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        resources.ApplyResources(ButtonTool161.SharedPropsInternal, "ButtonTool161.SharedPropsInternal")
        ButtonTool161.ForceApplyResources = "SharedPropsInternal"
        Appearance41.Image = resources.GetObject("Appearance41.Image")
        ButtonTool162.SharedPropsInternal.AppearancesSmall.Appearance = Appearance41
        resources.ApplyResources(ButtonTool162.SharedPropsInternal, "ButtonTool162.SharedPropsInternal")
        ButtonTool162.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool15.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool15.SharedPropsInternal, "StateButtonTool15.SharedPropsInternal")
        StateButtonTool15.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool16.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool16.SharedPropsInternal, "StateButtonTool16.SharedPropsInternal")
        StateButtonTool16.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool17.Checked = True
        StateButtonTool17.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool17.SharedPropsInternal, "StateButtonTool17.SharedPropsInternal")
        StateButtonTool17.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool18.Checked = True
        StateButtonTool18.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        Appearance42.Image = resources.GetObject("Appearance42.Image")
        StateButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
        resources.ApplyResources(StateButtonTool18.SharedPropsInternal, "StateButtonTool18.SharedPropsInternal")
        StateButtonTool18.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool19.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        Appearance43.Image = resources.GetObject("Appearance43.Image")
        StateButtonTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance43
        resources.ApplyResources(StateButtonTool19.SharedPropsInternal, "StateButtonTool19.SharedPropsInternal")
        StateButtonTool19.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        StateButtonTool19.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool20.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool20.SharedPropsInternal, "StateButtonTool20.SharedPropsInternal")
        StateButtonTool20.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool163.SharedPropsInternal, "ButtonTool163.SharedPropsInternal")
        ButtonTool163.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool164.SharedPropsInternal, "ButtonTool164.SharedPropsInternal")
        ButtonTool164.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool165.SharedPropsInternal, "ButtonTool165.SharedPropsInternal")
        ButtonTool165.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool166.SharedPropsInternal, "ButtonTool166.SharedPropsInternal")
        ButtonTool166.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool167.SharedPropsInternal, "ButtonTool167.SharedPropsInternal")
        ButtonTool167.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool168.SharedPropsInternal, "ButtonTool168.SharedPropsInternal")
        ButtonTool168.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool169.SharedPropsInternal, "ButtonTool169.SharedPropsInternal")
        ButtonTool169.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool170.SharedPropsInternal, "ButtonTool170.SharedPropsInternal")
        ButtonTool170.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool171.SharedPropsInternal, "ButtonTool171.SharedPropsInternal")
        ButtonTool171.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool172.SharedPropsInternal, "ButtonTool172.SharedPropsInternal")
        ButtonTool172.ForceApplyResources = "SharedPropsInternal"
        Appearance44.Image = resources.GetObject("Appearance44.Image")
        ButtonTool173.SharedPropsInternal.AppearancesSmall.Appearance = Appearance44
        resources.ApplyResources(ButtonTool173.SharedPropsInternal, "ButtonTool173.SharedPropsInternal")
        ButtonTool173.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        ButtonTool173.ForceApplyResources = "SharedPropsInternal"
        Appearance45.Image = resources.GetObject("Appearance45.Image")
        ButtonTool174.SharedPropsInternal.AppearancesSmall.Appearance = Appearance45
        resources.ApplyResources(ButtonTool174.SharedPropsInternal, "ButtonTool174.SharedPropsInternal")
        ButtonTool174.ForceApplyResources = "SharedPropsInternal"
        Appearance46.Image = resources.GetObject("Appearance46.Image")
        ButtonTool175.SharedPropsInternal.AppearancesSmall.Appearance = Appearance46
        resources.ApplyResources(ButtonTool175.SharedPropsInternal, "ButtonTool175.SharedPropsInternal")
        ButtonTool175.ForceApplyResources = "SharedPropsInternal"
        Appearance47.Image = resources.GetObject("Appearance47.Image")
        ButtonTool176.SharedPropsInternal.AppearancesSmall.Appearance = Appearance47
        resources.ApplyResources(ButtonTool176.SharedPropsInternal, "ButtonTool176.SharedPropsInternal")
        ButtonTool176.ForceApplyResources = "SharedPropsInternal"
        Appearance48.Image = resources.GetObject("Appearance48.Image")
        ButtonTool177.SharedPropsInternal.AppearancesSmall.Appearance = Appearance48
        resources.ApplyResources(ButtonTool177.SharedPropsInternal, "ButtonTool177.SharedPropsInternal")
        ButtonTool177.ForceApplyResources = "SharedPropsInternal"
        Appearance49.Image = resources.GetObject("Appearance49.Image")
        ButtonTool178.SharedPropsInternal.AppearancesSmall.Appearance = Appearance49
        resources.ApplyResources(ButtonTool178.SharedPropsInternal, "ButtonTool178.SharedPropsInternal")
        ButtonTool178.ForceApplyResources = "SharedPropsInternal"
        Appearance50.Image = resources.GetObject("Appearance50.Image")
        ButtonTool179.SharedPropsInternal.AppearancesSmall.Appearance = Appearance50
        resources.ApplyResources(ButtonTool179.SharedPropsInternal, "ButtonTool179.SharedPropsInternal")
        ButtonTool179.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool21.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool21.SharedPropsInternal, "StateButtonTool21.SharedPropsInternal")
        StateButtonTool21.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool22.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool22.SharedPropsInternal, "StateButtonTool22.SharedPropsInternal")
        StateButtonTool22.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool23.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool23.SharedPropsInternal, "StateButtonTool23.SharedPropsInternal")
        StateButtonTool23.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool24.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool24.SharedPropsInternal, "StateButtonTool24.SharedPropsInternal")
        StateButtonTool24.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool25.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool25.SharedPropsInternal, "StateButtonTool25.SharedPropsInternal")
        StateButtonTool25.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool26.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool26.SharedPropsInternal, "StateButtonTool26.SharedPropsInternal")
        StateButtonTool26.ForceApplyResources = "SharedPropsInternal"
        StateButtonTool27.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        resources.ApplyResources(StateButtonTool27.SharedPropsInternal, "StateButtonTool27.SharedPropsInternal")
        StateButtonTool27.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(PopupMenuTool31.SharedPropsInternal, "PopupMenuTool31.SharedPropsInternal")
        ButtonTool184.InstanceProps.IsFirstInGroup = True
        ButtonTool186.InstanceProps.IsFirstInGroup = True
        ButtonTool188.InstanceProps.IsFirstInGroup = True
        ButtonTool191.InstanceProps.IsFirstInGroup = True
        ButtonTool194.InstanceProps.IsFirstInGroup = True
        PopupMenuTool31.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool180, ButtonTool181, ButtonTool182, ButtonTool183, ButtonTool184, ButtonTool185, ButtonTool186, ButtonTool187, ButtonTool188, ButtonTool189, ButtonTool190, ButtonTool191, ButtonTool192, ButtonTool193, ButtonTool194, ButtonTool195})
        PopupMenuTool31.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool196.SharedPropsInternal, "ButtonTool196.SharedPropsInternal")
        ButtonTool196.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool197.SharedPropsInternal, "ButtonTool197.SharedPropsInternal")
        ButtonTool197.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool198.SharedPropsInternal, "ButtonTool198.SharedPropsInternal")
        ButtonTool198.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool199.SharedPropsInternal, "ButtonTool199.SharedPropsInternal")
        ButtonTool199.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool200.SharedPropsInternal, "ButtonTool200.SharedPropsInternal")
        ButtonTool200.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool201.SharedPropsInternal, "ButtonTool201.SharedPropsInternal")
        ButtonTool201.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool202.SharedPropsInternal, "ButtonTool202.SharedPropsInternal")
        ButtonTool202.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool203.SharedPropsInternal, "ButtonTool203.SharedPropsInternal")
        ButtonTool203.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool204.SharedPropsInternal, "ButtonTool204.SharedPropsInternal")
        ButtonTool204.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool205.SharedPropsInternal, "ButtonTool205.SharedPropsInternal")
        ButtonTool205.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool206.SharedPropsInternal, "ButtonTool206.SharedPropsInternal")
        ButtonTool206.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool207.SharedPropsInternal, "ButtonTool207.SharedPropsInternal")
        ButtonTool207.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool208.SharedPropsInternal, "ButtonTool208.SharedPropsInternal")
        ButtonTool208.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool209.SharedPropsInternal, "ButtonTool209.SharedPropsInternal")
        ButtonTool209.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool210.SharedPropsInternal, "ButtonTool210.SharedPropsInternal")
        ButtonTool210.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool211.SharedPropsInternal, "ButtonTool211.SharedPropsInternal")
        ButtonTool211.ForceApplyResources = "SharedPropsInternal"
        Appearance51.Image = resources.GetObject("Appearance51.Image")
        ButtonTool212.SharedPropsInternal.AppearancesSmall.Appearance = Appearance51
        resources.ApplyResources(ButtonTool212.SharedPropsInternal, "ButtonTool212.SharedPropsInternal")
        ButtonTool212.ForceApplyResources = "SharedPropsInternal"
        Appearance52.Image = resources.GetObject("Appearance52.Image")
        ButtonTool213.SharedPropsInternal.AppearancesSmall.Appearance = Appearance52
        resources.ApplyResources(ButtonTool213.SharedPropsInternal, "ButtonTool213.SharedPropsInternal")
        ButtonTool213.ForceApplyResources = "SharedPropsInternal"
        Appearance53.Image = resources.GetObject("Appearance53.Image")
        ButtonTool214.SharedPropsInternal.AppearancesSmall.Appearance = Appearance53
        resources.ApplyResources(ButtonTool214.SharedPropsInternal, "ButtonTool214.SharedPropsInternal")
        ButtonTool214.ForceApplyResources = "SharedPropsInternal"
        Appearance54.Image = resources.GetObject("Appearance54.Image")
        ButtonTool215.SharedPropsInternal.AppearancesSmall.Appearance = Appearance54
        resources.ApplyResources(ButtonTool215.SharedPropsInternal, "ButtonTool215.SharedPropsInternal")
        ButtonTool215.ForceApplyResources = "SharedPropsInternal"
        PopupMenuTool32.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Segmented
        Appearance55.Image = resources.GetObject("Appearance55.Image")
        PopupMenuTool32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance55
        resources.ApplyResources(PopupMenuTool32.SharedPropsInternal, "PopupMenuTool32.SharedPropsInternal")
        PopupMenuTool32.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool216, ButtonTool217, ButtonTool218, ButtonTool219, ButtonTool220, ButtonTool221, ButtonTool222, ButtonTool223, ButtonTool224, ButtonTool225})
        PopupMenuTool32.ForceApplyResources = "SharedPropsInternal"
        PopupMenuTool33.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Segmented
        Appearance56.Image = resources.GetObject("Appearance56.Image")
        PopupMenuTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance56
        resources.ApplyResources(PopupMenuTool33.SharedPropsInternal, "PopupMenuTool33.SharedPropsInternal")
        PopupMenuTool33.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool226, ButtonTool227, ButtonTool228, ButtonTool229, ButtonTool230, ButtonTool231, ButtonTool232, ButtonTool233, ButtonTool234, ButtonTool235})
        PopupMenuTool33.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool236.SharedPropsInternal, "ButtonTool236.SharedPropsInternal")
        ButtonTool236.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool237.SharedPropsInternal, "ButtonTool237.SharedPropsInternal")
        ButtonTool237.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool238.SharedPropsInternal, "ButtonTool238.SharedPropsInternal")
        ButtonTool238.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool239.SharedPropsInternal, "ButtonTool239.SharedPropsInternal")
        ButtonTool239.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool240.SharedPropsInternal, "ButtonTool240.SharedPropsInternal")
        ButtonTool240.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool241.SharedPropsInternal, "ButtonTool241.SharedPropsInternal")
        ButtonTool241.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool242.SharedPropsInternal, "ButtonTool242.SharedPropsInternal")
        ButtonTool242.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool243.SharedPropsInternal, "ButtonTool243.SharedPropsInternal")
        ButtonTool243.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool244.SharedPropsInternal, "ButtonTool244.SharedPropsInternal")
        ButtonTool244.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool245.SharedPropsInternal, "ButtonTool245.SharedPropsInternal")
        ButtonTool245.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool246.SharedPropsInternal, "ButtonTool246.SharedPropsInternal")
        ButtonTool246.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool247.SharedPropsInternal, "ButtonTool247.SharedPropsInternal")
        ButtonTool247.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool248.SharedPropsInternal, "ButtonTool248.SharedPropsInternal")
        ButtonTool248.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool249.SharedPropsInternal, "ButtonTool249.SharedPropsInternal")
        ButtonTool249.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool250.SharedPropsInternal, "ButtonTool250.SharedPropsInternal")
        ButtonTool250.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool251.SharedPropsInternal, "ButtonTool251.SharedPropsInternal")
        ButtonTool251.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool252.SharedPropsInternal, "ButtonTool252.SharedPropsInternal")
        ButtonTool252.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool253.SharedPropsInternal, "ButtonTool253.SharedPropsInternal")
        ButtonTool253.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool254.SharedPropsInternal, "ButtonTool254.SharedPropsInternal")
        ButtonTool254.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool255.SharedPropsInternal, "ButtonTool255.SharedPropsInternal")
        ButtonTool255.ForceApplyResources = "SharedPropsInternal"
        Appearance57.Image = resources.GetObject("Appearance57.Image")
        ButtonTool256.SharedPropsInternal.AppearancesSmall.Appearance = Appearance57
        resources.ApplyResources(ButtonTool256.SharedPropsInternal, "ButtonTool256.SharedPropsInternal")
        ButtonTool256.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(PopupMenuTool34.SharedPropsInternal, "PopupMenuTool34.SharedPropsInternal")
        PopupMenuTool34.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool257, ButtonTool258, ButtonTool259, ButtonTool260, ButtonTool261, ButtonTool262})
        PopupMenuTool34.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool263.SharedPropsInternal, "ButtonTool263.SharedPropsInternal")
        ButtonTool263.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool264.SharedPropsInternal, "ButtonTool264.SharedPropsInternal")
        ButtonTool264.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool265.SharedPropsInternal, "ButtonTool265.SharedPropsInternal")
        ButtonTool265.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool266.SharedPropsInternal, "ButtonTool266.SharedPropsInternal")
        ButtonTool266.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool267.SharedPropsInternal, "ButtonTool267.SharedPropsInternal")
        ButtonTool267.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool268.SharedPropsInternal, "ButtonTool268.SharedPropsInternal")
        ButtonTool268.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(ButtonTool269.SharedPropsInternal, "ButtonTool269.SharedPropsInternal")
        ButtonTool269.ForceApplyResources = "SharedPropsInternal"
        resources.ApplyResources(PopupMenuTool35.SharedPropsInternal, "PopupMenuTool35.SharedPropsInternal")
        PopupMenuTool35.ForceApplyResources = "SharedPropsInternal"
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool10, PopupMenuTool13, PopupMenuTool18, PopupMenuTool20, PopupMenuTool21, PopupMenuTool22, ButtonTool78, ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82, ButtonTool83, ButtonTool84, ButtonTool85, PopupMenuTool23, PopupMenuTool24, ButtonTool101, ButtonTool102, ButtonTool103, ButtonTool104, ButtonTool105, ButtonTool106, ButtonTool107, ButtonTool108, ButtonTool109, ButtonTool110, ButtonTool111, ButtonTool112, ButtonTool113, ButtonTool114, ButtonTool115, PopupMenuTool25, ButtonTool120, ButtonTool121, PopupMenuTool26, ButtonTool122, ButtonTool123, ButtonTool124, ButtonTool125, PopupMenuTool28, ButtonTool133, ButtonTool134, ButtonTool135, ButtonTool136, ButtonTool137, ButtonTool138, ButtonTool139, ButtonTool140, PopupMenuTool29, ButtonTool145, ButtonTool146, ButtonTool147, ButtonTool148, ButtonTool149, ButtonTool150, ButtonTool151, ButtonTool152, ButtonTool153, ButtonTool154, ButtonTool155, ButtonTool156, ButtonTool157, MdiWindowListTool2, ButtonTool158, ButtonTool159, ButtonTool160, ButtonTool161, ButtonTool162, StateButtonTool15, StateButtonTool16, StateButtonTool17, StateButtonTool18, StateButtonTool19, StateButtonTool20, ButtonTool163, ButtonTool164, ButtonTool165, ButtonTool166, ButtonTool167, ButtonTool168, ButtonTool169, ButtonTool170, ButtonTool171, ButtonTool172, PopupMenuTool30, ButtonTool173, ButtonTool174, ButtonTool175, ButtonTool176, ButtonTool177, ButtonTool178, ButtonTool179, StateButtonTool21, StateButtonTool22, StateButtonTool23, StateButtonTool24, StateButtonTool25, StateButtonTool26, StateButtonTool27, PopupMenuTool31, ButtonTool196, ButtonTool197, ButtonTool198, ButtonTool199, ButtonTool200, ButtonTool201, ButtonTool202, ButtonTool203, ButtonTool204, ButtonTool205, ButtonTool206, ButtonTool207, ButtonTool208, ButtonTool209, ButtonTool210, ButtonTool211, ButtonTool212, ButtonTool213, ButtonTool214, ButtonTool215, PopupMenuTool32, PopupMenuTool33, ButtonTool236, ButtonTool237, ButtonTool238, ButtonTool239, ButtonTool240, ButtonTool241, ButtonTool242, ButtonTool243, ButtonTool244, ButtonTool245, ButtonTool246, ButtonTool247, ButtonTool248, ButtonTool249, ButtonTool250, ButtonTool251, ButtonTool252, ButtonTool253, ButtonTool254, ButtonTool255, ButtonTool256, PopupMenuTool34, ButtonTool263, ButtonTool264, ButtonTool265, ButtonTool266, ButtonTool267, ButtonTool268, ButtonTool269, PopupMenuTool35})
        '
        '_frmMain_Toolbars_Dock_Area_Right
        '
        Me._frmMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMain_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me._frmMain_Toolbars_Dock_Area_Right, "_frmMain_Toolbars_Dock_Area_Right")
        Me._frmMain_Toolbars_Dock_Area_Right.Name = "_frmMain_Toolbars_Dock_Area_Right"
        Me._frmMain_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me._frmMain_Toolbars_Dock_Area_Top, "_frmMain_Toolbars_Dock_Area_Top")
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmMain_Toolbars_Dock_Area_Bottom
        '
        Me._frmMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMain_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me._frmMain_Toolbars_Dock_Area_Bottom, "_frmMain_Toolbars_Dock_Area_Bottom")
        Me._frmMain_Toolbars_Dock_Area_Bottom.Name = "_frmMain_Toolbars_Dock_Area_Bottom"
        Me._frmMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraTabbedMdiManager1
        '
        Me.UltraTabbedMdiManager1.ImageList = Me.ImageListTree
        Me.UltraTabbedMdiManager1.MdiParent = Me
        Appearance58.Image = "DocumentModified.ico"
        Me.UltraTabbedMdiManager1.TabSettings.ActiveTabAppearance = Appearance58
        Appearance59.Image = "DocumentModified.ico"
        Me.UltraTabbedMdiManager1.TabSettings.SelectedTabAppearance = Appearance59
        Appearance60.Image = "Document.ico"
        Me.UltraTabbedMdiManager1.TabSettings.TabAppearance = Appearance60
        Me.UltraTabbedMdiManager1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraTabbedMdiManager1.ViewStyle = Infragistics.Win.UltraWinTabbedMdi.ViewStyle.Office2007
        '
        'ImageListTree
        '
        Me.ImageListTree.ImageStream = CType(resources.GetObject("ImageListTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTree.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTree.Images.SetKeyName(0, "Document.ico")
        Me.ImageListTree.Images.SetKeyName(1, "DocumentModified.ico")
        Me.ImageListTree.Images.SetKeyName(2, "EDIT.ICO")
        '
        'UltraStatusBar1
        '
        resources.ApplyResources(Me.UltraStatusBar1, "UltraStatusBar1")
        Me.UltraStatusBar1.Name = "UltraStatusBar1"
        UltraStatusPanel1.Key = "ProgressBar"
        UltraStatusPanel1.ProgressBarInfo.Label = resources.GetString("resource.Label")
        UltraStatusPanel1.ProgressBarInfo.Style = Infragistics.Win.UltraWinProgressBar.ProgressBarStyle.Continuous
        UltraStatusPanel1.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.ProgressBar
        UltraStatusPanel1.Width = 300
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel2.Width = 150
        UltraStatusPanel3.Key = "LineColumnPos"
        resources.ApplyResources(UltraStatusPanel3, "UltraStatusPanel3")
        UltraStatusPanel4.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.[Date]
        UltraStatusPanel5.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.CapsLock
        Me.UltraStatusBar1.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3, UltraStatusPanel4, UltraStatusPanel5})
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.UltraTabControl1)
        resources.ApplyResources(Me.DockableWindow1, "DockableWindow1")
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        resources.ApplyResources(Me.WindowDockingArea3, "WindowDockingArea3")
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        '
        'WindowDockingArea2
        '
        resources.ApplyResources(Me.WindowDockingArea2, "WindowDockingArea2")
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me._frmMainAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me._frmMainUnpinnedTabAreaTop)
        Me.Controls.Add(Me._frmMainUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._frmMainUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._frmMainUnpinnedTabAreaRight)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.UltraStatusBar1)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.UltraTree1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
