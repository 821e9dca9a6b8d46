' Converts rows read from the database into business objects, one method per record type. Each
' method creates a new object, parses the row's "Id" column text as a Guid, and copies the named
' columns into properties, converting them to Integer, Double or String. The methods share no
' state and can be called in any order. A missing column, an Id that is not a Guid, or a value
' that cannot be converted throws an exception straight to the caller, because nothing here
' catches errors.
Imports System.Data.OleDb
Imports System.Data
Public Class DalvoViaADOManager
    ''' <summary>
    ''' ItemValue is converted to text first and then to Integer. A DBNull value becomes an empty
    ''' string, and CInt of an empty string throws InvalidCastException. Text with decimals is
    ''' rounded to the nearest even number, so "2.5" gives 2 and "3.5" gives 4.
    ''' </summary>
    Public Function ToMachineBusinessObject(ByVal row As System.Data.DataRow) As Machine
        Dim machine As New Machine
        machine.Id = New Guid(row("Id").ToString())
        machine.ItemValue = CInt(row("ItemValue").ToString)
        machine.Version = row("Version").ToString()
        machine.Description = row("Description").ToString()

        Return machine
    End Function

    Public Function ToWorkpieceBusinessObject(ByVal row As System.Data.DataRow) As Workpiece
        Dim wkp As New Workpiece
        wkp.Id = New Guid(row("Id").ToString())
        wkp.Description = row("Description").ToString()
        Return wkp
    End Function

    ''' <summary>
    ''' Column names differ from property names: WireMaterial1 fills Wire1 and WireMaterial2 fills
    ''' Wire2. The diameters use CDbl on the raw value, so a DBNull throws rather than being read as
    ''' empty text.
    ''' </summary>
    Public Function ToWireMaterialBusinessObject(ByVal row As System.Data.DataRow) As WireMaterial
        Dim wires As New WireMaterial
        wires.Id = New Guid(row("Id").ToString())
        wires.Wire1 = row("WireMaterial1").ToString()
        wires.WireDiameter1 = CDbl(row("WireDiameter1"))
        wires.Wire2 = row("WireMaterial2").ToString()
        wires.WireDiameter2 = CDbl(row("WireDiameter2"))
        Return wires
    End Function

    Public Function ToWireDiameterBusinessObject(ByVal row As System.Data.DataRow) As WireDiameter
        Dim wiredia As New WireDiameter
        wiredia.Id = New Guid(row("Id").ToString())
        wiredia.Description = row("Description").ToString()

        Return wiredia
    End Function

    ''' <summary>
    ''' ItemValue is kept as a Double here, while the Machine, TechnologyPriority, Variocut,
    ''' SandBlast, NozzleType and FormTolerance converters round it to an Integer.
    ''' </summary>
    Public Function ToPieceHeightBusinessObject(ByVal row As System.Data.DataRow) As PieceHeight
        Dim PieceHeight As New PieceHeight
        PieceHeight.Id = New Guid(row("Id").ToString())
        PieceHeight.Description = row("Description").ToString()
        PieceHeight.ItemValue = CDbl(row("ItemValue"))
        Return PieceHeight
    End Function

    Public Function ToToleranceBusinessObject(ByVal row As System.Data.DataRow) As Tolerance
        Dim Tolerance As New Tolerance
        Tolerance.Id = New Guid(row("Id").ToString())
        Tolerance.Description = row("Description").ToString()
        Tolerance.ItemValue = CDbl(row("ItemValue"))
        Return Tolerance
    End Function

    Public Function ToTechnologyPriorityBusinessObject(ByVal row As System.Data.DataRow) As TechnologyPriority
        Dim TechnologyPriority As New TechnologyPriority
        TechnologyPriority.Id = New Guid(row("Id").ToString())
        TechnologyPriority.ItemValue = CInt(row("ItemValue").ToString)
        TechnologyPriority.Description = row("Description").ToString()
        Return TechnologyPriority
    End Function

    Public Function ToTaperAngleBusinessObject(ByVal row As System.Data.DataRow) As TaperAngle
        Dim taperAngle As New TaperAngle
        taperAngle.Id = New Guid(row("Id").ToString())
        taperAngle.Description = row("Description").ToString()
        taperAngle.ItemValue = CDbl(row("ItemValue"))
        Return taperAngle
    End Function

    Public Function ToVariocutBusinessObject(ByVal row As System.Data.DataRow) As Variocut
        Dim variocut As New Variocut
        variocut.Id = New Guid(row("Id").ToString())
        variocut.ItemValue = CInt(row("ItemValue").ToString)
        variocut.Description = row("Description").ToString()
        Return variocut
    End Function

    Public Function ToSandBlastBusinessObject(ByVal row As System.Data.DataRow) As SandBlast
        Dim sandBlast As New SandBlast
        sandBlast.Id = New Guid(row("Id").ToString())
        sandBlast.ItemValue = CInt(row("ItemValue").ToString)
        sandBlast.Description = row("Description").ToString()
        Return sandBlast
    End Function

    Public Function ToNozzleTypeBusinessObject(ByVal row As System.Data.DataRow) As NozzleType
        Dim nozzle As New NozzleType
        nozzle.Id = New Guid(row("Id").ToString())
        nozzle.ItemValue = CInt(row("ItemValue").ToString)
        nozzle.Description = row("Description").ToString()
        Return nozzle
    End Function

    ''' <summary>
    ''' ItemValue is rounded to an Integer here. The FormTolerance column in
    ''' ToCutSettingBusinessObject is read as a Double.
    ''' </summary>
    Public Function ToFormToleranceBusinessObject(ByVal row As System.Data.DataRow) As FormTolerance
        Dim FormTol As New FormTolerance
        FormTol.Id = New Guid(row("Id").ToString())
        FormTol.Description = row("Description").ToString()
        FormTol.ItemValue = CInt(row("ItemValue").ToString)
        Return FormTol
    End Function

    ''' <summary>
    ''' Several columns map to properties with other names: SandBlast fills Sandblast, NumberOfCut
    ''' fills NumberOfCuts, and OptionOut fills OptionInfo. Every numeric column is converted
    ''' directly from the raw value, so a DBNull in any of them throws InvalidCastException.
    ''' </summary>
    Public Function ToCutSettingBusinessObject(ByVal row As System.Data.DataRow) As CutItem
        Dim cutsettings As New CutItem

        cutsettings.Id = New Guid(row("Id").ToString())

        cutsettings.Sandblast = CInt(row("SandBlast"))

        cutsettings.AverageSpeed = CDbl(row("AverageSpeed"))
        cutsettings.NumberOfCuts = CInt(row("NumberOfCut"))

        cutsettings.OptionInfo = CInt(row("OptionOut"))
        cutsettings.FormTolerance = CDbl(row("FormTolerance"))
        cutsettings.Ra = CDbl(row("Ra"))
        cutsettings.Tkm = CDbl(row("Tkm"))
        cutsettings.TInfo = CInt(row("TInfo"))
        Return cutsettings
    End Function

    ''' <summary>
    ''' NameOfCut fills CutName, and SpoolNumber stays text. StepSpeed and Offset go through
    ''' ToString before CDbl, so they are parsed using the current culture's decimal separator.
    ''' </summary>
    Public Function ToCutBusinessObject(ByVal row As System.Data.DataRow) As Cut
        Dim CutData As New Cut

        CutData.Id = New Guid(row("Id").ToString())
        CutData.CutName = row("NameOfCut").ToString()

        CutData.CutNumber = CInt(row("CutNumber").ToString)
        CutData.SpoolNumber = row("SpoolNumber").ToString
        CutData.StepSpeed = CDbl(row("StepSpeed").ToString)
        CutData.Offset = CDbl(row("Offset").ToString)
        Return CutData
    End Function
End Class
