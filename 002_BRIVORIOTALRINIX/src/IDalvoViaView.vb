''' <summary>
''' Defines the view side of a presenter pattern, extending IView. The caller fills combo boxes
''' through the Set methods, reads and writes selections through the Current properties, and enables
''' or disables groups of controls through the Update methods. It also shows or hides warnings and
''' loads one of two vision controls.
''' </summary>
Public Interface IDalvoViaView
    Inherits IView

#Region "Setter methods to update UI depending on user selection"
    Sub UpdateUIStateOnDatabaseChange(ByVal enable As Boolean)
    Sub UpdateUIStateOnVisionControlChanged()

    Sub UpdateOKState(ByVal enable As Boolean)

    Sub UpdateTechnologyTypeDependenciesState()

    Sub UpdateTechnologyTypeState(ByVal enable As Boolean)

    Sub UpdateWireCaption(ByVal caption As String)

    Sub UpdateMachineVersion()

    ''' <summary>
    ''' ShowWarning and HideWarning form a pair: the caller supplies the text and must hide it again
    ''' itself.
    ''' </summary>
    Sub ShowWarning(ByVal message As String)

    Sub HideWarning()


    Sub UpdateSavingState(ByVal enable As Boolean)


    Sub UpdateMachineSelectionState(ByVal enable As Boolean)

    Sub UpdateSourceSelectionState(ByVal enable As Boolean)

    Sub UpdateWorkpieceEditionState(ByVal enable As Boolean)

    Sub UpdateWorkpieceSelectionState(ByVal enable As Boolean)

    Sub UpdateWireEditionState(ByVal enable As Boolean)

    Sub UpdateWireSelectionState(ByVal enable As Boolean)
#End Region

#Region "Setter methods to create user controls"
    ''' <summary>
    ''' A single Boolean picks the variant to load, and no other settings are passed.
    ''' </summary>
    Sub LoadVisionUserControl(ByVal isOldVision As Boolean)
#End Region


#Region "Setter methods to update combobox data"


    Sub SetTechnologySources(ByVal items As IEnumerable(Of SourceItem))

    Sub SetTechnologyModes(ByVal items As IEnumerable(Of ModeItem))

    Sub SetDatabases(ByVal items As IEnumerable(Of DatabaseItem))

    Sub SetControls(ByVal items As IEnumerable(Of ControlItem))

    Sub SetMachines(ByVal items As IEnumerable(Of Machine))

    Sub SetWorkpieces(ByVal items As IEnumerable(Of Workpiece))

    Sub SetWireMaterials(ByVal items As IEnumerable(Of WireMaterial))

#End Region

#Region "Selected index getter and setter methods"

    ''' <summary>
    ''' Selections are exchanged as item objects rather than positions, and each property is typed
    ''' to the items of its matching Set method.
    ''' </summary>
    Property CurrentDatabase As DatabaseItem

    Property CurrentTechnologyMode As ModeItem

    Property CurrentTechnologySource As SourceItem

    Property CurrentControl As ControlItem

    Property CurrentMachine As Machine

    Property CurrentWorkpiece As Workpiece

    Property CurrentWireMaterial As WireMaterial

#End Region

#Region "Methods to notify view of specific events"
    ''' <summary>
    ''' An invalid database format gets its own call rather than a warning string.
    ''' </summary>
    Sub NotifyOfInvalidDatabaseFormat()

#End Region

End Interface
