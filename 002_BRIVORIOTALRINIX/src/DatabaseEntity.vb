' Flat record of one selection that pairs each displayed value with a Key field. Every string
' starts as "" rather than Nothing, and cutList starts as an empty list of cutParameters.
Imports BRIVORIO.TALRINIX.Entities
Imports System.Collections.Generic

Public Class DatabaseEntity

	Public WorkpieceMaterial As String = ""
	Public WorkpieceMaterialKey As String = ""

	Public WireDiameter1 As String = ""
	Public WireDiameter1Key As String = ""

	Public WireMaterial1 As String = ""
	Public WireMaterial1Key As String = ""

	Public WireDiameter2 As String = ""
	Public WireDiameter2Key As String = ""

	Public WireMaterial2 As String = ""
	Public WireMaterial2Key As String = ""

	Public SandBlast As String = ""
	Public SandBlastKey As String = ""

	Public TechnologyPriority As String = ""
	Public TechnologyPriorityKey As String = ""

	Public NozzleType As String = ""
	Public NozzleTypeKey As String = ""

	Public Height As String = ""
	Public HeightKey As String = ""

	Public Variocut As String = ""
	Public VariocutKey As String = ""

	Public TaperAngle As String = ""
	Public TaperAngleKey As String = ""

	Public RaKey As String = ""

	Public Ra As String = ""

	Public FormToleranceKey As String = ""

    Public FormTolerance As String = ""

    ''' <summary>
    ''' CutParamsKey has no matching value field in this class.
    ''' </summary>
    Public CutParamsKey As String = ""

    'Cut Setting
    Public CutSettings As String = ""

    Public CutSettingsKey As String = ""

    ''' <summary>
    ''' Created with the object, so callers can add entries straight away.
    ''' </summary>
    Public cutList As New List(Of cutParameters)()

End Class
