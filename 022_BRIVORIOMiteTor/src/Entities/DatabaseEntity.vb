' Describes one database record as pairs of a display value and a key string for each selection
' (fluid, wire diameter, wire, workpiece, thickness, machining type, nozzle position, surface
' finish, AIC, cut settings), plus a list of CutParameters.
Imports System.Collections.Generic
Namespace Entities
Public Class DatabaseEntity
    Public MachiningFluid As String = ""
    Public MachiningFluidKey As String = ""
    Public WireDiameter As String = ""
    Public WireDiameterKey As String = ""
    Public Wire As String = ""
    Public WireKey As String = ""
    Public Workpiece As String = ""
    Public WorkpieceKey As String = ""
    Public Thickness As String = ""
    Public ThicknessKey As String = ""
    Public MachiningType As String = ""
    Public MachiningTypeKey As String = ""
    Public NozzlePosition As String = ""
    Public NozzlePositionKey As String = ""
    Public SurfaceFinish As String = ""
    Public SurfaceFinishKey As String = ""
    Public aicKey As String = ""
    Public aic As String = ""
    Public CutSettingsKey As String = ""
    Public CutSettings As String = ""
    ''' <summary>
    ''' Starts empty for each record.
    ''' </summary>
    Public cutList As New List(Of CutParameters)
End Class
End Namespace
