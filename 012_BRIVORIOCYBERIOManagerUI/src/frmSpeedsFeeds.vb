' Holds the disposal logic, menu and toolbar controls, and private state of a form that binds
' several KBMDAL collections to controls through CurrencyManager fields and shows rows in an
' Infragistics UltraGrid. Fields declared WithEvents let other parts of the class attach handlers
' with Handles clauses. The plain fields hold data, settings and flags that the form's methods
' share. Dispose goes through the designer container so that components registered there are
' released with the form.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.Brasalio
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports BRIVORIO.KBMDAL.Connection.CYBERIOSqlClient
Imports Infragistics.Win.UltraWinGrid
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.Settings.SpeedsFeeds

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSpeedsFeeds
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing check keeps managed components from being touched when Dispose runs from a
        ' finalizer. The Nothing check covers a form whose designer code created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own handle and child controls are
        ' released even when there is no container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in the class can wire their Click handlers; the
    ''' same holds for each WithEvents item below.
    ''' </summary>
    Friend WithEvents MenuItemSpeedFeedGraphData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialConditionsSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemMaterialConditionsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialConditionsCopyAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialConditionsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialClassesSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemMaterialClassesCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialClassesCopyAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialClassesPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStandardsSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemStandardsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStandardsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStandardsSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemStandardsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStandardsExportSelectedXML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStandardsImportXML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStandardsSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSpeedFeedAddSelectedtoAll As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents UltraExpandableGroupBoxFilters As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents UltraExpandableGroupBoxPanelFilters As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents ToolStripLabelViewinput As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripDropDownButtonDefaultUnit As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents InchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetricToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeutralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButtonOpStyle As System.Windows.Forms.ToolStripDropDownButton

    Friend WithEvents MenuItemSpeedFeedSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSpeedFeedAllowGridInLineEditing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabelMachineModeFilter As System.Windows.Forms.ToolStripStatusLabel

#Region "Constructor code"
    ''' <summary>
    ''' Public event, so code outside the form can subscribe; its handler signature comes from
    ''' InitializeCompleteEventHandler.
    ''' </summary>
    Public Event InitializeComplete As InitializeCompleteEventHandler

#End Region

#Region " declarations"
    ' collections
    Private m_Standards As Standards
    ''' <summary>
    ''' Each collection field starts as Nothing until the class assigns it, so code reading it
    ''' before that point gets a null reference.
    ''' </summary>
    Private m_MaterialClasses As MaterialClasses
    Private m_MaterialConditions As MaterialConditions
    Private m_Operations As Operations
    Private m_CutterMaterials As CutterMaterials
    Private m_SpeedFeedDatas As SpeedFeedDatas
    Private m_Materials As Materials


    ''' <summary>
    ''' A CurrencyManager tracks the current position in a bound list. Being WithEvents, its
    ''' position and item changes can be handled by Handles clauses.
    ''' </summary>
    Private WithEvents m_CMStandards As CurrencyManager
    Private WithEvents m_CMMaterialClasses As CurrencyManager
    Private WithEvents m_CMMaterialConditions As CurrencyManager
    Private WithEvents m_CMOperations As CurrencyManager
    Private WithEvents m_CMCutterMaterials As CurrencyManager
    Private WithEvents m_CMMaterials As CurrencyManager
    ''' <summary>
    ''' Unlike the managers above, this one is not WithEvents, so its events can only be handled
    ''' through AddHandler.
    ''' </summary>
    Private m_CMSpeedFeedDatas As CurrencyManager


    Private WithEvents m_SpeedFeedGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Private m_ToolTip As ToolTip
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update controls
    ''' without marshalling.
    ''' </summary>
    Private WithEvents m_GUITimer As Timer

    Private m_IsProcessing As Boolean
    Private m_RunningThreads As Integer

    Private m_ExportFileName As String
    Private m_ExportSelectedOnly As Boolean

    Private m_CalculationItems As CalculationStyleItems
    Private m_CurrentCalcStyle As CalculationStyleItem

    Private m_CYBERIOSettings As CYBERIOSettings.CYBERIOSpeedFeedManager

    Private m_unit As UIManager.InputUnit

    Private m_Favorites As tblFavorites

    Private m_Processing As Boolean
    Private m_ImportPreserveChanges As Boolean
    ''' <summary>
    ''' Boolean fields default to False until the class sets them.
    ''' </summary>
    Private m_IsExport As Boolean

    ''' <summary>
    ''' A StringCollection keeps entries as plain strings in insertion order and accepts duplicates;
    ''' it is Nothing until assigned.
    ''' </summary>
    Private m_XMLImportFiles As System.Collections.Specialized.StringCollection
#End Region

End Class
