' Builds, reads and rewrites two XML stores in the user and master database folders. The first is
' a parameter file of workpiece materials, wires and Ra, Tkm and Te value lists. The second is a
' user file of named quality targets, split into an OldVision and a NewVision section. The
' built-in lists from the Get functions feed CreateVISIONDataFile. The Load functions read the
' parameter file back forward-only, copying the master file into the user folder on first use, and
' the Save functions replace one section of that user copy. Quality targets are written through
' UpdateOldVisionElement, UpdateNewVisionElement and AppendCutsElement, and LoadQualityTargetData
' reads them back in the same element order.
Option Explicit On

Imports System.ComponentModel
Imports System.Xml
Imports BRIVORIO.TALRINIX.Entities
Imports BRIVORIO.TALRINIX.Managers.DalvoViaEnums

Public Class VisionDataManager

#Region "Private Member variables"
    Private _userDatabaseFolder As String = ""
    Private _masterDatabaseFolder As String = ""
#End Region

#Region "Vision Data"
    ''' <summary>
    ''' Returns the Ra choices as strings in ascending numeric order. CreateVISIONDataFile writes
    ''' each string unchanged as both the Caption attribute and the text of an Ra element, so the
    ''' exact text matters: "1.0" and "1" would be different entries. A new list is built on every
    ''' call, so callers can change the result without affecting later calls.
    ''' </summary>
    Public Shared Function GetVisionTolerances() As List(Of String)

        Return New List(Of String) From {"0.45", "0.5", "0.6", "0.7", "0.8", "0.9", "1.0", "1.1", "1.2",
                                         "1.3", "1.5", "1.8", "2.0", "2.3", "2.5", "3.0", "5.0"}
    End Function

    ''' <summary>
    ''' Returns the Tkm choices in ascending numeric order. From 10 upward the strings carry no
    ''' decimal part, and that text is what ends up as Caption and value in the TkmData section, so
    ''' readers get "10" rather than "10.0".
    ''' </summary>
    Public Shared Function GetVisionTkm() As List(Of String)
        Return New List(Of String) From {"1.0", "1.5", "2.0", "2.5", "3.0", "4.0", "5.0", "6.0",
                                           "7.0", "8.0", "10", "12", "15", "20", "25", "30", "35", "40", "45", "50"}
    End Function

    ''' <summary>
    ''' Returns the Te choices in ascending numeric order, mixing integer-looking and decimal
    ''' strings. Like the other lists, they are written to the TeData section exactly as given.
    ''' </summary>
    Public Shared Function GetVisionTeItems() As List(Of String)
        Return New List(Of String) From {"1.5", "4", "8", "12.5", "17.5", "25.0", "40.0", "65.0", "290.0"}
    End Function

    ''' <summary>
    ''' Builds the built-in workpiece materials. Every entry gets the same ItemValue, so within this
    ''' list the description is the only field that tells entries apart. CreateVISIONDataFile stores
    ''' ItemValue as the Value attribute and the description as element text.
    ''' </summary>
    Public Shared Function GetVisionMaterials() As List(Of Workpiece)

        Dim workPieceItms As New List(Of Workpiece) From {
                        New Workpiece() With {.Description = "Cold Die Steel", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "Electrolytic Cu", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "Graphite 1 (Grain<5um)", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "Tungstene Carbide 85WCOCo", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "Aluminum", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "Brass", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "Sialon", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "PCD 002", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "Graphite 2 (Grain 5um.10um)", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "Graphite 3 (Grain>10um)", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "PCD 010 (Grain 10um)", .ItemValue = "0000"},
                        New Workpiece() With {.Description = "PCD 025 (Grain 25um)", .ItemValue = "0000"}}

        ' OrderBy is stable and compares strings with the current culture. The result starts with
        ' Aluminum and Brass and ends with the tungsten carbide entry, and the three Graphite
        ' entries sort by their digit, 1 before 2 before 3.
        Return workPieceItms.OrderBy(Function(p) p.Description).ToList

    End Function

    ''' <summary>
    ''' Builds the built-in wire list, giving each entry a diameter and switching ShowDetails off.
    ''' Several descriptions share one diameter (0.25 appears four times), so the diameter alone
    ''' does not identify a wire, and the Value attribute written from it is not unique either.
    ''' </summary>
    Public Shared Function GetVisionWires() As List(Of WireMaterial)

        Dim listWireMaterial As New List(Of WireMaterial)

        listWireMaterial.AddRange(New WireMaterial() {
                        New WireMaterial() With {.Description = "Cobra Cut A 0.10", .WireDiameter1 = 0.1, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut A 0.15", .WireDiameter1 = 0.15, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut A 0.20", .WireDiameter1 = 0.2, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut A 0.25", .WireDiameter1 = 0.25, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut A 0.30", .WireDiameter1 = 0.3, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut D 0.25", .WireDiameter1 = 0.25, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut W 0.25", .WireDiameter1 = 0.25, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut S 0.30", .WireDiameter1 = 0.3, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut S 0.33", .WireDiameter1 = 0.33, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Tungsteno 0.03", .WireDiameter1 = 0.03, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Tungsteno 0.05", .WireDiameter1 = 0.05, .ShowDetails = False},
                        New WireMaterial() With {.Description = "TWS-20", .WireDiameter1 = 0.02, .ShowDetails = False},
                        New WireMaterial() With {.Description = "TWS-30", .WireDiameter1 = 0.02, .ShowDetails = False},
                        New WireMaterial() With {.Description = "TWS-50", .WireDiameter1 = 0.05, .ShowDetails = False},
                        New WireMaterial() With {.Description = "SP Wire 0.05", .WireDiameter1 = 0.05, .ShowDetails = False},
                        New WireMaterial() With {.Description = "SP Wire 0.07", .WireDiameter1 = 0.07, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Berco Cut 0.10", .WireDiameter1 = 0.1, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Berco Cut 0.15", .WireDiameter1 = 0.15, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Berco Cut 0.20", .WireDiameter1 = 0.2, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Berco Cut 0.25", .WireDiameter1 = 0.25, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Berco Cut 0.30", .WireDiameter1 = 0.3, .ShowDetails = False},
                        New WireMaterial() With {.Description = "SW20 A_TC", .WireDiameter1 = 0.2, .ShowDetails = False},
                        New WireMaterial() With {.Description = "SW15 A_TC", .WireDiameter1 = 0.15, .ShowDetails = False},
                        New WireMaterial() With {.Description = "SW10 A_TC", .WireDiameter1 = 0.1, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Brass20_TC", .WireDiameter1 = 0.2, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Brass15_TC", .WireDiameter1 = 0.15, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Brass10_TC", .WireDiameter1 = 0.1, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut G 0.20", .WireDiameter1 = 0.2, .ShowDetails = False},
                        New WireMaterial() With {.Description = "Cobra Cut G 0.15", .WireDiameter1 = 0.15, .ShowDetails = False}})

        ' Sorting by description groups entries that share a prefix. The two entries added at the
        ' end of the array therefore move up next to the entries with their prefix, and within a
        ' prefix "0.15" sorts before "0.20".
        Return listWireMaterial.OrderBy(Function(p) p.Description).ToList

    End Function

    ''' <summary>
    ''' Writes the parameter file NDalvoViaData.xml into the user database folder from the five
    ''' built-in lists, replacing any file of that name. The root ParametersData holds Materials,
    ''' Wires, RaData, TkmData and TeData in that order. The order is part of the format:
    ''' ReadVisionDataParametersFromFile walks forward through Ra, then Tkm, then Te, and cannot go
    ''' back for a section that appears earlier.
    ''' </summary>
    Public Shared Sub CreateVISIONDataFile()

        Dim workpieceMaterials As List(Of Workpiece) = GetVisionMaterials()

        Dim listWireMaterial As List(Of WireMaterial) = GetVisionWires()

        Dim VisionTolerances As List(Of String) = GetVisionTolerances()
        Dim VisionTkm As List(Of String) = GetVisionTkm()
        Dim VisionTe As List(Of String) = GetVisionTeItems()
        ' Indentation only aids reading by eye. The readers find elements by name with
        ' ReadToFollowing and the other Read calls, which pass over whitespace between elements.
        Dim xws As New XmlWriterSettings()
        xws.Indent = True
        xws.IndentChars = ("    ")

        ' XmlWriter.Create with a path creates or truncates the file. The Using block disposes the
        ' writer, which closes the file even if a write throws partway through.
        Using writer As XmlWriter = XmlWriter.Create(DataHelpers.GetUserDatabaseFolder + "/NDalvoViaData.xml", xws)


            ' These XML comments sit before the root element. The readers in this class search for
            ' elements by name, so they skip them.
            writer.WriteComment("DalvoVia Expert System Data")
            writer.WriteComment("Material Data, added 08/28/07")
            writer.WriteStartElement("ParametersData")

            writer.WriteComment("Material data for DalvoVia, Added 08/28/07")
            writer.WriteComment("Subject to modification without notice")
            ' Owner and Type are written as master markers on each section. SaveVisionWireData and
            ' SaveVisionMaterialData later clear them and write user markers in their place.
            writer.WriteStartElement("Materials")
            writer.WriteAttributeString("Owner", "Brivorio")
            writer.WriteAttributeString("Type", "Master")
            ' Each Material gets ItemValue as its Value attribute and the description as text.
            ' LoadVisionMaterial and LoadMaterialData read this pair back with
            ' GetAttribute("Value") and ReadString.
            For Each material In workpieceMaterials
                writer.WriteStartElement("Material")
                writer.WriteAttributeString("Value", material.ItemValue)
                writer.WriteString(material.Description)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()

            writer.WriteComment("Wire data for DalvoVia, Added 08/28/07")
            writer.WriteComment("Subject to modification without notice")
            writer.WriteStartElement("Wires")
            writer.WriteAttributeString("Owner", "Brivorio")
            writer.WriteAttributeString("Type", "Master")
            For Each wireMaterial In listWireMaterial
                writer.WriteStartElement("Wire")
                ' The diameter is formatted with the current culture, while LoadVisionWire and
                ' LoadWireData parse it with mGlobalRes.mCi. Both must use the same decimal
                ' separator for 0.25 to come back as 0.25.
                writer.WriteAttributeString("Value", wireMaterial.WireDiameter1.ToString())
                writer.WriteString(wireMaterial.Description)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()


            writer.WriteComment("Ra data for DalvoVia, Added 08/28/07 ,BRIVORIO 2009")
            writer.WriteComment("Subject to modification without notice")
            ' The section element carries its own Caption of "DefaultValue", which the readers do
            ' not consult. They look for Ra children, each holding the same string as Caption and
            ' text, and these become Description and ItemValue.
            writer.WriteStartElement("RaData")
            writer.WriteAttributeString("Owner", "Brivorio")
            writer.WriteAttributeString("Type", "Master")
            writer.WriteAttributeString("Caption", "DefaultValue")
            For Each Ra In VisionTolerances
                writer.WriteStartElement("Ra")
                writer.WriteAttributeString("Caption", Ra)
                writer.WriteString(Ra)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()


            ' TkmData follows the same layout as RaData, with Tkm children whose Caption and text
            ' are identical.
            writer.WriteComment("Tkm data for DalvoVia, Added 08/28/07 ,BRIVORIO 2009")
            writer.WriteComment("Subject to modification without notice")
            writer.WriteStartElement("TkmData")
            writer.WriteAttributeString("Owner", "Brivorio")
            writer.WriteAttributeString("Type", "Master")
            writer.WriteAttributeString("Caption", "DefaultValue")
            For Each Tkm In VisionTkm
                writer.WriteStartElement("Tkm")
                writer.WriteAttributeString("Caption", Tkm)
                writer.WriteString(Tkm)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()


            ' TeData is the last section, so a forward reader that has passed the Te elements has
            ' reached the end of the data.
            writer.WriteComment("Te data for DalvoVia, Added 08/28/07 ,BRIVORIO 2009")
            writer.WriteComment("Subject to modification without notice")
            writer.WriteStartElement("TeData")
            writer.WriteAttributeString("Owner", "Brivorio")
            writer.WriteAttributeString("Type", "Master")
            writer.WriteAttributeString("Caption", "DefaultValue")
            For Each Te In VisionTe
                writer.WriteStartElement("Te")
                writer.WriteAttributeString("Caption", Te)
                writer.WriteString(Te)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()

            ' Closes ParametersData, the root opened before Materials. Every section above must
            ' already be closed for the nesting to balance.
            writer.WriteEndElement()

            ' Flush pushes buffered output to the file before the Using block disposes the writer.
            writer.Flush()
        End Using

    End Sub
#End Region

#Region "Save Quality Target Data"
    ''' <summary>
    ''' Reads the Ra, Tkm and Te lists from the master file (bUser False) or the user copy (bUser
    ''' True). It returns them in an ArrayList in that fixed order, so callers must cast each slot
    ''' by position. Unlike the Load functions, it does not create the user copy from the master, so
    ''' UDalvoViaData.xml must already exist.
    ''' </summary>
    <Obsolete()>
    Public Shared Function ReadDataFromFile(bUser As Boolean) As ArrayList
        Dim RaItems As New List(Of RaItem)
        Dim TkmItems As New List(Of TkmItem)
        Dim TeItems As New List(Of TeItem)
        Dim doc As String = ""

        ' Open the XML file and read information
        If bUser = False Then
            doc = DataHelpers.GetMasterDatabaseFolder() + "/NDalvoViaData.xml"
        Else
            doc = DataHelpers.GetUserDatabaseFolder() + "/UDalvoViaData.xml"
        End If

        ' XmlTextReader opens the file for forward-only reading. With XmlResolver set to Nothing,
        ' no external resources referenced by the file are fetched.
        Using reader As New XmlTextReader(doc)
            reader.XmlResolver = Nothing
            ' Read all the <Ra> nodes       
            reader.ReadToFollowing("Ra")

            ' Do...Loop While runs the body before testing, so it relies on the ReadToFollowing
            ' above having placed the reader on the first Ra element.
            Do
                Dim item As New RaItem()
                item.Description = reader.GetAttribute("Caption")
                ' ReadString gathers the element's text and leaves the reader at its end. From
                ' there ReadToNextSibling looks for the next Ra under the same parent, and at the
                ' end of RaData it returns False, which ends the loop.
                item.ItemValue = reader.ReadString()
                RaItems.Add(item)
                ' Loop until the sequence of <Ra> nodes is exhausted.      
            Loop While reader.ReadToNextSibling("Ra")
            ' ReadToFollowing moves only forward, so this finds the first Tkm after the Ra
            ' elements. The Te search below likewise depends on Te coming after Tkm, as
            ' CreateVISIONDataFile writes them.
            reader.ReadToFollowing("Tkm")

            ' Read all the <Tkm> nodes       
            Do
                Dim item As New TkmItem()
                item.Description = reader.GetAttribute("Caption")
                item.ItemValue = reader.ReadString()
                TkmItems.Add(item)
                ' Loop until the sequence of <Tkm> nodes is exhausted.      
            Loop While reader.ReadToNextSibling("Tkm")
            reader.ReadToFollowing("Te")

            ' Read all the <Te> nodes       
            Do
                Dim item As New TeItem()
                item.Description = reader.GetAttribute("Caption")
                item.ItemValue = reader.ReadString()
                TeItems.Add(item)
                ' Loop until the sequence of <Te> nodes is exhausted.      
            Loop While reader.ReadToNextSibling("Te")
            reader.Close()
        End Using

        ' return a collection of items
        Dim returnedItems As New ArrayList()
        ' Slot 0 is the Ra list, slot 1 the Tkm list and slot 2 the Te list.
        returnedItems.Add(RaItems)
        returnedItems.Add(TkmItems)
        returnedItems.Add(TeItems)

        Return returnedItems
    End Function

    ''' <summary>
    ''' Does the same forward walk as ReadDataFromFile over the master file or the existing user
    ''' copy. It returns the three lists as the RaItems, TkmItems and TeItems of a
    ''' VisionDataParameters. No exception is caught here, so a missing file reaches the caller as
    ''' an exception from the reader.
    ''' </summary>
    Public Shared Function ReadVisionDataParametersFromFile(bUser As Boolean) As VisionDataParameters
        Dim RaItems As New List(Of RaItem)
        Dim TkmItems As New List(Of TkmItem)
        Dim TeItems As New List(Of TeItem)
        Dim doc As String = ""

        ' Open the XML file and read information
        If bUser = False Then
            doc = DataHelpers.GetMasterDatabaseFolder() + "/NDalvoViaData.xml"
        Else
            doc = DataHelpers.GetUserDatabaseFolder() + "/UDalvoViaData.xml"
        End If

        ' Disposal at the end of the Using block closes the reader even when a read throws.
        Using reader As New XmlTextReader(doc)
            reader.XmlResolver = Nothing
            ' Read all the <Ra> nodes       
            reader.ReadToFollowing("Ra")

            Do
                Dim item As New RaItem()
                ' Caption becomes Description and the element text becomes ItemValue. For files
                ' written by CreateVISIONDataFile the two are identical.
                item.Description = reader.GetAttribute("Caption")
                item.ItemValue = reader.ReadString()
                RaItems.Add(item)
                ' Loop until the sequence of <Ra> nodes is exhausted.      
            Loop While reader.ReadToNextSibling("Ra")
            ' As in ReadDataFromFile, Tkm must follow the last Ra because the reader cannot move
            ' back.
            reader.ReadToFollowing("Tkm")

            ' Read all the <Tkm> nodes       
            Do
                Dim item As New TkmItem()
                item.Description = reader.GetAttribute("Caption")
                item.ItemValue = reader.ReadString()
                TkmItems.Add(item)
                ' Loop until the sequence of <Tkm> nodes is exhausted.      
            Loop While reader.ReadToNextSibling("Tkm")
            reader.ReadToFollowing("Te")

            ' Read all the <Te> nodes       
            Do
                Dim item As New TeItem()
                item.Description = reader.GetAttribute("Caption")
                item.ItemValue = reader.ReadString()
                TeItems.Add(item)
                ' Loop until the sequence of <Te> nodes is exhausted.      
            Loop While reader.ReadToNextSibling("Te")
            reader.Close()
        End Using


        ' The three lists are assigned in file order, without sorting.
        Dim visionParams As New VisionDataParameters
        visionParams.RaItems = RaItems
        visionParams.TkmItems = TkmItems
        visionParams.TeItems = TeItems

        ' return a collection of items

        Return visionParams

    End Function

#Region "Quality Target Data Set Management"
    ''' <summary>
    ''' Writes a fresh UQualityTargetData.xml holding a QualityTargets root with an empty OldVision
    ''' and an empty NewVision section, replacing any existing file. Its callers here run it only
    ''' after finding the file missing. Both sections must exist, because UpdateQualityTargetData
    ''' and SaveQualityTargetData fetch them with GetElementsByTagName(...).Item(0) and the loaders
    ''' search for them by name.
    ''' </summary>
    Private Shared Sub CreateUserFile()
        Dim xws As New XmlWriterSettings()
        xws.Indent = True
        xws.IndentChars = ("    ")

        Using writer As XmlWriter = XmlWriter.Create(DataHelpers.GetUserDatabaseFolder + "/UQualityTargetData.xml", xws)

            writer.WriteComment("DalvoVia Quality Target Data")
            writer.WriteComment("As saved by Users")

            writer.WriteStartElement("QualityTargets")
            ' WriteEndElement with no content writes the self-closing form, such as <OldVision />.
            ' LoadQualityTargetData and LoadQualityTargetsName detect this with IsEmptyElement and
            ' skip the section.
            writer.WriteStartElement("OldVision")
            writer.WriteEndElement()
            writer.WriteStartElement("NewVision")
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.Flush()
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds elt's children for an old-generation entry. Setting InnerXml replaces every child
    ''' node but keeps the attributes the caller already appended, and each elt(name) lookup then
    ''' fills the first child element of that name. The ten children must stay in this order,
    ''' because LoadQualityTargetData reads them one after another with ReadToFollowing and would
    ''' skip past a field that came earlier than expected.
    ''' </summary>
    Private Shared Sub UpdateOldVisionElement(elt As XmlElement, data As QualityTargetData)
        elt.InnerXml = "<Control></Control>" &
                        "<MachineName></MachineName>" &
                        "<WorkpieceName></WorkpieceName>" &
                        "<WireMaterial></WireMaterial>" &
                        "<WireDiameter></WireDiameter>" &
                        "<Ra></Ra>" &
                        "<Tkm></Tkm>" &
                        "<Te></Te>" &
                        "<HighSpeed></HighSpeed>" &
                        "<HighQuality></HighQuality>"

        ' InnerText escapes characters such as < and & in the data, so free text cannot change the
        ' element structure.
        elt("Control").InnerText = data.Control
        elt("MachineName").InnerText = data.MachineName
        elt("WorkpieceName").InnerText = data.WorkpieceName
        elt("WireMaterial").InnerText = data.WireMaterial
        elt("WireDiameter").InnerText = data.WireDiameter
        elt("Ra").InnerText = data.Ra
        elt("Tkm").InnerText = data.Tkm
        elt("Te").InnerText = data.Te
        elt("HighSpeed").InnerText = data.HighSpeed
        elt("HighQuality").InnerText = data.HighQuality

    End Sub
    ''' <summary>
    ''' Rebuilds elt's children for a new-generation entry, seventeen elements from Control to
    ''' OptionOutput, in the order LoadQualityTargetData reads them. Three fields hold two values
    ''' joined by a semicolon, which the loader splits apart again.
    ''' </summary>
    Private Shared Sub UpdateNewVisionElement(elt As XmlElement, data As QualityTargetData)
        elt.InnerXml = "<Control></Control>" &
            "<MachineName></MachineName>" &
            "<WorkpieceName></WorkpieceName>" &
            "<WireMaterial></WireMaterial>" &
            "<WireDiameter></WireDiameter>" &
            "<WireName2></WireName2>" &
            "<PieceHeight></PieceHeight>" &
            "<Tolerance></Tolerance>" &
            "<TechnologyPriority></TechnologyPriority>" &
            "<TaperAngle></TaperAngle>" &
            "<Variocut></Variocut>" &
            "<SandBlast></SandBlast>" &
            "<NozzleType></NozzleType>" &
            "<FormTolerance></FormTolerance>" &
            "<Strategy></Strategy>" &
            "<SandBlastOutput></SandBlastOutput>" &
            "<OptionOutput></OptionOutput>"

        elt("Control").InnerText = data.Control
        ' Stored as "name;index": MachineName "M1" with MachineIndex "3" gives "M1;3".
        ' LoadQualityTargetData splits on ';' and drops empty parts, so a machine name containing
        ' ';' does not survive the round trip, and an empty name with index "3" reads back as
        ' MachineName "3".
        elt("MachineName").InnerText = String.Format("{0};{1}", data.MachineName, data.MachineIndex)
        elt("WorkpieceName").InnerText = data.WorkpieceName
        ' The second wire is optional. WireMaterial "A" with an empty WireMaterial2 gives "A;",
        ' which splits back to {"A"} and leaves WireMaterial2 unset on load.
        elt("WireMaterial").InnerText = String.Format("{0};{1}", data.WireMaterial, data.WireMaterial2)
        elt("WireDiameter").InnerText = String.Format("{0};{1}", data.WireDiameter, data.WireDiameter2)
        ' WireName2 is written empty, and LoadQualityTargetData does not read it back.
        elt("WireName2").InnerText = String.Empty
        elt("PieceHeight").InnerText = data.PieceHeight
        elt("Tolerance").InnerText = data.Tolerance
        elt("TechnologyPriority").InnerText = data.TechnologyPriority
        elt("TaperAngle").InnerText = data.TaperAngle
        elt("Variocut").InnerText = data.Variocut
        elt("SandBlast").InnerText = data.SandBlast
        elt("NozzleType").InnerText = data.NozzleType
        elt("FormTolerance").InnerText = data.FormTolerance
        ' The Strategy element carries StrategyOutput, and the loader maps it back to the same
        ' property.
        elt("Strategy").InnerText = data.StrategyOutput
        elt("SandBlastOutput").InnerText = data.SandBlastOutput
        elt("OptionOutput").InnerText = data.OptionOutput

    End Sub
    ''' <summary>
    ''' Appends a custom-cut entry's cuts as a Cuts element. It must come after UpdateNewVisionElement,
    ''' whose InnerXml assignment would erase it, and stay the last child, because
    ''' LoadQualityTargetData looks for it as a sibling after OptionOutput. The count attribute is not
    ''' read back, and Offset is stored both as an attribute and as text, of which only the attribute
    ''' is read back.
    ''' </summary>
    Private Shared Sub AppendCutsElement(xmlDoc As XmlDocument, rootElement As XmlElement, Item As QualityTargetData)
        ' The Cuts element is written only when isCustomCut is set and there is at least one cut.
        ' A custom-cut entry with an empty list is stored without one, and LoadQualityTargetData
        ' then leaves its isCustomCut and Cuts untouched.
        If Item.isCustomCut AndAlso Item.Cuts.Count > 0 Then
            Dim cutsElement As XmlElement = xmlDoc.CreateElement("Cuts")
            Dim cutsElementCountAttribute As XmlAttribute = xmlDoc.CreateAttribute("count")
            cutsElementCountAttribute.Value = Item.Cuts.Count.ToString()
            cutsElement.Attributes.Append(cutsElementCountAttribute)
            For Each cut As QualityTargetCut In Item.Cuts
                Dim cutElement As XmlElement = xmlDoc.CreateElement("Cut")
                Dim spoolAttribute As XmlAttribute = xmlDoc.CreateAttribute("Spool")
                spoolAttribute.Value = cut.Spool
                cutElement.Attributes.Append(spoolAttribute)
                Dim speedAttribute As XmlAttribute = xmlDoc.CreateAttribute("Speed")
                ' Speed and Offset are formatted with ToString in the current culture.
                ' LoadQualityTargetData hands the attribute strings unchanged to the
                ' QualityTargetCut constructor.
                speedAttribute.Value = cut.Speed.ToString
                cutElement.Attributes.Append(speedAttribute)
                Dim OffsetAttribute As XmlAttribute = xmlDoc.CreateAttribute("Offset")
                OffsetAttribute.Value = cut.Offset.ToString
                cutElement.Attributes.Append(OffsetAttribute)
                cutElement.InnerText = cut.Offset.ToString
                cutsElement.AppendChild(cutElement)
            Next
            rootElement.AppendChild(cutsElement)
        End If
    End Sub
    ''' <summary>
    ''' Remove all the QTD for given vision. Setting zero object count in the list will discard all the QTD for specific vision
    ''' </summary>
    ''' <param name="objVal">List of item to be removed [Setting Zero will discard all item]</param>
    ''' <param name="isOldVision">flag to mark object for old/new vision</param>
    Public Shared Function UpdateQualityTargetData(objVal As IList(Of QualityTargetData), isOldVision As Boolean) As Boolean
        ' Rewrites the whole OldVision or NewVision section from objVal and leaves the other
        ' section untouched. New-generation entries with custom cuts also get their Cuts
        ' element.
        Try

            ' The folder is read once and reused for the existence check, the load and the final
            ' write.
            Dim strDirectory As String = DataHelpers.GetUserDatabaseFolder

            ' A missing file gets the empty skeleton first, so the Load below and the section
            ' lookups find QualityTargets, OldVision and NewVision.
            If (IO.File.Exists(strDirectory + "/UQualityTargetData.xml") = False) Then

                CreateUserFile()

            End If

            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            ' Load uses the default PreserveWhitespace of False, so the indentation from the
            ' previous write is not kept as nodes.
            xmlDoc.Load(strDirectory + "/UQualityTargetData.xml")
            ' With no items, the chosen section is simply cleared and written back, the same
            ' result the other branch gives when its loop has nothing to add. XmlNode.RemoveAll
            ' removes the section's attributes as well as its children. If the section element is
            ' missing, Item(0) yields Nothing and the resulting exception ends in the Catch, which
            ' returns False.
            If objVal.Count = 0 Then
                If isOldVision Then
                    xmlDoc.DocumentElement.GetElementsByTagName("OldVision").Item(0).RemoveAll()
                Else
                    xmlDoc.DocumentElement.GetElementsByTagName("NewVision").Item(0).RemoveAll()
                End If

            Else
                If isOldVision Then xmlDoc.DocumentElement.GetElementsByTagName("OldVision").Item(0).RemoveAll()
                If Not isOldVision Then xmlDoc.DocumentElement.GetElementsByTagName("NewVision").Item(0).RemoveAll()

                For Each Item As QualityTargetData In objVal
                    ' Each entry becomes a QualityTargetNameData element with attributes appended
                    ' as name, CutSettingsId, Source, QtId, Mode. The loaders read attributes by
                    ' name, so this order has no effect on reading.
                    Dim rootElement As XmlElement = xmlDoc.CreateElement("QualityTargetNameData")
                    Dim rootElementNameAttribute As XmlAttribute = xmlDoc.CreateAttribute("name")
                    rootElementNameAttribute.Value = Item.Name
                    rootElement.Attributes.Append(rootElementNameAttribute)

                    Dim rootElementCutSettingsIdAttribute As XmlAttribute = xmlDoc.CreateAttribute("CutSettingsId")
                    rootElementCutSettingsIdAttribute.Value = Item.CutSettingsId
                    rootElement.Attributes.Append(rootElementCutSettingsIdAttribute)

                    Dim rootElementSourceAttribute As XmlAttribute = xmlDoc.CreateAttribute("Source")
                    rootElementSourceAttribute.Value = Item.Source
                    rootElement.Attributes.Append(rootElementSourceAttribute)

                    Dim rootElementKeyAttribute As XmlAttribute = xmlDoc.CreateAttribute("QtId")
                    rootElementKeyAttribute.Value = Item.QtId

                    rootElement.Attributes.Append(rootElementKeyAttribute)

                    Dim rootElementModeAttribute As XmlAttribute = xmlDoc.CreateAttribute("Mode")
                    ' Mode is stored as the enum member's name, for example "UserMode".
                    ' LoadQualityTargetData checks this attribute only for presence and derives
                    ' Mode from Ra or PieceHeight, so its exact text does not change the loaded
                    ' value.
                    rootElementModeAttribute.Value = CType(Item.Mode, VisionSettingsMode).ToString
                    rootElement.Attributes.Append(rootElementModeAttribute)
                    ' Entries are appended in objVal order. LoadQualityTargetsName returns names
                    ' in this order, while LoadQualityTargetData sorts them by name.
                    If isOldVision Then
                        UpdateOldVisionElement(rootElement, Item)
                        xmlDoc.DocumentElement.GetElementsByTagName("OldVision").Item(0).AppendChild(rootElement)

                    Else
                        UpdateNewVisionElement(rootElement, Item)
                        AppendCutsElement(xmlDoc, rootElement, Item)


                        xmlDoc.DocumentElement.GetElementsByTagName("NewVision").Item(0).AppendChild(rootElement)
                    End If
                Next
            End If
            ' PreserveWhitespace is set after loading, so the document holds no whitespace nodes
            ' and the indented XmlTextWriter lays the file out afresh with four-space indents.
            xmlDoc.PreserveWhitespace = True
            ' The XmlTextWriter constructor replaces the file's contents, and it runs only after
            ' the whole document has been built in memory.
            Dim xmlTextWriter As New XmlTextWriter(strDirectory + "/UQualityTargetData.xml", Text.Encoding.UTF8)
            xmlTextWriter.Formatting = Formatting.Indented
            xmlTextWriter.Indentation = 4
            xmlDoc.WriteTo(xmlTextWriter)
            ' Close flushes and releases the file so the next load can open it.
            xmlTextWriter.Close()

            Return True

        Catch ex As Exception

            ' Any failure, from loading, a missing section or writing, is reported only through
            ' the False result; no message is shown here.
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Merges objVal into the chosen section instead of rewriting it. names lists the entry names
    ''' already present: an item whose name is in names replaces the matching entry after the user
    ''' confirms, and any other item is appended. The file is loaded without being created first, so
    ''' UQualityTargetData.xml must already exist, as it does once LoadQualityTargetData,
    ''' LoadQualityTargetsName or UpdateQualityTargetData has run.
    ''' </summary>
    Public Shared Function SaveQualityTargetData(objVal As List(Of QualityTargetData), names As IEnumerable(Of String), isOldVision As Boolean) As Boolean

        Dim strDirectory As String = DataHelpers.GetUserDatabaseFolder()

        Try
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(strDirectory + "/UQualityTargetData.xml")

            For Each Item As QualityTargetData In objVal
                Dim canSave As Boolean = True
                Dim overWrite As Boolean = False
                ' Enumerable.Contains uses default string equality, which is case-sensitive. With
                ' names {"Plate"}, an item named "plate" is treated as new and appended beside the
                ' existing entry. The overwrite prompt appears once per matching item.
                If names.Contains(Item.Name) Then
                    overWrite = True
                    ' Answering No skips this item entirely; the other items are still saved.
                    If MessageBox.Show(My.Resources.Resources.OverwriteQTD, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                        canSave = False
                    End If
                End If

                If overWrite Then
                    If canSave Then
                        Dim selectAllElements As XmlNodeList
                        ' The path searches only the chosen OldVision or NewVision section. The
                        ' first entry there with a matching name is replaced. If no entry
                        ' matches, nothing is written for this item.
                        selectAllElements = xmlDoc.SelectNodes(If(isOldVision, "//OldVision/QualityTargetNameData", "//NewVision/QualityTargetNameData"))
                        For Each node As XmlNode In selectAllElements
                            If node.Attributes("name").Value = Item.Name Then
                                Dim rootElement As XmlElement = xmlDoc.CreateElement("QualityTargetNameData")
                                Dim rootElementNameAttribute As XmlAttribute = xmlDoc.CreateAttribute("name")
                                rootElementNameAttribute.Value = Item.Name
                                rootElement.Attributes.Append(rootElementNameAttribute)
                                Dim rootElementCutSettingsIdAttribute As XmlAttribute = xmlDoc.CreateAttribute("CutSettingsId")
                                rootElementCutSettingsIdAttribute.Value = Item.CutSettingsId
                                rootElement.Attributes.Append(rootElementCutSettingsIdAttribute)
                                Dim rootElementSourceAttribute As XmlAttribute = xmlDoc.CreateAttribute("Source")
                                rootElementSourceAttribute.Value = Item.Source
                                rootElement.Attributes.Append(rootElementSourceAttribute)
                                Dim rootElementKeyAttribute As XmlAttribute = xmlDoc.CreateAttribute("QtId")
                                rootElementKeyAttribute.Value = Item.QtId
                                rootElement.Attributes.Append(rootElementKeyAttribute)
                                Dim rootElementModeAttribute As XmlAttribute = xmlDoc.CreateAttribute("Mode")
                                ' Item.Mode is assigned here as it stands, whereas
                                ' UpdateQualityTargetData writes the enum name. The loader checks
                                ' the attribute only for presence, so either form loads the same.
                                rootElementModeAttribute.Value = Item.Mode
                                rootElement.Attributes.Append(rootElementModeAttribute)
                                If isOldVision Then
                                    UpdateOldVisionElement(rootElement, Item)
                                    ' ReplaceChild puts the new element at the old one's position,
                                    ' so the entry keeps its place in the section. Exit For stops
                                    ' after the first match, leaving any later entries with the
                                    ' same name as they were.
                                    node.ParentNode.ReplaceChild(rootElement, node)
                                    Exit For
                                Else

                                    UpdateNewVisionElement(rootElement, Item)

                                    AppendCutsElement(xmlDoc, rootElement, Item)

                                    node.ParentNode.ReplaceChild(rootElement, node)
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Else

                    ' An item not listed in names is appended at the end of the section without
                    ' checking the section's own contents. A names list that no longer matches the
                    ' file can therefore produce two entries with one name, and
                    ' LoadQualityTargetData returns both.
                    Dim rootElement As XmlElement = xmlDoc.CreateElement("QualityTargetNameData")
                    Dim rootElementNameAttribute As XmlAttribute = xmlDoc.CreateAttribute("name")
                    rootElementNameAttribute.Value = Item.Name
                    rootElement.Attributes.Append(rootElementNameAttribute)
                    Dim rootElementCutSettingsIdAttribute As XmlAttribute = xmlDoc.CreateAttribute("CutSettingsId")
                    rootElementCutSettingsIdAttribute.Value = Item.CutSettingsId
                    rootElement.Attributes.Append(rootElementCutSettingsIdAttribute)
                    Dim rootElementSourceAttribute As XmlAttribute = xmlDoc.CreateAttribute("Source")
                    rootElementSourceAttribute.Value = Item.Source
                    rootElement.Attributes.Append(rootElementSourceAttribute)
                    Dim rootElementKeyAttribute As XmlAttribute = xmlDoc.CreateAttribute("QtId")
                    rootElementKeyAttribute.Value = Item.QtId
                    rootElement.Attributes.Append(rootElementKeyAttribute)
                    Dim rootElementModeAttribute As XmlAttribute = xmlDoc.CreateAttribute("Mode")
                    rootElementModeAttribute.Value = Item.Mode
                    rootElement.Attributes.Append(rootElementModeAttribute)
                    If isOldVision Then
                        UpdateOldVisionElement(rootElement, Item)

                        xmlDoc.DocumentElement.GetElementsByTagName("OldVision").Item(0).AppendChild(rootElement)

                    Else
                        UpdateNewVisionElement(rootElement, Item)
                        AppendCutsElement(xmlDoc, rootElement, Item)

                        xmlDoc.DocumentElement.GetElementsByTagName("NewVision").Item(0).AppendChild(rootElement)
                    End If
                End If
            Next

            ' Same write-back as UpdateQualityTargetData: whitespace nodes were dropped on load
            ' and the indented writer rebuilds the layout.
            xmlDoc.PreserveWhitespace = True
            Dim xmlTextWriter As New XmlTextWriter(strDirectory + "/UQualityTargetData.xml", Text.Encoding.UTF8)
            xmlTextWriter.Formatting = Formatting.Indented
            xmlTextWriter.Indentation = 4
            xmlDoc.WriteTo(xmlTextWriter)
            xmlTextWriter.Close()

            Return True

        Catch ex As Exception

            ' Answering Yes deletes the whole user file, dropping the entries of both sections.
            ' The next call to LoadQualityTargetData, LoadQualityTargetsName or
            ' UpdateQualityTargetData recreates the empty skeleton.
            If MessageBox.Show(My.Resources.Resources.QTDSavingError, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                System.IO.File.Delete(strDirectory + "/UQualityTargetData.xml")
            End If

            Return False

        End Try
    End Function

    ''' <summary>
    ''' Reads one section of UQualityTargetData.xml into QualityTargetData objects, sorted by Name.
    ''' With loadType Edit every entry is returned; otherwise a non-empty machineName keeps only
    ''' entries whose MachineName equals it exactly. Any exception is shown to the user with the
    ''' option to delete the file, and the entries read before the failure are still returned.
    ''' </summary>
    Public Shared Function LoadQualityTargetData(isOldVision As Boolean, Optional machineName As String = "", Optional loadType As QTLoadType = QTLoadType.Read) As List(Of QualityTargetData)
        Dim qtdItems As New List(Of QualityTargetData)
        Dim strDirectory As String = DataHelpers.GetUserDatabaseFolder
        ' FileDataMapper supplies the machine index for new-generation entries stored without one.
        Dim fMapper As New FileDataMapper
        Try
            ' A missing file is created empty, so a first call returns an empty list without an
            ' error.
            If (IO.File.Exists(strDirectory + "/UQualityTargetData.xml") = False) Then
                CreateUserFile()
            End If

            Using reader As New XmlTextReader(strDirectory + "/UQualityTargetData.xml")
                reader.XmlResolver = Nothing

                If isOldVision = True Then
                    reader.ReadToFollowing("OldVision")
                    ' Neither the self-closing section CreateUserFile writes nor a cleared section
                    ' with an end tag yields any entries. The first is skipped by IsEmptyElement,
                    ' and the second fails ReadToDescendant below.
                    If Not reader.IsEmptyElement Then
                        ' ReadSubtree confines visionReader to this section.
                        ' ReadToFollowing("QualityTargetNameData") at the end of the loop
                        ' therefore stops at the section's end instead of running on into the
                        ' other section.
                        Dim visionReader As XmlReader = reader.ReadSubtree()
                        If visionReader.ReadToDescendant("QualityTargetNameData") Then
                            Do
                                Dim tmpQTD = New QualityTargetData()
                                ' GetAttribute returns Nothing for a missing attribute, so an
                                ' entry without a name makes Trim throw and the load ends in the
                                ' Catch.
                                tmpQTD.Name = visionReader.GetAttribute("name").Trim()
                                tmpQTD.CutSettingsId = visionReader.GetAttribute("CutSettingsId").Trim()
                                tmpQTD.Source = CStr(IIf(tmpQTD.Source Is Nothing, "0", tmpQTD.Source)).Trim
                                tmpQTD.QtId = visionReader.GetAttribute("QtId")
                                ' An entry without QtId gets a new Guid string. Nothing is written
                                ' back here, so the entry receives a different id on each load
                                ' until it is saved.
                                tmpQTD.QtId = CStr(IIf(String.IsNullOrEmpty(tmpQTD.QtId), Guid.NewGuid.ToString, tmpQTD.QtId))
                                Dim tmp = visionReader.GetAttribute("Mode")
                                ' The Mode set here is replaced further down, where Mode is
                                ' derived from the Ra value.
                                If tmp Is Nothing Then
                                    tmpQTD.Mode = VisionSettingsMode.RequestMode
                                End If
                                ' The fields are read in the order UpdateOldVisionElement writes
                                ' them. ReadToFollowing only moves forward, so a missing element
                                ' would make the search run on into the next entry.
                                visionReader.ReadToDescendant("Control")
                                tmpQTD.Control = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("MachineName")
                                tmpQTD.MachineName = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("WorkpieceName")
                                tmpQTD.WorkpieceName = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("WireMaterial")
                                tmpQTD.WireMaterial = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("WireDiameter")
                                tmpQTD.WireDiameter = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("Ra")
                                tmpQTD.Ra = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("Tkm")
                                tmpQTD.Tkm = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("Te")
                                tmpQTD.Te = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("HighSpeed")
                                tmpQTD.HighSpeed = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("HighQuality")
                                tmpQTD.HighQuality = visionReader.ReadString().Trim
                                ' For example, Ra "" or "-" gives UserMode, and Ra "0.8" gives
                                ' RequestMode.
                                If String.IsNullOrEmpty(tmpQTD.Ra) Or tmpQTD.Ra = "-" Then
                                    tmpQTD.Mode = VisionSettingsMode.UserMode
                                Else
                                    tmpQTD.Mode = VisionSettingsMode.RequestMode
                                End If
                                ' An Edit load returns every entry regardless of machineName;
                                ' other load types with machineName "" also return every entry.
                                If loadType = QTLoadType.Edit Then
                                    qtdItems.Add(tmpQTD)
                                Else
                                    If machineName <> "" Then
                                        If machineName = tmpQTD.MachineName Then
                                            qtdItems.Add(tmpQTD)
                                        End If
                                    Else
                                        qtdItems.Add(tmpQTD)
                                    End If
                                End If

                            Loop While visionReader.ReadToFollowing("QualityTargetNameData")
                        End If
                    End If
                Else
                    reader.ReadToFollowing("NewVision")
                    If Not reader.IsEmptyElement Then

                        Dim visionReader As XmlReader = reader.ReadSubtree()
                        If visionReader.ReadToDescendant("QualityTargetNameData") Then
                            Do
                                Dim tmpQTD = New QualityTargetData()
                                tmpQTD.Name = visionReader.GetAttribute("name").Trim()
                                tmpQTD.CutSettingsId = visionReader.GetAttribute("CutSettingsId")
                                ' A new-generation entry must carry a Source attribute, since Trim
                                ' on a missing one throws into the Catch.
                                tmpQTD.Source = visionReader.GetAttribute("Source").Trim
                                tmpQTD.Source = CStr(IIf(tmpQTD.Source Is Nothing, "0", tmpQTD.Source))
                                tmpQTD.QtId = visionReader.GetAttribute("QtId")
                                tmpQTD.QtId = CStr(IIf(String.IsNullOrEmpty(tmpQTD.QtId), Guid.NewGuid.ToString, tmpQTD.QtId))
                                Dim tmp = visionReader.GetAttribute("Mode")
                                If tmp Is Nothing Then
                                    tmpQTD.Mode = VisionSettingsMode.RequestMode
                                End If
                                visionReader.ReadToDescendant("Control")
                                tmpQTD.Control = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("MachineName")
                                ' Worked cases: "M1;3" gives name "M1" and index "3". "M1" gives
                                ' name "M1", with the index looked up by
                                ' FileDataMapper.GetMachineValueFromName. An empty value gives an
                                ' empty name and a lookup of "". Parts beyond the second are
                                ' ignored.
                                Dim readVal As String = visionReader.ReadString().Trim
                                Dim values() As String = readVal.Split(New [Char]() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                                If values.Count > 1 Then
                                    tmpQTD.MachineName = values(0)
                                    tmpQTD.MachineIndex = values(1)
                                Else
                                    If values.Count > 0 Then
                                        tmpQTD.MachineName = values(0)
                                        tmpQTD.MachineIndex = fMapper.GetMachineValueFromName(tmpQTD.MachineName).ToString()
                                    Else
                                        tmpQTD.MachineName = readVal
                                        tmpQTD.MachineIndex = fMapper.GetMachineValueFromName(tmpQTD.MachineName).ToString()
                                    End If
                                End If
                                visionReader.ReadToFollowing("WorkpieceName")
                                tmpQTD.WorkpieceName = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("WireMaterial")
                                ' "A;B" sets WireMaterial "A" and WireMaterial2 "B". "A;" or "A"
                                ' sets only WireMaterial, leaving WireMaterial2 at the value the
                                ' constructor gave it.
                                Dim readValOne As String = visionReader.ReadString().Trim
                                Dim valuesOne() As String = readValOne.Split(New [Char]() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                                If valuesOne.Count > 1 Then
                                    tmpQTD.WireMaterial = valuesOne(0)
                                    tmpQTD.WireMaterial2 = valuesOne(1)
                                Else
                                    If valuesOne.Count > 0 Then
                                        tmpQTD.WireMaterial = valuesOne(0)
                                    Else
                                        tmpQTD.WireMaterial = readValOne
                                    End If

                                End If
                                ' The diameter pair is split the same way, for example "0.25;0.1"
                                ' into WireDiameter "0.25" and WireDiameter2 "0.1".
                                visionReader.ReadToFollowing("WireDiameter")
                                Dim readValTwo As String = visionReader.ReadString().Trim
                                Dim valuesTwo() As String = readValTwo.Split(New [Char]() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                                If valuesTwo.Count > 1 Then
                                    tmpQTD.WireDiameter = valuesTwo(0)
                                    tmpQTD.WireDiameter2 = valuesTwo(1)
                                Else
                                    If valuesTwo.Count > 0 Then
                                        tmpQTD.WireDiameter = valuesTwo(0)
                                    Else
                                        tmpQTD.WireDiameter = readValTwo
                                    End If
                                End If
                                visionReader.ReadToFollowing("PieceHeight")
                                tmpQTD.PieceHeight = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("Tolerance")
                                tmpQTD.Tolerance = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("TechnologyPriority")
                                tmpQTD.TechnologyPriority = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("TaperAngle")
                                tmpQTD.TaperAngle = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("Variocut")
                                tmpQTD.Variocut = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("SandBlast")
                                tmpQTD.SandBlast = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("NozzleType")
                                tmpQTD.NozzleType = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("FormTolerance")
                                tmpQTD.FormTolerance = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("Strategy")
                                tmpQTD.StrategyOutput = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("SandBlastOutput")
                                tmpQTD.SandBlastOutput = visionReader.ReadString().Trim
                                visionReader.ReadToFollowing("OptionOutput")
                                tmpQTD.OptionOutput = visionReader.ReadString().Trim

                                ' Mode comes from PieceHeight here: an empty value or "-" means
                                ' UserMode, and anything else means RequestMode.
                                If String.IsNullOrEmpty(tmpQTD.PieceHeight) Or tmpQTD.PieceHeight = "-" Then
                                    tmpQTD.Mode = VisionSettingsMode.UserMode
                                Else
                                    tmpQTD.Mode = VisionSettingsMode.RequestMode
                                End If

                                ' The entry is added before its cuts are read. The cuts assigned
                                ' below still appear on it because the list holds the same object.
                                If loadType = QTLoadType.Edit Then
                                    qtdItems.Add(tmpQTD)
                                Else
                                    If machineName <> "" Then
                                        If machineName = tmpQTD.MachineName Then
                                            qtdItems.Add(tmpQTD)
                                        End If
                                    Else
                                        qtdItems.Add(tmpQTD)
                                    End If

                                End If

                                ' After ReadString the reader sits at the end of OptionOutput, so
                                ' ReadToNextSibling finds a Cuts element placed after it. Without
                                ' one, it moves to the end of the entry and returns False, and the
                                ' loop's ReadToFollowing goes on to the next entry.
                                If visionReader.ReadToNextSibling("Cuts") Then
                                    ' A subtree reader for Cuts stops the ReadToFollowing("Cut")
                                    ' loop at the end of this entry's cuts.
                                    Dim cutsReader As XmlReader = visionReader.ReadSubtree()
                                    If cutsReader.ReadToDescendant("Cut") Then
                                        Dim qtCuts As New List(Of QualityTargetCut)
                                        Do
                                            qtCuts.Add(New QualityTargetCut(cutsReader.GetAttribute("Spool"), cutsReader.GetAttribute("Speed"), cutsReader.GetAttribute("Offset")))
                                        Loop While cutsReader.ReadToFollowing("Cut")

                                        ' qtCuts always holds at least one cut here, because the
                                        ' Do body ran once after ReadToDescendant succeeded, so
                                        ' the entry is marked as a custom cut.
                                        If qtCuts.Count > 0 Then
                                            tmpQTD.Cuts = qtCuts
                                            tmpQTD.isCustomCut = True
                                        End If
                                    End If
                                End If

                            Loop While visionReader.ReadToFollowing("QualityTargetNameData")
                        End If
                    End If
                End If
            End Using

        Catch ex As Exception
            If MessageBox.Show(My.Resources.Resources.QTDLoadingError, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                System.IO.File.Delete(strDirectory + "/UQualityTargetData.xml")
            End If
        End Try
        ' Sorting uses the current culture's string comparison on Name and is applied after the
        ' machine filter.
        Return qtdItems.OrderBy(Function(p) p.Name).ToList
    End Function

    ''' <summary>
    ''' Returns the name attribute of each entry in one section, in file order and without the Trim
    ''' that LoadQualityTargetData applies, so the result matches the stored text. Any vType other
    ''' than OldVisionGui reads NewVision. A missing file is created empty, and after an error the
    ''' names read so far are returned.
    ''' </summary>
    Public Shared Function LoadQualityTargetsName(vType As VisionGuiType) As List(Of String)

        Dim data As New List(Of String)
        Dim strDirectory As String = DataHelpers.GetUserDatabaseFolder
        Try
            If (IO.File.Exists(strDirectory + "/UQualityTargetData.xml") = False) Then
                CreateUserFile()
            End If

            Using reader As New XmlTextReader(strDirectory + "/UQualityTargetData.xml")
                reader.XmlResolver = Nothing
                If vType = VisionGuiType.OldVisionGui Then
                    reader.ReadToFollowing("OldVision")
                    If Not reader.IsEmptyElement Then
                        Dim visionReader As XmlReader = reader.ReadSubtree()
                        ' The body runs only when the section has at least one entry.
                        If visionReader.ReadToDescendant("QualityTargetNameData") Then
                            Do
                                ' An entry without a name attribute contributes Nothing to the
                                ' list.
                                Dim curNode = visionReader.GetAttribute("name")
                                data.Add(curNode)
                            Loop While visionReader.ReadToFollowing("QualityTargetNameData")
                        End If
                    End If
                Else
                    reader.ReadToFollowing("NewVision")
                    If Not reader.IsEmptyElement Then
                        Dim visionReader As XmlReader = reader.ReadSubtree()
                        If visionReader.ReadToDescendant("QualityTargetNameData") Then
                            Do
                                Dim curNode = visionReader.GetAttribute("name")
                                data.Add(curNode)
                            Loop While visionReader.ReadToFollowing("QualityTargetNameData")
                        End If
                    End If
                End If
                reader.Close()
            End Using

        Catch ex As Exception
            If MessageBox.Show(My.Resources.Resources.QTDLoadingError, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                System.IO.File.Delete(strDirectory + "/UQualityTargetData.xml")
            End If
        End Try
        Return data
    End Function
#End Region


    ''' <summary>
    ''' Reads the Wires section of the user copy (bUser True) or the master file into WireMaterial
    ''' objects in file order, with ShowDetails off. On first user access the master file is copied
    ''' into the user folder, so user edits start from the master data. Any failure, such as a
    ''' missing master file or a diameter that does not parse, returns an empty list rather than the
    ''' wires read so far.
    ''' </summary>
    Public Shared Function LoadVisionWire(bUser As Boolean) As IEnumerable(Of WireMaterial)

        Dim readerW As XmlTextReader = Nothing
        Try

            ' The data should contain Owner & Type as attributes
            Dim listWireMaterial As New List(Of WireMaterial)
            Dim strDirectoryUser As String = DataHelpers.GetUserDatabaseFolder
            Dim strDirectoryMaster As String = DataHelpers.GetMasterDatabaseFolder

            If bUser Then
                ' setup operator database, get a copy from Master
                If (IO.File.Exists(strDirectoryUser + "/UDalvoViaData.xml") = False) Then
                    ' File.Copy is called without the overwrite flag; the check above means it
                    ' runs only when the user copy is missing.
                    System.IO.File.Copy(strDirectoryMaster + "/NDalvoViaData.xml", strDirectoryUser + "/UDalvoViaData.xml")
                End If
                readerW = New XmlTextReader(strDirectoryUser + "/UDalvoViaData.xml")

            Else
                readerW = New XmlTextReader(strDirectoryMaster + "/NDalvoViaData.xml")
            End If
            readerW.XmlResolver = Nothing


            readerW.ReadToFollowing("Wires")
            Dim nodesList As XmlReader = readerW.ReadSubtree()
            ' The result of ReadToDescendant is not checked, and the Do body runs once, so the
            ' Wires section is expected to hold at least one Wire.
            nodesList.ReadToDescendant("Wire")

            Do
                Dim wireDia = readerW.GetAttribute("Value")
                Dim description = readerW.ReadString()
                Dim doubleWireDia As Double = 0.0#
                ' The Value text is parsed with mGlobalRes.mCi, so "0.25" becomes 0.25 when that
                ' culture uses a period. Text that does not parse throws into the Catch.
                doubleWireDia = Convert.ToDouble(wireDia, mGlobalRes.mCi)
                listWireMaterial.Add(New WireMaterial() With {.Description = description, .WireDiameter1 = doubleWireDia, .ShowDetails = False})
            Loop While nodesList.ReadToFollowing("Wire")
            readerW.Close()
            Return listWireMaterial
        Catch ex As Exception
            ' readerW is declared outside the Try so that the Catch can close it after a failure.
            If readerW IsNot Nothing Then readerW.Close()
            Return New List(Of WireMaterial)
        End Try

    End Function

    ''' <summary>
    ''' Follows the same steps as LoadVisionWire for the Materials section, keeping each Value as a
    ''' string in ItemValue. Any failure returns an empty list.
    ''' </summary>
    Public Shared Function LoadVisionMaterial(bUser As Boolean) As IEnumerable(Of Workpiece)

        Try

            ' The data should contain Owner & Type as attributes
            Dim workPieceItms As New List(Of Workpiece)
            Dim strDirectoryUser As String = DataHelpers.GetUserDatabaseFolder
            Dim strDirectoryMaster As String = DataHelpers.GetMasterDatabaseFolder

            Dim readerW As XmlTextReader
            If bUser Then

                ' setup operator database, get a copy from Master
                If (IO.File.Exists(strDirectoryUser + "/UDalvoViaData.xml") = False) Then
                    System.IO.File.Copy(strDirectoryMaster + "/NDalvoViaData.xml", strDirectoryUser + "/UDalvoViaData.xml")
                End If
                readerW = New XmlTextReader(strDirectoryUser + "/UDalvoViaData.xml")

            Else
                readerW = New XmlTextReader(strDirectoryMaster + "/NDalvoViaData.xml")

            End If
            readerW.XmlResolver = Nothing


            readerW.ReadToFollowing("Materials")
            Dim nodesList As XmlReader = readerW.ReadSubtree()
            ' As in LoadVisionWire, the loop expects the Materials section to hold at least one
            ' Material.
            nodesList.ReadToDescendant("Material")

            Do
                Dim wpval = readerW.GetAttribute("Value")
                Dim wpdesc = readerW.ReadString()
                workPieceItms.Add(New Workpiece With {.Description = wpdesc, .ItemValue = wpval})
            Loop While nodesList.ReadToFollowing("Material")
            readerW.Close()
            Return workPieceItms
        Catch ex As Exception
            Return New List(Of Workpiece)
        End Try

    End Function

    ''' <summary>
    ''' Reads every Material element of the user copy or the master file into a BindingList of
    ''' WorkpieceItem, passing the description first and the Value second to the constructor.
    ''' Nothing is caught here, so a missing file or malformed XML reaches the caller.
    ''' SaveVisionMaterialData writes the same layout back.
    ''' </summary>
    Public Shared Function LoadMaterialData(bUser As Boolean) As BindingList(Of WorkpieceItem)

        ' The data should contain Owner & Type as attributes
        Dim strDirectoryUser As String = DataHelpers.GetUserDatabaseFolder
        Dim strDirectoryMaster As String = DataHelpers.GetMasterDatabaseFolder

        Dim readerW As XmlTextReader
        If bUser Then
            ' setup operator database, get a copy from Master
            If (IO.File.Exists(strDirectoryUser + "/UDalvoViaData.xml") = False) Then
                System.IO.File.Copy(strDirectoryMaster + "/NDalvoViaData.xml", strDirectoryUser + "/UDalvoViaData.xml")
            End If
            readerW = New XmlTextReader(strDirectoryUser + "/UDalvoViaData.xml")


        Else
            readerW = New XmlTextReader(strDirectoryMaster + "/NDalvoViaData.xml")

        End If
        readerW.XmlResolver = Nothing

        Dim matBindingList As New BindingList(Of WorkpieceItem)
        ' ReadToFollowing scans from the start of the document rather than only inside Materials.
        ' In files written by this class, Material elements appear only in that section.
        readerW.ReadToFollowing("Material")

        Do
            Dim wpval = readerW.GetAttribute("Value")
            Dim wpdesc = readerW.ReadString()
            Dim matItem As New WorkpieceItem(wpdesc, wpval)
            matBindingList.Add(matItem)

        Loop While readerW.ReadToFollowing("Material")
        readerW.Close()
        Return matBindingList
    End Function
    ''' <summary>
    ''' There is no Catch here. A Wire element without a Value attribute makes Trim throw, and the
    ''' exception reaches the caller.
    ''' </summary>
    Public Shared Function LoadWireData(bUser As Boolean) As BindingList(Of WireItem)

        ' The data should contain Owner & Type as attributes
        Dim strDirectoryUser As String = DataHelpers.GetUserDatabaseFolder
        Dim strDirectoryMaster As String = DataHelpers.GetMasterDatabaseFolder

        Dim readerW As XmlTextReader
        If bUser Then
            ' setup operator database, get a copy from Master
            If (IO.File.Exists(strDirectoryUser + "/UDalvoViaData.xml") = False) Then
                System.IO.File.Copy(strDirectoryMaster + "/NDalvoViaData.xml", strDirectoryUser + "/UDalvoViaData.xml")
            End If
            readerW = New XmlTextReader(strDirectoryUser + "/UDalvoViaData.xml")


        Else
            readerW = New XmlTextReader(strDirectoryMaster + "/NDalvoViaData.xml")

        End If
        readerW.XmlResolver = Nothing

        Dim WireBindingList As New BindingList(Of WireItem)
        Try
        ' Like LoadMaterialData, this scans the whole document for Wire elements. The Finally
        ' closes the reader whether the loop ends normally or throws.
        readerW.ReadToFollowing("Wire")

        Do
            Dim wpWireDia As String = readerW.GetAttribute("Value").Trim()
            Dim wpWireMaterial As String = readerW.ReadString().Trim
            Dim Exactval As Double = 0.00
            ' Parsed with mGlobalRes.mCi as in LoadVisionWire. Text that does not parse throws to
            ' the caller after the Finally has closed the reader.
            Exactval = Convert.ToDouble(wpWireDia, mGlobalRes.mCi)
            Dim WireItem As New WireItem(wpWireMaterial, Exactval)
            WireBindingList.Add(WireItem)

        Loop While readerW.ReadToFollowing("Wire")
        Finally
            readerW.Close()
        End Try
        Return WireBindingList
    End Function
    ''' <summary>
    ''' Copies the shared fields plus the fields of one generation only, with a new-generation
    ''' entry's custom cuts. Source, QtId and Mode are left at the constructor defaults.
    ''' </summary>
    Public Shared Function CloneQtd(qtd_Orig As QualityTargetData, isOldVision As Boolean) As QualityTargetData
        Dim qtd_Copy As New QualityTargetData()
        ' Clone common properties for Both Vision System
        qtd_Copy.Name = qtd_Orig.Name
        qtd_Copy.CutSettingsId = qtd_Orig.CutSettingsId
        qtd_Copy.Control = qtd_Orig.Control
        ' MachineIndex and the second wire fields are copied for both generations, although
        ' UpdateOldVisionElement does not store them.
        qtd_Copy.MachineIndex = qtd_Orig.MachineIndex
        qtd_Copy.MachineName = qtd_Orig.MachineName
        qtd_Copy.WorkpieceName = qtd_Orig.WorkpieceName
        qtd_Copy.WireMaterial = qtd_Orig.WireMaterial
        qtd_Copy.WireDiameter = qtd_Orig.WireDiameter
        qtd_Copy.WireMaterial2 = qtd_Orig.WireMaterial2
        qtd_Copy.WireDiameter2 = qtd_Orig.WireDiameter2

        If (isOldVision = True) Then
            qtd_Copy.Ra = qtd_Orig.Ra
            qtd_Copy.Tkm = qtd_Orig.Tkm
            qtd_Copy.Te = qtd_Orig.Te
            qtd_Copy.HighSpeed = qtd_Orig.HighSpeed
            qtd_Copy.HighQuality = qtd_Orig.HighQuality

        Else

            ' Clone for New Product vision
            qtd_Copy.PieceHeight = qtd_Orig.PieceHeight
            qtd_Copy.Tolerance = qtd_Orig.Tolerance
            qtd_Copy.TechnologyPriority = qtd_Orig.TechnologyPriority
            qtd_Copy.TaperAngle = qtd_Orig.TaperAngle
            qtd_Copy.Variocut = qtd_Orig.Variocut
            qtd_Copy.SandBlast = qtd_Orig.SandBlast
            qtd_Copy.NozzleType = qtd_Orig.NozzleType
            qtd_Copy.FormTolerance = qtd_Orig.FormTolerance
            qtd_Copy.SandBlastOutput = qtd_Orig.SandBlastOutput
            qtd_Copy.OptionOutput = qtd_Orig.OptionOutput
            qtd_Copy.StrategyOutput = qtd_Orig.StrategyOutput
            ' Cuts and isCustomCut are copied together, so AppendCutsElement makes the same
            ' decision for the copy as for the original.
            qtd_Copy.Cuts = qtd_Orig.Cuts
            qtd_Copy.isCustomCut = qtd_Orig.isCustomCut
        End If




        Return qtd_Copy

    End Function
    ''' <summary>
    ''' Replaces the Wires section of the user copy UDalvoViaData.xml with objVal and writes the
    ''' file back, keeping the other sections as loaded. If the user copy is missing it is first
    ''' copied from the master file, and a failed copy shows a message and returns False. Any later
    ''' failure offers to delete the user copy, after which the next Load call copies the master
    ''' file again.
    ''' </summary>
    Public Shared Function SaveVisionWireData(objVal As BindingList(Of WireItem)) As Boolean
        Dim strDirectoryUser As String = DataHelpers.GetUserDatabaseFolder
        Dim strDirectoryMaster As String = DataHelpers.GetMasterDatabaseFolder
        Try

            If (IO.File.Exists(strDirectoryUser + "/UDalvoViaData.xml") = False) Then
                Try
                    System.IO.File.Copy(strDirectoryMaster + "/NDalvoViaData.xml", strDirectoryUser + "/UDalvoViaData.xml", True)
                Catch ex As Exception
                    MessageBox.Show(My.Resources.Resources.VDataCopyError, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                    Return False
                End Try
            End If

            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(strDirectoryUser + "/UDalvoViaData.xml")

            ' SelectNodes("//Wires") matches anywhere in the document, and the first match is
            ' used. Without a Wires element, selectAllElements(0) throws and the Catch handles it.
            Dim selectAllElements As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//Wires")

            ' RemoveAll clears the attributes as well as the children, which is why Owner and Type
            ' are appended again below, now with user markers.
            selectAllElements(0).RemoveAll()

            Dim rootElementNameAttribute As XmlAttribute = xmlDoc.CreateAttribute("Owner")
            rootElementNameAttribute.Value = "BRIVORIO"
            Dim rootElementOwnerAttribute As XmlAttribute = xmlDoc.CreateAttribute("Type")
            rootElementOwnerAttribute.Value = "USER"
            selectAllElements(0).Attributes.Append(rootElementNameAttribute)
            selectAllElements(0).Attributes.Append(rootElementOwnerAttribute)

            For Each wireMat In objVal
                Dim W_Item As WireItem = DirectCast(wireMat, WireItem)
                Dim rootElement As XmlElement = xmlDoc.CreateElement("Wire")
                Dim rootElementValueAttribute As XmlAttribute = xmlDoc.CreateAttribute("Value")
                ' WireDiameter is formatted with the current culture, while the loaders parse
                ' Value with mGlobalRes.mCi, so both must share a decimal separator.
                rootElementValueAttribute.Value = W_Item.WireDiameter.ToString()
                rootElement.Attributes.Append(rootElementValueAttribute)
                ' The material name becomes the element text, which LoadWireData reads with
                ' ReadString.
                rootElement.InnerText = W_Item.WireMaterial
                selectAllElements(0).AppendChild(rootElement)
            Next
            xmlDoc.PreserveWhitespace = True
            ' The file is rewritten only after the new section is complete in memory.
            Dim xmlTextWriter As New XmlTextWriter(strDirectoryUser + "/UDalvoViaData.xml", Text.Encoding.UTF8)
            xmlTextWriter.Formatting = Formatting.Indented
            xmlTextWriter.Indentation = 4
            xmlDoc.WriteTo(xmlTextWriter)
            xmlTextWriter.Close()

            Return True

        Catch ex As Exception

            If MessageBox.Show(My.Resources.Resources.VDataSavingError, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                System.IO.File.Delete(strDirectoryUser + "/UDalvoViaData.xml")
            End If

            Return False

        End Try
    End Function

    ''' <summary>
    ''' Follows the same steps as SaveVisionWireData for the Materials section. It writes each
    ''' item's WorkpieceValue as the Value attribute and WorkpieceMaterial as text, the pair
    ''' LoadMaterialData and LoadVisionMaterial read back.
    ''' </summary>
    Public Shared Function SaveVisionMaterialData(objVal As BindingList(Of WorkpieceItem)) As Boolean

        Dim strDirectoryUser As String = DataHelpers.GetUserDatabaseFolder
        Dim strDirectoryMaster As String = DataHelpers.GetMasterDatabaseFolder

        Try

            If (IO.File.Exists(strDirectoryUser + "/UDalvoViaData.xml") = False) Then
                Try
                    System.IO.File.Copy(strDirectoryMaster + "/NDalvoViaData.xml", strDirectoryUser + "/UDalvoViaData.xml", True)
                Catch ex As Exception
                    MessageBox.Show(My.Resources.Resources.VDataCopyError, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                    Return False
                End Try
            End If

            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(strDirectoryUser + "/UDalvoViaData.xml")

            Dim selectAllElements As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//Materials")
            ' As with Wires, RemoveAll also drops the section's attributes, so Owner and Type are
            ' written again below.
            selectAllElements(0).RemoveAll()

            Dim rootElementNameAttribute As XmlAttribute = xmlDoc.CreateAttribute("Owner")
            rootElementNameAttribute.Value = "BRIVORIO"
            Dim rootElementOwnerAttribute As XmlAttribute = xmlDoc.CreateAttribute("Type")
            rootElementOwnerAttribute.Value = "USER"
            selectAllElements(0).Attributes.Append(rootElementNameAttribute)
            selectAllElements(0).Attributes.Append(rootElementOwnerAttribute)

            For Each wpItem In objVal
                Dim W_Item As WorkpieceItem = DirectCast(wpItem, WorkpieceItem)
                Dim rootElement As XmlElement = xmlDoc.CreateElement("Material")
                Dim rootElementValueAttribute As XmlAttribute = xmlDoc.CreateAttribute("Value")
                rootElementValueAttribute.Value = W_Item.WorkpieceValue.ToString()
                rootElement.Attributes.Append(rootElementValueAttribute)
                rootElement.InnerText = W_Item.WorkpieceMaterial
                selectAllElements(0).AppendChild(rootElement)
            Next
            xmlDoc.PreserveWhitespace = True
            Dim xmlTextWriter As New XmlTextWriter(strDirectoryUser + "/UDalvoViaData.xml", Text.Encoding.UTF8)
            xmlTextWriter.Formatting = Formatting.Indented
            xmlTextWriter.Indentation = 4
            xmlDoc.WriteTo(xmlTextWriter)
            xmlTextWriter.Close()
            Return True
        Catch ex As Exception

            ' Deleting the user copy also discards the user's wire list, since both sections live
            ' in the same file.
            If MessageBox.Show(My.Resources.Resources.VDataSavingError, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                System.IO.File.Delete(strDirectoryUser + "/UDalvoViaData.xml")
            End If

            Return False

        End Try
    End Function

#End Region

End Class
