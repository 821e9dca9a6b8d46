' Declares the controls, background workers, image lists, presenter references and events of a
' user control that implements IVision5ControlView, and releases its component container when
' disposed. Most editing controls come in three parallel sets suffixed LT, Cyl and UT: a strategy
' combo, an offset grid, a cut-setting grid, a sand-blast combo and an options combo. A settings
' grid and single combos for undercut, offset wire path, corner blend, finish quality and variocut
' stand beside them. The presenter, data mapper and parent presenter fields, like the binding list
' and the three output arrays, hold Nothing until something assigns them.
Imports BRIVORIO.TALRINIX.NewVisionGui.DataGridViewAdvancedTextboxColumn
Imports BRIVORIO.TALRINIX.WireProjectPartDescriptionPresenter
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NewVisionGui
    Inherits UserControl
    Implements IVision5ControlView

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class disposal runs even when disposing the
        ' component container throws, so the control's own resources are still released.
        Try
            ' The disposing flag is False on the finalizer path, where other managed objects must
            ' not be touched. The container is also Nothing when no container-owned component was
            ' ever created, and calling Dispose on it then would throw.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal runs last, after the components owned by this control are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these fields' events through Handles clauses. Assigning a
    ''' new object to such a field moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents DataGridViewAdvancedButtonColumn2 As BRIVORIO.TALRINIX.DataGridViewAdvancedButtonColumn
    Friend WithEvents DataGridViewAdvancedButtonColumn1 As BRIVORIO.TALRINIX.DataGridViewAdvancedButtonColumn
    Friend WithEvents DataGridViewButtonColumn1 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewButtonColumn2 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents gbQuality As System.Windows.Forms.GroupBox
    Friend WithEvents settingsDatagrid As System.Windows.Forms.DataGridView
    Friend WithEvents BackgroundWorkerTalvevio As System.ComponentModel.BackgroundWorker
    Friend WithEvents ImageListDalvoVia As System.Windows.Forms.ImageList
    Friend WithEvents PanelOffsetWirePath As Global.System.Windows.Forms.Panel
    Friend WithEvents offsetsGridLT As Global.System.Windows.Forms.DataGridView
    Friend WithEvents offsetsGridCyl As Global.System.Windows.Forms.DataGridView
    Friend WithEvents offsetsGridUT As Global.System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The three strategy combos share the StretchCombo type, so any behaviour they get from it is
    ''' the same for the LT, Cyl and UT sets.
    ''' </summary>
    Friend WithEvents cbStrategyLT As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents cbStrategyCyl As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents cbStrategyUT As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents lblLowerTaper As Global.System.Windows.Forms.Label
    Friend WithEvents lblCylindrical As Global.System.Windows.Forms.Label
    Friend WithEvents lblUpperTaper As Global.System.Windows.Forms.Label
    Friend WithEvents label13 As Global.System.Windows.Forms.Label
    Friend WithEvents label14 As Global.System.Windows.Forms.Label
    Friend WithEvents label15 As Global.System.Windows.Forms.Label
    Friend WithEvents label16 As Global.System.Windows.Forms.Label
    Friend WithEvents label18 As Global.System.Windows.Forms.Label
    Friend WithEvents label17 As Global.System.Windows.Forms.Label
    Friend WithEvents label19 As Global.System.Windows.Forms.Label
    Friend WithEvents label20 As Global.System.Windows.Forms.Label
    Friend WithEvents label21 As Global.System.Windows.Forms.Label
    Friend WithEvents label22 As Global.System.Windows.Forms.Label
    Friend WithEvents Label1 As Global.System.Windows.Forms.Label
    Friend WithEvents lowerTaperCutSettingGrid As Global.System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As Global.System.Windows.Forms.Label
    Friend WithEvents Label8 As Global.System.Windows.Forms.Label
    Friend WithEvents Label9 As Global.System.Windows.Forms.Label
    Friend WithEvents cylindricalCutSettingGrid As Global.System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As Global.System.Windows.Forms.Label
    Friend WithEvents Label5 As Global.System.Windows.Forms.Label
    Friend WithEvents Label6 As Global.System.Windows.Forms.Label
    Friend WithEvents upperTaperCutSettingGrid As Global.System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As Global.System.Windows.Forms.Label
    Friend WithEvents Label2 As Global.System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As Global.System.Windows.Forms.GroupBox
    Friend WithEvents cbEliminatesUndercut As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents GroupBox3 As Global.System.Windows.Forms.GroupBox
    Friend WithEvents cbOffsetWirePath As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents BackgroundWorkerLoadCuts As Global.System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' These generically numbered columns are typed separately from the cl-prefixed columns below,
    ''' so code that finds a column by field name must use the exact name.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn1 As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn2 As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn3 As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn4 As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn5 As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn6 As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn7 As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn8 As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewAdvancedTextboxColumn1 As Global.BRIVORIO.TALRINIX.DataGridViewAdvancedTextboxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImageListOffsetCornerBlend As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Unlike the StretchCombo fields, this combo and cbVariocut are ImageComboBox instances, so
    ''' code that treats all option combos alike must allow for both types.
    ''' </summary>
    Friend WithEvents cbOffsetCornerBlend As Global.BRIVORIO.TALRINIX.ImageComboBox
    ''' <summary>
    ''' The cl-prefixed columns mix text and combo-box columns. A combo-box cell whose value is not
    ''' among its column's items makes the grid raise its DataError event when the cell is
    ''' formatted.
    ''' </summary>
    Friend WithEvents clDescription As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clPieceHeight As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clTolerance As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clTechnologyPriority As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clTaperAngle As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clVariocut As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clSandBlast As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clNozzleType As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clFormTolerance As Global.System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clQualityTargetName As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cbSandBlastLT As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents Label12 As Global.System.Windows.Forms.Label
    Friend WithEvents cbSandBlastCyl As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents Label11 As Global.System.Windows.Forms.Label
    Friend WithEvents cbSandBlastUT As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents Label10 As Global.System.Windows.Forms.Label
    Friend WithEvents cbOptionsLT As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents Label23 As Global.System.Windows.Forms.Label
    Friend WithEvents cbOptionsCyl As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents Label24 As Global.System.Windows.Forms.Label
    Friend WithEvents cbOptionsUT As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents Label25 As Global.System.Windows.Forms.Label
    Friend WithEvents gbUseFinishQuality As Global.System.Windows.Forms.GroupBox
    Friend WithEvents cbUseFinishQuality As Global.BRIVORIO.TALRINIX.StretchCombo
    Friend WithEvents PanelQuality As Global.System.Windows.Forms.Panel
    Friend WithEvents gbVariocut As Global.System.Windows.Forms.GroupBox
    Friend WithEvents cbVariocut As Global.BRIVORIO.TALRINIX.ImageComboBox


    ''' <summary>
    ''' These private references start as Nothing, so any member that reads them must run only after
    ''' they have been set.
    ''' </summary>
    Private _presenter As Vision5Presenter
    Private _dataMapper As FileDataMapper
#Region "Parent Presenter"
    Private _parentPresenter As DalvoViaMainPresenter


#End Region
#Region "Events"
    ''' <summary>
    ''' Each event is public, so any holder of the control can subscribe. In Visual Basic,
    ''' RaiseEvent does nothing when no handler is attached, so raising one of these before anyone
    ''' subscribes is silently lost.
    ''' </summary>
    Public Event VisionLoaded As VisionLoadedEventHandler

    Public Event DataLoaded As DataLoadedEventHandler

    Public Event ElementAdded As ElementAddedEventHandler

    Public Event ProvidedParamsChanged As ProvidedParamsChangedEventHandler

    ''' <summary>
    ''' Subscribers to this event and to the other quality-target events must match the delegate
    ''' type named in each declaration.
    ''' </summary>
    Public Event QTUpdated As QTUpdatedEventHandler

    Public Event UserQualityTargetUpdated As UserQualityTargetUpdatedEventHandler

    Public Event QualityTargetChanged As QualityTargetChangedEventHandler

#End Region
    ''' <summary>
    ''' Dim at class level makes this field Private. A BindingList raises ListChanged when items are
    ''' added or removed, so a control bound to it updates without rebinding. The field itself is
    ''' Nothing until a list is assigned.
    ''' </summary>
    Dim cbSandBlastUTList As BindingList(Of String)
    ''' <summary>
    ''' An array declared with empty parentheses and no bound is Nothing, so indexing it before an
    ''' array is assigned throws NullReferenceException. Once the array exists, each slot still
    ''' holds Nothing until an ArrayList is placed in it.
    ''' </summary>
    Public OutputValues1() As ArrayList
    ''' <summary>
    ''' Being public fields rather than properties, these arrays can be replaced outright by any
    ''' caller, and the control gets no notice of the change.
    ''' </summary>
    Public OutputValues2() As ArrayList
    Public OutputValues3() As ArrayList
End Class
