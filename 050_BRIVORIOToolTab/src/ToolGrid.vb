' Holds the designer-declared parts of a UserControl built around an Infragistics UltraGrid, a
' panel, a ToolStrip and a set of context-menu items, together with the private state the control
' keeps. The controls are declared WithEvents, so event handlers can bind to them through Handles
' clauses. Dispose tears down the designer component container before the base control releases
' its own resources.
Option Strict Off
Option Explicit On 

Imports Microsoft.VisualBasic
Imports Microsoft.Win32.Registry
Imports System
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Imports ESPRIT.Cutting
Imports ESPRIT.Constants
Imports ESPRIT.Tools
Imports ESPRIT.Utils
Imports ESPRIT.Commands
Imports ESPRIT.Machines
Imports ESPRIT.Properties


Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports ESPRIT
Imports BRIVORIO.CYBERIOManagerUI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ToolGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws, so the base control is always released.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing is True) and
            ' only if it was ever created; finalizer-driven calls skip managed cleanup.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Declarations"

#Region "Context Menu Export Option"


#End Region

#Region "Context Menu"

    Friend WithEvents mnuUpdateToolInDatabase As ToolStripMenuItem
    Friend WithEvents mnuSaveToCYBERIO As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripSeparator
    Friend WithEvents mnuAdvanced As ToolStripMenuItem
    Friend WithEvents mnuPrint As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As ToolStripSeparator
    Friend WithEvents mnuRefresh As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripSeparator
    Friend WithEvents mnuOptions As ToolStripMenuItem
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents mnuExpandAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCollapseAll As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnueditmachinesetup As ToolStripMenuItem

    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents mnuEditTurret As ToolStripMenuItem

#End Region

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents ToolStripSplitButtonAddtool As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolBarMenuMillingTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarMenuTurningTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Because the grid is declared WithEvents, assigning a different grid instance moves any
    ''' Handles-bound handlers onto the new instance.
    ''' </summary>
    Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ToolStripButtonMachining As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonKnowledgebase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRenumber As ToolStripMenuItem
    Friend WithEvents mnuNCCodeAdvanced As System.Windows.Forms.ToolStripMenuItem

    Private m_OriginalFontSize As Single

#End Region


    Private mInFormat As Boolean
    ''' <summary>
    ''' The printer, page and document settings all stay Nothing until they are assigned, so any
    ''' code that reads them must allow for the unset case.
    ''' </summary>
    Private m_PrintSettings As System.Drawing.Printing.PrinterSettings
    Private m_PageSettings As System.Drawing.Printing.PageSettings
    Private m_PrintDocument As System.Drawing.Printing.PrintDocument
    Private M_SuspendAfterToolModify As Boolean
    Private m_InDragDrop As Boolean
    Private m_CurrentHElement As Infragistics.Win.UltraWinGrid.HeaderUIElement
    ''' <summary>
    ''' Hashtable keys and values are untyped Objects, so every read must cast its entry back to the
    ''' expected type. A lookup of an absent key returns Nothing.
    ''' </summary>
    Private m_RowState As System.Collections.Hashtable
    ''' <summary>
    ''' Holds a reference to one grid row, or Nothing when no row is set.
    ''' </summary>
    Private m_EditRow As Infragistics.Win.UltraWinGrid.UltraGridRow

End Class
