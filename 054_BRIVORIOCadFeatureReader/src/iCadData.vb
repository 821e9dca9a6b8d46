''' <summary>
''' Exposes the project-level property list and feature list of a data root.
''' </summary>
Public Interface iCadData

    ReadOnly Property CadProperties() As CustomProperties
    Readonly Property CadFeatures As CadFeatures

End Interface
