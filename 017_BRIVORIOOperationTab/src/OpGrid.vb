' Declares the fields of a designer-generated partial UserControl that hosts an Infragistics grid,
' along with its context-menu items, zoom entries, a progress bar and an image list. Beyond the
' controls, it keeps state for the mode, drag and drop, status images, printing and a row draw
' filter. It also holds a set of Boolean flags, named for initialising, selection, sorting,
' simulation, technology editing, drag and drop and renaming. The Dispose override releases the
' designer's component container before handing off to the base control.
Imports System.Drawing.Printing
Imports Infragistics.Win.UltraWinGrid
Imports EspritConstants

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class OpGrid
    Inherits System.Windows.Forms.UserControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose, not from a finalizer, and is
        ' skipped when it was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, so the control's own resources are released even when
        ' the container is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the other half of this partial class attach to these
    ''' items' events.
    ''' </summary>
    Friend WithEvents CellsMenuItemAdvancedSorting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSeperator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CellsMenuItemOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemEditOp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoom50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoom75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoom100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoom200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoomCustom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxZoomValue As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CellsMenuItemSaveTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemExportGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemGroupBy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemEditParentOperation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemHide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UltraProgressBar1 As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents CellsMenuItemAdvancedNCCode As System.Windows.Forms.ToolStripMenuItem

    'Mode
    Private m_OriginalFontSize As Single
    ''' <summary>
    ''' Holds a value of espMachiningType from EspritConstants; it is zero until assigned.
    ''' </summary>
    Private m_Mode As espMachiningType

    'Infrastructure
    Private m_SettingMode As Boolean
    ''' <summary>
    ''' Like the other Boolean flags here, this starts False.
    ''' </summary>
    Private m_Initilizing As Boolean

    'Grid's Drag and Drop
    Private m_RowBorderColor As Color

    ''' <summary>
    ''' Declared WithEvents, unlike the other non-control fields, so the draw filter's events can be
    ''' handled in this class.
    ''' </summary>
    Friend WithEvents m_GridRowDrawHandler As UltraGridRowDrawFilter

    ''' <summary>
    ''' Each status image has its own field rather than a shared collection.
    ''' </summary>
    Private m_SA_ProcessingImage1 As Image
    Private m_SA_ProcessingImage As Image
    Private m_SA_CompleteImage As Image
    Private m_SA_AbortImage As Image
    Private m_SA_ErrorImage As Image
    Private m_SA_WaitingImage As Image


    Private m_InGroupChange As Boolean
    ''' <summary>
    ''' Friend rather than Private, so this flag can be read or set from elsewhere in the assembly.
    ''' </summary>
    Friend m_InGridSelectionChange As Boolean

    'Sorting
    Private m_InAdvancedSort As Boolean

    'Time Study
    Private m_InSimulation As Boolean
    ''' <summary>
    ''' Holds a row reference and stays Nothing until a row is stored in it.
    ''' </summary>
    Private m_PreviousSimRow As UltraGridRow

    'Click events
    Private m_CurrentHElement As HeaderUIElement

    'Print
    Private m_PrintSettings As PrinterSettings
    ''' <summary>
    ''' Page settings are kept apart from the printer settings above.
    ''' </summary>
    Private m_PageSettings As PageSettings
    Private m_PrintDocument As PrintDocument

    'Selection
    Private m_InTechEdit As Boolean

    'Ignore OperationGrid Selection Changes
    Private m_IngnoreSelectionChange As Boolean

    'Drag and Drop
    Private m_InGridDragDrop As Boolean
    Private m_InDragDrop As Boolean
    Private m_DragToolSelected As Boolean

    'Rename
    Private m_InRename As Boolean

End Class
