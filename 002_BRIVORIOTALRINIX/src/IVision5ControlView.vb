Imports BRIVORIO.TALRINIX.Entities

''' <summary>
''' Vision5 screen contract. Unlike IVisionControlView, every technology level from piece height
''' to form tolerance is chosen per grid row, as are sandblast elements, options and strategies.
''' Quality targets here take a second wire material and diameter, and the diameters are Double
''' rather than String.
''' </summary>
Public Interface IVision5ControlView
  Inherits IView

#Region "Set Values for ItemCellRenderer"

  ''' <summary>
  ''' Sets the offset wirepaths data on the Offset wirepath cell renderer
  ''' </summary>
  Sub SetOffsetWirePaths(ByVal items As List(Of YesNoItem))

  ''' <summary>
  ''' Sets the UseFinishQualities data on the UseFinishQuality cell renderer
  ''' </summary>
  Sub SetUseFinishQuality(ByVal items As List(Of YesNoItem))

  ''' <summary>
  ''' Sets the Eliminate undercuts data on the Eliminate undercuts  cell renderer
  ''' </summary>
  Sub SetEliminateUndercuts(ByVal items As List(Of YesNoItem))

  ''' <summary>
  ''' Sets the corner blend data on the offset corner blend cell renderer
  ''' </summary>
  Sub SetOffsetCornerBlends(ByVal items As List(Of ImageDataItem))

#End Region

#Region "Set Current values for ItemCellRenderer"

  ''' <summary>
  ''' Gets or sets current using finish quality data
  ''' </summary>
  Property CurrentUseFinishQuality As YesNoItem

  ''' <summary>
  ''' Gets or sets current Eliminate undercuts data
  ''' </summary>
  Property CurrentEliminateUndercuts As YesNoItem

  ''' <summary>
  ''' Gets or sets current offset wirepath data
  ''' </summary>
  Property CurrentOffsetWirePath As YesNoItem

  ''' <summary>
  ''' Gets or sets current offset corner blend
  ''' </summary>
  Property CurrentOffsetCornerBlend As ImageDataItem

  ''' <summary>
  ''' Gets or sets current old variocut
  ''' </summary>
  Property CurrentOldVariocut As ImageDataItem

#End Region

  ''' <summary>
  ''' Loads the vision control that contain all targets for technology values
  ''' </summary>
  Sub LoadVision()

  ''' <summary>
  ''' Loads the Grids data
  ''' </summary>
  Sub LoadGridsData(ByVal rowIndex As Integer, ByVal cuts As IList(Of Cut))

  ''' <summary>
  ''' Gets all setting values to the grids
  ''' </summary>
  Sub RetrieveVisionData()

  ''' <summary>
  ''' If the selected Machine,Workpiece, Wirematerial, workplate thickness, and wirediameter are changed --> 
  ''' then reload the vision setting
  ''' </summary>
  Sub RefreshVision()

  ''' <summary>
  ''' Updates the UI when off set wire  state changed
  ''' </summary>
  Sub UpdateUIOnOffsetWireStateChanged()

  ''' <summary>
  ''' Updates the use finish quality setting grid state
  ''' </summary>
  Sub UpdateFinishQualitySettingState(ByVal enabled As Boolean)

  ''' <summary>
  ''' If the current selected settings in the technology setting is  use finish quality, hide the 
  ''' offset wire setting
  ''' </summary>
  Sub UpdateOffsetGridForUseFinishQuality(ByVal rowIndex As Integer)

  ''' <summary>
  ''' Update the visibility of offset wire path settings and eliminate under cut setting
  ''' </summary>
  Sub UpdateUIState(ByVal enable As Boolean)

  ''' <summary>
  ''' Retrieves the quality targets according to control, machine, workpiece, wirematerial, wirediameter, wirematerial2, wirediameter2
  ''' </summary>
  Function RetrieveQualityTargets(ByVal control As String, ByVal machine As String, ByVal machineIndex As String, ByVal workpiece As String, ByVal wirematerial As String, ByVal wirediameter As Double, ByVal wirematerial2 As String, ByVal wirediameter2 As Double) As List(Of QualityTargetData)

#Region "Sets Values For Combobox Cell Renderer"

  ''' <summary>
  ''' Sets the Piece height data for a grid's piece height cell renderer
  ''' </summary>
  ''' <param name="index">Row index of the grid</param>
  ''' <param name="items">Piece Heights to be set</param>
  ''' <remarks>if the row index = -1, data will be added to all grids</remarks>
  Sub SetPieceHeights(ByVal items As IList(Of PieceHeight), ByVal index As Integer)

  ''' <summary>
  ''' sets the Tolerance data for a greid's Tolerance cell renderer
  ''' </summary>
  Sub SetTolerances(ByVal items As IList(Of Tolerance), ByVal index As Integer)

  ''' <summary>
  ''' Sets the Technology Priority data for a grid's Technology priority cell renderer 
  ''' </summary>
  Sub SetTechnologyPriorities(ByVal items As IList(Of TechnologyPriority), ByVal index As Integer)

  ''' <summary>
  ''' Sets the Taper Angle data for a grid's Taper Angle cell renderer
  ''' </summary>
  Sub SetTaperAngles(ByVal items As IList(Of TaperAngle), ByVal index As Integer)

  ''' <summary>
  ''' Sets the Sand blast data for a grid's sand blast cell renderer
  ''' </summary>
  Sub SetSandBlasts(ByVal items As IList(Of SandBlast), ByVal index As Integer)

  ''' <summary>
  ''' Sets the Variocut data for a grid's Variocut cell renderer
  ''' </summary>
  Sub SetVariocuts(ByVal items As IList(Of Variocut), ByVal index As Integer)

  ''' <summary>
  ''' Sets the Nozzle type data for a grid's Nozzle type cell renderer
  ''' </summary>
  Sub SetNozzleTypes(ByVal items As IList(Of NozzleType), ByVal index As Integer)

  ''' <summary>
  ''' Sets the FormTolerance data for a grid's Form Tolerance cell renderer
  ''' </summary>
  Sub SetFormTolerances(ByVal items As IList(Of FormTolerance), ByVal index As Integer)

  ''' <summary>
  ''' Sets the SandblastElement data for a grid's Sandblast element cell renderer
  ''' </summary>
  ''' <param name="items">The SandblastElement to be set</param>
  ''' <param name="index">Row index of the grid</param>
  ''' <remarks>if row index = -1, data will be added to all grids</remarks>
  Sub SetSandblastElements(ByVal items As IList(Of SandBlastElement), ByVal index As Integer)

  ''' <summary>
  ''' Sets a strategy data for a grid's Strategy cell renderer
  ''' </summary>
  ''' <param name="items">The Strategy to be set</param>
  ''' <param name="rowIndex">Row index of the grid</param>
  ''' <remarks>if row index = -1, data will be added to all grids</remarks>
  Sub SetStrategies(ByVal items As IList(Of StrategyItem), ByVal rowIndex As Integer)

  ''' <summary>
  ''' Sets an Option data for a grid's Option cell renderer
  ''' </summary>
  ''' <param name="rowIndex">Row index of the grid</param>
  ''' <remarks>if row index = -1, data will be added to all grids</remarks>
  Sub SetOptions(items As IList(Of OptionElement), ByVal rowIndex As Integer)

#End Region

  ''' <summary>
  ''' Sets the Quality target on the quality target cell renderer
  ''' </summary>
  Sub SetQualityTargets(ByVal items As IList(Of QualityTargetData), ByVal rowIndex As Integer)

#Region "Sets the value for the grids"


  ''' <summary>
  ''' sets the user defined grids
  ''' </summary>
  ''' <param name="rIndex">-1 is all</param>
  Sub SetUserDefinedGrid(ByVal isLoaded As Boolean, ByVal rIndex As Integer)

  ''' <summary>
  ''' Current values for the technology levels are passed and returned as Object. Callers cast
  ''' them to the entity type whose list was given to the matching setter, for example PieceHeight
  ''' from SetPieceHeights.
  ''' </summary>
  Sub SetCurrentPieceHeight(ByVal rowIndex As Integer, ByVal value As Object)

  Function GetCurrentPieceHeight(ByVal rowIndex As Integer) As Object

  Sub SetCurrentTolerance(ByVal rowIndex As Integer, ByVal value As Object)

  Function GetCurrentTolerance(ByVal rowIndex As Integer) As Object

  Sub SetCurrentTechnologyPriority(ByVal rowIndex As Integer, ByVal value As Object)

  Function GetCurrentTechnologyPriority(ByVal rowIndex As Integer) As Object

  Sub SetCurrentTaperAngle(ByVal rowIndex As Integer, ByVal value As Object)

  Function GetCurrentTaperAngle(ByVal rowIndex As Integer) As Object

  Sub SetCurrentSandblast(ByVal rowIndex As Integer, ByVal value As Object)

  Function GetCurrentSandblast(ByVal rowIndex As Integer) As Object

  ''' <summary>
  ''' This is the per-row variocut from the technology tree. The screen-wide old variocut is set
  ''' through CurrentOldVariocut instead, and its items are ImageDataItem rather than Variocut.
  ''' </summary>
  Sub SetCurrentVariocut(ByVal rowIndex As Integer, ByVal value As Object)

  Function GetCurrentVariocut(ByVal rowIndex As Integer) As Object

  Sub SetCurrentNozzleType(ByVal rowIndex As Integer, ByVal value As Object)

  Function GetCurrentNozzleType(ByVal rowIndex As Integer) As Object

  Sub SetCurrentFormTolerance(ByVal rowIndex As Integer, ByVal value As Object)

  Function GetCurrentFormTolerance(ByVal rowIndex As Integer) As Object

  ''' <summary>
  ''' Sandblast element, option element and strategy values are typed, so no cast is needed. Their
  ''' types match the lists given to SetSandblastElements, SetOptions and SetStrategies.
  ''' </summary>
  Sub SetCurrentSandBlastElement(ByVal rowIndex As Integer, ByVal item As SandBlastElement)

  Function GetCurrentSandBlastElement(ByVal rowIndex As Integer) As SandBlastElement

  Sub SetCurrentOptionElement(ByVal rowIndex As Integer, ByVal item As OptionElement)

  Function GetCurrentOptionElement(ByVal rowIndex As Integer) As OptionElement

  Sub SetCurrentStrategyItem(ByVal rowIndex As Integer, ByVal item As StrategyItem)

  Function GetCurrentStrategyItem(ByVal rowIndex As Integer) As StrategyItem

  ''' <summary>
  ''' Sets the current cut setting value for the row index
  ''' </summary>
  Sub SetCurrentCutSetting(ByVal rowIndex As Integer, ByVal item As CutItem)


  ''' <summary>
  ''' Sets the current quality target value for the row index
  ''' </summary>
  ''' <param name="rowIndex">row to set</param>
  ''' <param name="qualityTarget">Quality target data</param>
  ''' <param name="defaultCutItem">Force using of this cutitem if provided</param>
  Sub SetCurrentQualityTarget(ByVal rowIndex As Integer, ByVal qualityTarget As Object, ByVal defaultCutItem As CutItem)

  ''' <summary>
  ''' Returns Object, matching the qualityTarget argument of SetCurrentQualityTarget. The
  ''' defaultCutItem passed there is not part of the returned value.
  ''' </summary>
  Function GetCurrentQualityTarget(ByVal rowIndex As Integer) As Object

#End Region

  ''' <summary>
  ''' Check the SandBlast grid for the section and then update the sand blast element grid
  ''' </summary>
  Sub UpdateSandBlastElementSettingState(ByVal rowIndex As Integer, ByVal enabled As Boolean)

  ''' <summary>
  ''' Update option grid when Hide/Show option cell changed
  ''' </summary>
  Sub UpdateOptionElementSettingState(ByVal rowIndex As Integer, ByVal enabled As Boolean)

  ''' <summary>
  ''' Automatically calculates the size of each column in the grid
  ''' </summary>
  Sub AutoSizeGrid()


  ''' <summary>
  ''' Fills the list behind the screen-wide CurrentOldVariocut cell. It takes ImageDataItem
  ''' values, not the Variocut entities that SetVariocuts puts into each row.
  ''' </summary>
  Sub SetOldVariocuts(items As IList(Of ImageDataItem))

End Interface
