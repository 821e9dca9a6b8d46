' Declares the controls, working state and public events of a Windows Forms dialog, together with
' the Dispose override that tears the form down. Controls are held in WithEvents fields, so a
' handler written with a Handles clause is attached when a field is assigned and moves to the new
' object if the field is reassigned. Most state is per instance, but the DataSet, DataView and
' Operations fields are Shared, so every open instance sees the same objects and they outlive any
' single form. Flags, counters, strings and arrays start at their language defaults (False, 0,
' Nothing) until code assigns them.
Imports System.ComponentModel
Imports System.Threading
Imports BRIVORIO.MiteTor.Methods

#Region "Part 1"
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.Runtime.InteropServices.ComVisible(False)> _
Partial Public Class SettingsReader
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so a container that is Nothing is never touched; when disposing
        ' is False the call comes from finalization, and the managed container is left alone
        ' because it may already have been finalized.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths and after the container cleanup, so the base Form releases its window
        ' handle and child controls last; leaving it out would leave the base class's resources
        ' unreleased.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is WithEvents: assigning a new instance detaches Handles-clause handlers
    ''' from the old object and attaches them to the new one, so replacing a control at run time
    ''' keeps its event wiring.
    ''' </summary>
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents pnParameters As System.Windows.Forms.Panel
    Friend WithEvents groupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCutStrategy As System.Windows.Forms.Label
    Friend WithEvents label12 As System.Windows.Forms.Label
    Friend WithEvents label13 As System.Windows.Forms.Label
    Friend WithEvents label14 As System.Windows.Forms.Label
    Friend WithEvents label15 As System.Windows.Forms.Label
    Friend WithEvents label16 As System.Windows.Forms.Label
    Friend WithEvents label18 As System.Windows.Forms.Label
    Friend WithEvents label17 As System.Windows.Forms.Label
    Friend WithEvents label19 As System.Windows.Forms.Label
    Friend WithEvents label20 As System.Windows.Forms.Label
    Friend WithEvents label21 As System.Windows.Forms.Label
    Friend WithEvents label22 As System.Windows.Forms.Label
    Friend WithEvents gbMaterialAndWorkpieceData As System.Windows.Forms.GroupBox
    Friend WithEvents lblSurfaceFinish As System.Windows.Forms.Label
    Friend WithEvents lblMaterialThickness As System.Windows.Forms.Label
    Friend WithEvents lblWorkpieceMaterial As System.Windows.Forms.Label
    Friend WithEvents lblWireMaterial As System.Windows.Forms.Label
    Friend WithEvents lblWireDiameter As System.Windows.Forms.Label
    Friend WithEvents lblMachiningType As System.Windows.Forms.Label
    Friend WithEvents gbSeriesTechnology As System.Windows.Forms.GroupBox
    Friend WithEvents label26 As System.Windows.Forms.Label
    Friend WithEvents label27 As System.Windows.Forms.Label
    Friend WithEvents gbDatabases As System.Windows.Forms.GroupBox
    Friend WithEvents cbDatabases As BRIVORIO.MiteTor.StretchCombo
    Friend WithEvents contextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents menuItemEditProp As System.Windows.Forms.MenuItem
    Friend WithEvents menuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents menuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents menuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents menuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents menuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents menuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents DataGridViewOffset As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonAddCuts As System.Windows.Forms.Button
    Friend WithEvents btnAddMachiningType As System.Windows.Forms.Button
    Friend WithEvents btnAddMaterialThickness As System.Windows.Forms.Button
    Friend WithEvents btnAddWireMaterial As System.Windows.Forms.Button
    Friend WithEvents btnAddWireDiameter As System.Windows.Forms.Button
    Friend WithEvents ButtonCreateReset As System.Windows.Forms.Button
    Friend WithEvents ButtonAddMachines As System.Windows.Forms.Button
    Friend WithEvents btnAddSurfaceFinish As System.Windows.Forms.Button
    Friend WithEvents btnAddWorkpieceMaterial As System.Windows.Forms.Button
    Friend WithEvents gbPunchAndDieClearance As System.Windows.Forms.GroupBox
    Friend WithEvents lblClearance As System.Windows.Forms.Label
    Friend WithEvents TextBoxClearance As System.Windows.Forms.TextBox
    Friend WithEvents btnAddMachiningFluid As System.Windows.Forms.Button
    Friend WithEvents lblMachiningFluid As System.Windows.Forms.Label
    Friend WithEvents btnAddNozzlePosition As System.Windows.Forms.Button
    Friend WithEvents lblNozzlePosition As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblOutputAIC As System.Windows.Forms.Label
    Friend WithEvents lblOutputSFCC As System.Windows.Forms.Label
    Friend WithEvents cbShowData As System.Windows.Forms.CheckBox
    Friend WithEvents pnOffset As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridViewCutData As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewFeedrate As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    ''' <summary>
    ''' Its DoWork handler runs on a thread-pool thread, where Windows Forms controls may not be
    ''' touched; ProgressChanged and RunWorkerCompleted are raised on the thread that called
    ''' RunWorkerAsync, which is the UI thread when the form starts it.
    ''' </summary>
    Friend WithEvents BackgroundWorkerLoadEntities As System.ComponentModel.BackgroundWorker
    Friend WithEvents gbAICData As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewAic As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnAddControl As System.Windows.Forms.Button
    Friend WithEvents lblControl As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewCutsSettings As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFeedrate As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewPrecision As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelAicSfcc As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelPrecision As System.Windows.Forms.Panel
    Friend WithEvents cbCutsCount As BRIVORIO.MiteTor.StretchCombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelButtons As System.Windows.Forms.Panel
    Friend WithEvents PanelDisclaimer As System.Windows.Forms.Panel
    Friend WithEvents p1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents p2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents p3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents p4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents p5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents p6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents p7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents p8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents p9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents p10 As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "Declarations"


    ''' <summary>
    ''' Shared, so one DataSet exists for the whole application domain: every instance of this form
    ''' reads and replaces the same object, and it remains after a form closes.
    ''' </summary>
    Private Shared mainDs As DataSet
    Public ht As Hashtable
    ''' <summary>
    ''' Also Shared; a DataView keeps a reference to the table it was built on, so it stays tied to
    ''' that table even if mainDs is later assigned a different DataSet.
    ''' </summary>
    Private Shared dvControlType As DataView
    ''' <summary>
    ''' Dim at class level declares a Private field, as do the other Dim lines here; the string
    ''' starts as Nothing, so calling a member such as Length on it before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Dim lastClearance As String
    Private selectedUnitMn As UnitManager
    Private ToleranceID As String
    ''' <summary>
    ''' Code running on a Thread started from this field runs apart from the UI thread and must go
    ''' through Invoke to reach controls; a foreground thread also keeps the process alive after the
    ''' form closes.
    ''' </summary>
    Private TableThread As Thread
    Public mCuts As Cuts

    ''' <summary>
    ''' Hashtable keys and values are Object, so reads need a cast, and looking up a missing key
    ''' returns Nothing instead of throwing.
    ''' </summary>
    Private mRyHTByPrecision As Hashtable
    Private currentPrecision As Integer
    Private currentSFCCDigit As Integer
    ''' <summary>
    ''' These eleven text strings, with the Private CBTextStrategy below, all start as Nothing.
    ''' </summary>
    Dim CBTextControlType As String
    Dim CBTextMachine As String
    Dim CBTextMachiningFluid As String
    Dim CBTextWireDiameter As String
    Dim CBTextWire As String
    Dim CBTextWorkpiece As String
    Dim CBTextThickness As String
    Dim CBTextMachiningType As String
    Dim CBTextSurfaceFinish As String
    Dim CBTextNozzlePosition As String
    Private CBTextStrategy As String

    ''' <summary>
    ''' Twelve ID strings: one named after each text field above, plus CBTextCutSettinsId, which has
    ''' no text counterpart.
    ''' </summary>
    Dim CBTextControlTypeID As String
    Dim CBTextMachineID As String
    Dim CBTextMachiningFluidID As String
    Dim CBTextWireDiameterID As String
    Dim CBTextWireID As String
    Dim CBTextWorkpieceID As String
    Dim CBTextMachiningTypeID As String
    Dim CBTextThicknessID As String
    Dim CBTextSurfaceFinishID As String
    Dim CBTextNozzlePositionID As String
    Dim CBTextStrategyID As String
    Dim CBTextCutSettinsId As String


    ''' <summary>
    ''' Public and untyped, so code outside the form can read or replace the whole table, and every
    ''' value comes back as Object.
    ''' </summary>
    Public sParams As Hashtable
    Public DefaultLaunch As Boolean

    ''' <summary>
    ''' An array of ArrayList declared without a size, so the field is Nothing until code allocates
    ''' it with ReDim or assigns an array; indexing it before then throws.
    ''' </summary>
    Public OutputValues() As ArrayList
    Public InputParams As DBParams
    Public Loaded As Boolean
    Private ResetUnit As Boolean

    ''' <summary>
    ''' Both lists are Nothing until created with New List(Of String); calling Add before that
    ''' throws NullReferenceException.
    ''' </summary>
    Public AicOuputStatus As List(Of String)
    Public SFCCOuputStatus As List(Of String)

    ''' <summary>
    ''' Twelve Boolean flags, all False when the form is constructed.
    ''' </summary>
    Private databaseSet As Boolean
    Private controlTypeSet As Boolean
    Private machineSet As Boolean
    Private machiningFluidSet As Boolean
    Private wireDiameterSet As Boolean
    Private wireSet As Boolean
    Private workpieceSet As Boolean
    Private thicknessSet As Boolean
    Private machiningTypeSet As Boolean
    Private nozzlePositionSet As Boolean
    Private surfaceFinishSet As Boolean
    Private strategySet As Boolean

    Private UpdatingCutsCount As Boolean
    Private UpdatingPrecision As Boolean

    ''' <summary>
    ''' Four fields on one declaration line; each gets its own storage and starts at 0, as do the
    ''' two Doubles on the next line.
    ''' </summary>
    Private controlIndex As Integer, fluidIndex As Integer, materialIndex As Integer, wireSizeIndex As Integer
    Private thicknessValue As Double, surfaceFinishVal As Double
    Dim ds As DataSet
    ''' <summary>
    ''' Public and Shared, so any code can replace the single Operations reference that all
    ''' instances use, and a change made through one form is seen by every other.
    ''' </summary>
    Public Shared Op As Operations


#End Region
#Region "Variables"

    Private DefaultCustom As Boolean

    Private rg1_1 As String
    Private rg1_2 As String
    Private rg1_3 As String
    Private rg1_4 As String
    Private rg2_1 As String
    Private rg2_2 As String
    Private rg2_3 As String
    Private rg2_4 As String


    ''' <summary>
    ''' Lists, filters and the Hashtable in this group are Nothing until assigned, and Integer
    ''' PrecisionDefault starts at 0.
    ''' </summary>
    Private PrecisionList As List(Of Integer)
    Private RestrictedPrecisionList As List(Of Integer)
    Private SurfaceFinishList As List(Of Double)
    Private PrecisionDefault As Integer
    ''' <summary>
    ''' The filters are typed Object and accept any value; reading one as a specific type needs a
    ''' cast, which throws InvalidCastException on a mismatch.
    ''' </summary>
    Private PrecisionFilter As Object
    Private SurfaceFinishFilter As Object
    Private CutsCountFilter As Object
    Private CutsCountList As List(Of MiteTor.Data.CutInfo)
    Private AvgSpeedPerPrecisionList As Hashtable

    Private cutsCountSet As Boolean
    Private own As Boolean

    ''' <summary>
    ''' Arrays declared without a size stay Nothing until assigned, like HidenColumns and
    ''' CutSettingsHidenColumns below.
    ''' </summary>
    Private SkimStream() As String
    Private ComboName As String

    Private InchUnit As UnitManager
    Private MetricUnit As UnitManager

    Private DBDefault As DatabaseManager
    Private DBCustom As DatabaseManager
    Private CurrentSelectedDatabase As DatabaseManager

    Private FeedrateTable As DataTable

    Private HidenColumns() As String

    Private CutSettingsHidenColumns() As String

    ''' <summary>
    ''' Widths and heights start at 0 until code measures or sets them.
    ''' </summary>
    Private DefaultWidth As Integer
    Private ShowDataWidth As Integer
    Private HideDataWidth As Integer
    Private ShowPrecisionHeight As Integer
    Private HidePrecisionHeight As Integer

    ''' <summary>
    ''' SolidBrush implements IDisposable; these fields are not in the components container, so the
    ''' Dispose override above does not reach them, and they are released only where code disposes
    ''' them directly.
    ''' </summary>
    Private foreColorBrushWireDiameter As SolidBrush
    Private foreColorBrushThickness As SolidBrush
    Private foreColorBrushSurfaceFinish As SolidBrush

    Private clearanceLoaded As Boolean
    Private EAFeedrate As Double
    Private SAFeedrate As Double
#End Region
#Region "Events"

    'Default Values Editor Event
    Public Event DefaultValueModified As DefaultValueModifiedEventHandler
    ''' <summary>
    ''' In Visual Basic, RaiseEvent with no subscribers does nothing, so raising these events needs
    ''' no check for attached handlers.
    ''' </summary>
    Public Event DefaultValueUpdated As DefaultValueUpdatedEventHandler
    Private ValueUpdated As Boolean

    'Expert System Event
    Public Event ExpertSystemLaunch As ExpertSystemLaunchEventHandler
    Public Event ValueProvided As ValueProvidedEventHandler

    ''' <summary>
    ''' Handlers on these events run synchronously, in subscription order, on whatever thread calls
    ''' RaiseEvent, and an exception from one handler stops the handlers after it.
    ''' </summary>
    Public Event ProvidedParamsChanged As ProvidedParamsChangedEventHandler

#End Region

End Class
#End Region
