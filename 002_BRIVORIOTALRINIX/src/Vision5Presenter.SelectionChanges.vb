Partial Public Class Vision5Presenter

    ''' <summary>
    ''' VISION-5 chosen (or the database changed): connects to the master or user database, checks
    ''' its format and lists its machines. The first load selects the machine passed in (by name,
    ''' else by its number), later loads the first one; MachineChanged then walks on down.
    ''' </summary>
    Public Sub ControlChanged()
        _controlReady = False
        InitService()
        If Not CBool(_talvevioServiceFacade.IsValidDatabaseFormat()) Then
            _parentPresenter.NotifyOfInvalidDatabaseFormat()
            Return
        End If
        ResetComonInitializers()
        _model.Machines = _talvevioServiceFacade.MachineRepository.GetAllItems().ToList()
        _controlReady = True

        SetItemsSource(Of Machine)(_model.Machines, _machineReady, AddressOf _parentPresenter.SetMachines)
        Dim match As Machine = _model.Machines.Where(Function(p) p.Description.Equals(_defaultData.Machine)).
            DefaultIfEmpty(_model.Machines.Where(Function(p) p.ItemValue.ToString().Equals(_defaultData.MachineIndex)).FirstOrDefault()).FirstOrDefault()
        ' Only the first load hands back a machine to select; the view's selection then calls
        ' MachineChanged. Later loads call it at once for the machine the list shows.
        Dim machine As Machine = Nothing
        LoadDefaultByValue(_defaultData.Machine, machine, match, _model.Machines, AddressOf MachineChanged)
        If machine IsNot Nothing Then
            _parentPresenter.CurrentMachine = machine
        End If
    End Sub

    ''' <summary>
    ''' Lists the workpiece materials of the current machine and selects one as ControlChanged
    ''' selects the machine; WorkpieceChanged goes on.
    ''' </summary>
    Public Sub MachineChanged()
        If Not _machineReady Then
            Return
        End If
        _model.Workpieces = GetUpdatedListAfterChange(_talvevioServiceFacade.WorkpieceRepository, _parentPresenter.CurrentMachine).ToList()
        SetItemsSource(Of Workpiece)(_model.Workpieces, _workpieceReady, AddressOf _parentPresenter.SetWorkpieces)
        _parentPresenter.UpdateMachineVersion()

        Dim workpiece As Workpiece = Nothing
        LoadDefaultByValue(_defaultData.Workpiece, workpiece, _
                           _model.Workpieces.Where(Function(p) p.Description.Equals(_defaultData.Workpiece)).FirstOrDefault(), _
                           _model.Workpieces, AddressOf WorkpieceChanged)
        If workpiece IsNot Nothing Then
            _parentPresenter.CurrentWorkpiece = workpiece
        End If
    End Sub

    ''' <summary>
    ''' Lists the wires of the current workpiece material. The wire passed in matches on both wire
    ''' names and both diameters; the parent's wire change then loads the settings grids.
    ''' </summary>
    Public Sub WorkpieceChanged()
        If Not _workpieceReady Then
            Return
        End If
        _model.WireMaterials = GetUpdatedListAfterChange(_talvevioServiceFacade.WireMaterialRepository, _parentPresenter.CurrentWorkpiece).ToList()
        SetItemsSource(Of WireMaterial)(_model.WireMaterials, _wireMaterialReady, AddressOf _parentPresenter.SetWireMaterials)

        Dim diameter1 As Double = 0.0
        Dim diameter2 As Double = 0.0
        Double.TryParse(_defaultData.WireDiameter, diameter1)
        Double.TryParse(_defaultData.WireDiameter2, diameter2)
        Dim match As WireMaterial = _model.WireMaterials.Where(Function(p) p.Wire1.Equals(_defaultData.WireMaterial) AndAlso _
                                                                    p.Wire2.Equals(_defaultData.WireMaterial2) AndAlso _
                                                                    p.WireDiameter1.Equals(diameter1) AndAlso _
                                                                    p.WireDiameter2.Equals(diameter2)).FirstOrDefault()
        Dim wire As WireMaterial = Nothing
        LoadDefaultByValue(_defaultData.WireMaterial, wire, match, _model.WireMaterials, AddressOf _parentPresenter.WireMaterialChanged)
        If wire IsNot Nothing Then
            _parentPresenter.CurrentWireMaterial = wire
        End If
    End Sub

End Class
