Imports BRIVORIO.TALRINIX.Entities
''' <summary>
''' View contract for the vision settings screen. It holds screen-wide options plus per-row
''' combobox cells for Ra, Tkm, Te, high speed and high quality.
''' </summary>
Public Interface IVisionControlView
  Inherits IView

  ''' <summary>
  ''' Load data for vision
  ''' </summary>
  Sub LoadVision()

  ''' <summary>
  ''' Load offsets info
  ''' </summary>
  Sub LoadOffsetsInfo()

  ''' <summary>
  ''' Refreshes vision setting when user changed machine, workpiece, wirematerial, wirediameter...
  ''' </summary>
  Sub RefreshVision(ByVal reloadOffsetsInfo As Boolean)

  ''' <summary>
  ''' Update finish quality grid according to current value of "Use Finish Quality"
  ''' </summary>
  Sub UpdateFinishQualitySettingState(ByVal enable As Boolean)

  ''' <summary>
  ''' Updates Offset wirepath UI
  ''' </summary>
  Sub UpdateOffsetWirePathSettingState(ByVal enable As Boolean, ByVal enableSetting As Boolean)

  ''' <summary>
  ''' Updates the UI when eliminate under cut state changed
  ''' </summary>
  Sub UpdatEliminateUndercutSettingState(enable As Boolean)

  ''' <summary>
  ''' Gets all setting values to the grids
  ''' </summary>
  Sub RetrieveVisionData()

  ''' <summary>
  ''' Retrieves the quality targets according to control, machine, workpiece, wirematerial, wirediameter
  ''' </summary>
  Function RetrieveQualityTargets(ByVal control As String, ByVal machine As String, ByVal workpiece As String, ByVal wirematerial As String, ByVal wirediameter As String) As List(Of QualityTargetData)

#Region "Current values"

  ''' <summary>
  ''' These are the current selections for the screen-wide options. Unlike the row-level values
  ''' below, they take no row index.
  ''' </summary>
  Property CurrentVariocut As ImageDataItem

  Property CurrentOffsetCornerBlend As ImageDataItem

  Property CurrentOffsetWirePath As YesNoItem

  Property CurrentEliminateUndercut As YesNoItem

  Property CurrentAutomaticQTA As YesNoItem

  Property CurrentUseFinishQuality As YesNoItem

#End Region

#Region "Set Values for Combobox Cell Renderer"

  ''' <summary>
  ''' Screen-wide item lists apply to the whole screen. The setters that take a row index fill one
  ''' row's renderer, so each row can offer its own choices.
  ''' </summary>
  Sub SetVariocuts(items As IList(Of ImageDataItem))

  Sub SetEliminateUndercuts(items As IList(Of YesNoItem))

  Sub SetAutomaticQTAs(items As IList(Of YesNoItem))

  Sub SetOffsetWirePaths(items As IList(Of YesNoItem))

  Sub SetOffsetCornerBlend(items As IList(Of ImageDataItem))

  Sub SetUseFinishQualities(items As IList(Of YesNoItem))

  Sub SetRaItems(ByVal rowIndex As Integer, items As IList(Of RaItem))

  Sub SetTkmItems(ByVal rowIndex As Integer, items As IList(Of TkmItem))

  Sub SetTeItems(ByVal rowIndex As Integer, items As IList(Of TeItem))

  Sub SetHighSpeedItems(ByVal rowIndex As Integer, items As IList(Of YesNoItem))

  Sub SetHighQualityItems(ByVal rowIndex As Integer, items As IList(Of YesNoItem))

#End Region

#Region "Set Current Value for combobox cell renderer"

  Sub SetCurrentRa(ByVal rowIndex As Integer, item As RaItem)

  Sub SetCurrentTkm(ByVal rowIndex As Integer, item As TkmItem)

  Sub SetCurrentTe(ByVal rowIndex As Integer, item As TeItem)

  Sub SetCurrentHighSpeed(ByVal rowIndex As Integer, item As YesNoItem)

  Sub SetCurrentHighQuality(ByVal rowIndex As Integer, item As YesNoItem)

#End Region

#Region "Quality Target"

  ''' <summary>
  ''' The argument order here is items first, then row index, which is the reverse of the other
  ''' row-level setters. Quality target values are handled as Object, so callers cast what
  ''' GetCurrentQualityTarget returns.
  ''' </summary>
  Sub SetQualityTargets(items As IList(Of QualityTargetData), rowIndex As Integer)

  ''' <summary>
  ''' Sets quality target
  ''' </summary>
  Sub SetCurrentQualityTarget(rowIndex As Integer, qualityTarget As Object)

  ''' <summary>
  ''' Gets selected quality target
  ''' </summary>
  Function GetCurrentQualityTarget(rowIndex As Integer) As Object

#End Region
End Interface
