''' <summary>
''' The add-tool button's technology type when none is given: the remembered default is used.
''' </summary>
Public Enum DUIList
    DUI_INVALID = -1
End Enum

''' <summary>
''' The machining types the toolbar's add-tool button is set up for.
''' </summary>
Public Enum MachiningType
    Milling
    MillTurn
    Turning
    WireEDM
    SinkerEDM
    Multiaxis
    Turning_Milling
    Punching
    Plasma
End Enum
