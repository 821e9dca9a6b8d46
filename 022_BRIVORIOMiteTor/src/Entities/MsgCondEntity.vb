' Holds one string list per selection category, such as fluid, thickness, workpiece, machining,
' nozzle position, condition number, wire material and wire diameter; every list starts empty.
Imports System.Collections.Generic
Namespace Entities
Public Class MsgCondEntity
    Public fluidList As New List(Of String)
    Public ThicknessList As New List(Of String)
    Public WorkList As New List(Of String)
    Public MachiningList As New List(Of String)
    Public NozzlePositionList As New List(Of String)
    Public ConditionNumberList As New List(Of String)
    Public WireMaterialList As New List(Of String)
    Public WireDiameterList As New List(Of String)
    Public MachineFlluidList As New List(Of String)
End Class

End Namespace
