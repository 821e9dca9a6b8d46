' Wraps a native sequence library and an XML cut file format. GetSequenceList calls the library
' for every sequence, parses the returned XML and rebuilds the binding lists and the two
' name-keyed hashtables that group sequences by workpiece material and by first wire. GetSequence
' fetches one sequence at a given height and stores it in cuts. The constructor puts an undefined
' placeholder at index 0 of wireList and materialList, and GetSequenceList keeps that entry when
' it rebuilds them. LoadCutsFromFile and SaveCutsToFile read and write a file holding one set of
' header parameters and its list of cuts.
Imports System.Xml

Namespace Methods
    Public Class Operations
        ''' <summary>
        ''' Result codes returned by the native calls. Members without an explicit value count up
        ''' from zero, so INTERNAL is 1 and COMMUNICATION is 4. Callers here treat only
        ''' X050TA_RET_NO_ERROR as success.
        ''' </summary>
        Public Enum X050TechnoAccessRet_e As Integer
            X050TA_RET_NO_ERROR = 0
            X050TA_RET_ERR_INTERNAL
            X050TA_RET_ERR_MEMORY_ALLOCATION
            X050TA_RET_ERR_BAD_PARAMETER
            X050TA_RET_ERR_COMMUNICATION
        End Enum
        ''' <summary>
        ''' This overload hands back the XML as a raw pointer plus a length. GetSequenceList uses it
        ''' and converts the text itself.
        ''' </summary>
        <System.Runtime.InteropServices.DllImport("CTX050TechnoAccess.dll", EntryPoint:="X050TA_GetSequencesList", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
        Public Shared Function X050TA_GetSequencesList(<System.Runtime.InteropServices.Out()> ByRef sqzXmlData As IntPtr, <System.Runtime.InteropServices.Out()> ByRef pullDatalength As Integer) As X050TechnoAccessRet_e
        End Function

        ''' <summary>
        ''' Binds the same entry point as the overload above. Here the marshaller turns the returned
        ''' char pointer into a String as an LPStr. Overload resolution picks this one when a String
        ''' variable is passed.
        ''' </summary>
        <System.Runtime.InteropServices.DllImport("CTX050TechnoAccess.dll", EntryPoint:="X050TA_GetSequencesList", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
        Public Shared Function X050TA_GetSequencesList(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr), System.Runtime.InteropServices.Out()> ByRef sqzXmlData As String, <System.Runtime.InteropServices.Out()> ByRef pullDatalength As Integer) As X050TechnoAccessRet_e
        End Function

        ''' <summary>
        ''' The pointer and length come back through the Out parameters, as for the list call.
        ''' seqHeight is passed exactly as the caller gives it, with no scaling.
        ''' </summary>
        <System.Runtime.InteropServices.DllImport("CTX050TechnoAccess.dll", EntryPoint:="X050TA_GetSequence", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
        Public Shared Function X050TA_GetSequence(ByVal seqName As String, ByVal seqHeight As Double, <System.Runtime.InteropServices.Out()> ByRef sqzXmlData As IntPtr, <System.Runtime.InteropServices.Out()> ByRef pullDatalength As Integer) As X050TechnoAccessRet_e
        End Function

        ''' <summary>
        ''' No CharSet is given, so the DllImport default of Ansi applies to the ByRef string. The
        ''' length here is a 64-bit unsigned value, unlike the Integer used by the sequence calls.
        ''' </summary>
        <System.Runtime.InteropServices.DllImport("CTX050TechnoAccess.dll", EntryPoint:="X050TA_GetWiresList")>
        Public Shared Function X050TA_GetWiresList(ByRef sqzXmlData As String, ByRef pullDatalength As UInt64) As X050TechnoAccessRet_e
        End Function

        <System.Runtime.InteropServices.DllImport("CTX050TechnoAccess.dll", EntryPoint:="X050TA_GetWrkPieceMaterialsList")>
        Public Shared Function X050TA_GetWrkPieceMaterialsList(ByRef sqzXmlData As String, ByRef pullDatalength As UInt64) As X050TechnoAccessRet_e
        End Function

        <System.Runtime.InteropServices.DllImport("CTX050TechnoAccess.dll", EntryPoint:="X050TA_GetGeneralInfos")>
        Public Shared Function X050TA_GetGeneralInfos(ByRef sqzXmlData As String, ByRef pullDatalength As UInt64) As X050TechnoAccessRet_e
        End Function

        ''' <summary>
        ''' Takes a buffer pointer of the kind returned through the IntPtr overloads.
        ''' </summary>
        <System.Runtime.InteropServices.DllImport("CTX050TechnoAccess.dll", EntryPoint:="X050TA_Free")>
        Public Shared Function X050TA_Free(<System.Runtime.InteropServices.[In]()> ByVal sqzXmlData As IntPtr) As X050TechnoAccessRet_e
        End Function

        ''' <summary>
        ''' Shared, so every Operations instance sees the same DataSet.
        ''' </summary>
        Public Shared mainDs As New DataSet("Fenrilia_Database")


        ''' <summary>
        ''' Starts with the undefined placeholder added by GetSequenceList, followed by every parsed
        ''' sequence whose label does not start with "*".
        ''' </summary>
        Public seqList As New Global.System.ComponentModel.BindingList(Of Data.SequenceData)
        ''' <summary>
        ''' Replaced as a whole by each successful GetSequence call.
        ''' </summary>
        Public cuts As New Data.Sequence
        ''' <summary>
        ''' wireNameList and MaterialNameList hold each name once. GetSequenceList checks them with
        ''' Contains to decide whether a wire or material is new.
        ''' </summary>
        Public wireNameList As New Global.System.ComponentModel.BindingList(Of String)
        Public MaterialNameList As New Global.System.ComponentModel.BindingList(Of String)
        ''' <summary>
        ''' Index 0 is the placeholder from New. Later entries are the first WireData or
        ''' WorkpieceMaterial object seen for each distinct name.
        ''' </summary>
        Public wireList As New Global.System.ComponentModel.BindingList(Of Data.WireData)
        Public materialList As New Global.System.ComponentModel.BindingList(Of Data.WorkpieceMaterial)
        ''' <summary>
        ''' Both tables map a name to a BindingList of SequenceData. workpieceHashTable is keyed by
        ''' material name, and wireHashTable by the wire of each sequence's first setting.
        ''' </summary>
        Public workpieceHashTable As New Hashtable
        Public wireHashTable As New Hashtable

        Public DatabaseExists As Boolean = True
        Public sParamUnit As String
        Public sParamMachine As String
        Public sParamWire As String
        Public sParamMaterial As String
        Public sParamProcess As String
        Public sParamTaper As String
        Public sParamMatThickness As String
        Public sParamTolerance As String

        ''' <summary>
        ''' Declares nine rows, indexes 0 to 8, each still Nothing until assigned.
        ''' </summary>
        Private paramaters(8)() As String

        ''' <summary>
        ''' These four tables start as Nothing and must be assigned before use.
        ''' </summary>
        Private htCr As Hashtable
        Private htRk As Hashtable
        Private htCd As Hashtable
        Private htId As Hashtable

        Private UserDatabasePath As String = ""
        Private MasterDatabasePath As String = ""
        Public UserDatabaseDirectory As String = ""
        Public MasterDatabaseDirectory As String = ""

        ''' <summary>
        ''' Returns True only when the library reports NO_ERROR and the whole XML parses. A failing
        ''' code or any exception returns False, and the lists then keep whatever was added before
        ''' the failure.
        ''' </summary>
        Public Function GetSequenceList() As Boolean

            Dim sqzXmlData As String = ""
            Dim datalength As Integer = 0

            Try
                ' Placeholder entry with zero Ra and accuracy and material "None", added ahead of
                ' the library sequences on every call. The lists start again from what New put in
                ' them, so a second call lists each name and sequence once.
                seqList.Clear()
                wireNameList.Clear()
                MaterialNameList.Clear()
                ' Removing from index 1 while more than one entry remains leaves exactly the
                ' placeholder from New at index 0.
                Do While wireList.Count > 1
                    wireList.RemoveAt(1)
                Loop
                Do While materialList.Count > 1
                    materialList.RemoveAt(1)
                Loop
                seqList.Add(New Data.SequenceData("[ -- Undefined -- ]", 0, 0, 0, New Data.WorkpieceMaterial("None")))
                Dim sqzXmlDataIntPtr As IntPtr = IntPtr.Zero
                ' The pointer's value before the call does not matter to the result. After the
                ' call it is read as a null-terminated ANSI string, and datalength does not bound
                ' that read.
                sqzXmlDataIntPtr = Runtime.InteropServices.Marshal.StringToHGlobalAuto(sqzXmlData)
                Dim res As X050TechnoAccessRet_e = X050TA_GetSequencesList(sqzXmlDataIntPtr, datalength)
                If (res = X050TechnoAccessRet_e.X050TA_RET_NO_ERROR) Then
                    ' The lookup tables are rebuilt only on a successful call.
                    workpieceHashTable = New Hashtable
                    wireHashTable = New Hashtable
                    sqzXmlData = Runtime.InteropServices.Marshal.PtrToStringAnsi(sqzXmlDataIntPtr)
                    Dim xmlCont As New XmlParserContext(Nothing, Nothing, Nothing, Xml.XmlSpace.None)
                    ' Parses the whole string as a document. The parser context supplies no name
                    ' table or namespace manager.
                    Dim xmlDoc As New XmlTextReader(sqzXmlData, Xml.XmlNodeType.Document, xmlCont)
                    ' If the text has no SEQUENCE element, the reader ends at EOF and ReadSubtree
                    ' throws because it is not on an element, so the call returns False.
                    xmlDoc.ReadToFollowing("SEQUENCE")
                    Do
                        ' The subtree reader cannot move past this SEQUENCE element, so the
                        ' ReadToFollowing calls below never pick up tags from the next sequence.
                        Dim ss As XmlReader = xmlDoc.ReadSubtree()

                        Dim node = New Data.SequenceData

                        ss.ReadToDescendant("LABEL")
                        node.Label = ss.ReadString()
                        ss.ReadToFollowing("RA")
                        ' Scaled by 1,000,000 after parsing with the application culture, so text
                        ' "0.000002" becomes 2. ACCURACY and the RA and ACCURACY of each setting
                        ' are scaled the same way.
                        node.Ra = Double.Parse(ss.ReadString(), mGlobalRes.AppCulture) * 1000000
                        ss.ReadToFollowing("ACCURACY")
                        node.Accuracy = Double.Parse(ss.ReadString(), mGlobalRes.AppCulture) * 1000000
                        ss.ReadToFollowing("WRKPIECEMAT")
                        node.WorkpieceMaterial = New Data.WorkpieceMaterial(ss.ReadString)
                        ' The first sequence using a material adds its name, its object and an
                        ' empty bucket. Later sequences with that name reuse the bucket, and their
                        ' own material objects are not added to materialList. The guard also keeps
                        ' Hashtable.Add from throwing on a duplicate key.
                        If Not MaterialNameList.Contains(node.WorkpieceMaterial.Name) Then
                            MaterialNameList.Add(node.WorkpieceMaterial.Name)
                            materialList.Add(node.WorkpieceMaterial)
                            workpieceHashTable.Add(node.WorkpieceMaterial.Name, New Global.System.ComponentModel.BindingList(Of Data.SequenceData))
                        End If
                        ' The loop assumes at least one SETTING. Without one, the reader is at the
                        ' end of the subtree, ReadString yields empty text and the next parse
                        ' throws, so the whole call returns False.
                        ss.ReadToFollowing("SETTING")
                        Dim techno As String = ""
                        Do
                            Dim cutSetting As New Data.CutSettingData
                            ' Reads the order attribute while the reader is still on the SETTING
                            ' element, before it moves to NUMBER.
                            cutSetting.Order = ss.GetAttribute("order")
                            ss.ReadToDescendant("NUMBER")
                            cutSetting.Number = ss.ReadString()
                            ss.ReadToFollowing("TECHNO")
                            cutSetting.Techno = ss.ReadString()
                            Dim wire As New Data.WireData
                            ss.ReadToFollowing("WIRE")
                            ss.ReadToDescendant("NAME")
                            wire.Name = ss.ReadString()
                            ss.ReadToFollowing("CODE")
                            wire.Code = ss.ReadString()
                            ss.ReadToFollowing("DIAMETER")
                            ' The diameter is stored as parsed, without the scaling applied to
                            ' heights and roughness.
                            wire.Diameter = Double.Parse(ss.ReadString(), mGlobalRes.AppCulture)
                            cutSetting.Wire = wire
                            ' Only the first setting's wire names the sequence, so a sequence is
                            ' filed under that wire even if later settings use other wires.
                            If String.IsNullOrEmpty(node.WireName) Then
                                node.WireName = cutSetting.Wire.Name
                            End If
                            If Not wireNameList.Contains(wire.Name) Then
                                wireNameList.Add(wire.Name)
                                wireList.Add(wire)
                                wireHashTable.Add(wire.Name, New Global.System.ComponentModel.BindingList(Of Data.SequenceData))
                            End If
                            ss.ReadToFollowing("HMIN")
                            ' Heights are multiplied by 1000, so "0.05" becomes 50.
                            cutSetting.Hmin = Double.Parse(ss.ReadString(), mGlobalRes.AppCulture) * 1000
                            ss.ReadToFollowing("HMAX")
                            cutSetting.Hmax = Double.Parse(ss.ReadString, mGlobalRes.AppCulture) * 1000
                            ss.ReadToFollowing("RA")
                            cutSetting.Ra = Double.Parse(ss.ReadString, mGlobalRes.AppCulture) * 1000000
                            ss.ReadToFollowing("ACCURACY")
                            cutSetting.Accuracy = Double.Parse(ss.ReadString(), mGlobalRes.AppCulture) * 1000000
                            node.CutList.Add(cutSetting)
                        Loop While (ss.ReadToFollowing("SETTING"))
                        ' Sequences labelled with a leading "*" are still parsed, so their wires
                        ' and materials enter the name lists and get buckets, but the sequences
                        ' themselves are not listed or filed.
                        If Not node.Label.StartsWith("*") Then
                            seqList.Add(node)
                            ' Both keys exist: the call empties the name lists at its start, so
                            ' each name was added to its list, and its key made, during this call.
                            CType(workpieceHashTable(node.WorkpieceMaterial.Name), Global.System.ComponentModel.BindingList(Of Data.SequenceData)).Add(node)
                            CType(wireHashTable(node.WireName), Global.System.ComponentModel.BindingList(Of Data.SequenceData)).Add(node)
                        End If
                        ' Closing the subtree reader moves xmlDoc to the end of this SEQUENCE, so
                        ' the outer ReadToFollowing finds the next one.
                        ss.Close()
                    Loop While (xmlDoc.ReadToFollowing("SEQUENCE"))
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                ' Any parse, conversion or lookup exception ends here. If the hashtables were
                ' already rebuilt, they keep only the entries added before the failure.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns True and replaces cuts only when the library returns NO_ERROR and the reply
        ''' parses. Otherwise it returns False.
        ''' </summary>
        Public Function GetSequence(ByVal seqName As String, ByVal seqHeight As Double) As Boolean

            Dim sqzXmlData As String = ""
            Dim datalength As Integer = 0
            Dim sqzXmlDataIntPtr As IntPtr = IntPtr.Zero

            Try
                sqzXmlDataIntPtr = Runtime.InteropServices.Marshal.StringToHGlobalAuto(sqzXmlData)
                Dim res As X050TechnoAccessRet_e = X050TA_GetSequence(seqName, seqHeight, sqzXmlDataIntPtr, datalength)
                ' The text is read before the result code is checked, and it is parsed only when
                ' the code is NO_ERROR.
                sqzXmlData = Runtime.InteropServices.Marshal.PtrToStringAnsi(sqzXmlDataIntPtr)

                If (res = X050TechnoAccessRet_e.X050TA_RET_NO_ERROR) Then
                    Dim xmlCont As New XmlParserContext(Nothing, Nothing, Nothing, Xml.XmlSpace.None)
                    Dim xmlDoc As New XmlTextReader(sqzXmlData, Xml.XmlNodeType.Document, xmlCont)
                    ' This uses the main reader, not a subtree, so the SETTING loop below searches
                    ' to the end of the whole reply.
                    xmlDoc.ReadToFollowing("REP_SEQUENCE")

                    Dim nNode As New Data.Sequence
                    xmlDoc.ReadToDescendant("LABEL")
                    nNode.Label = xmlDoc.ReadString()
                    xmlDoc.ReadToFollowing("HEIGHT")
                    ' The returned HEIGHT is multiplied by 1000, so "0.04" becomes 40.
                    nNode.Height = Double.Parse(xmlDoc.ReadString(), mGlobalRes.AppCulture) * 1000
                    xmlDoc.ReadToFollowing("SETTING")
                    Do
                        Dim cutSetting As New Data.CutSetting
                        cutSetting.Order = xmlDoc.GetAttribute("order")
                        xmlDoc.ReadToDescendant("NUMBER")
                        cutSetting.Number = xmlDoc.ReadString()

                        xmlDoc.ReadToFollowing("TECHNO")
                        cutSetting.Techno = xmlDoc.ReadString()
                        Dim wire As New Data.WireData
                        xmlDoc.ReadToFollowing("WIRE")
                        xmlDoc.ReadToDescendant("NAME")
                        wire.Name = xmlDoc.ReadString()
                        xmlDoc.ReadToFollowing("CODE")
                        wire.Code = xmlDoc.ReadString()
                        xmlDoc.ReadToFollowing("DIAMETER")
                        wire.Diameter = Double.Parse(xmlDoc.ReadString(), mGlobalRes.AppCulture)
                        cutSetting.Wire = wire
                        xmlDoc.ReadToFollowing("OFFSET0")
                        ' OFFSET0 and PM are multiplied by 1000. OFFSET_GRADIENT is stored as raw
                        ' text without parsing.
                        cutSetting.OffsetO = Double.Parse(xmlDoc.ReadString, mGlobalRes.AppCulture) * 1000
                        xmlDoc.ReadToFollowing("OFFSET_GRADIENT")
                        cutSetting.OffsetGradient = xmlDoc.ReadString
                        xmlDoc.ReadToFollowing("PM")
                        cutSetting.Pm = Double.Parse(xmlDoc.ReadString, mGlobalRes.AppCulture) * 1000
                        xmlDoc.ReadToFollowing("SPEED")
                        ' Multiplied by 1000 and then by 60, so "0.002" becomes 0.002 × 1000 × 60
                        ' = 120.
                        cutSetting.Speed = Double.Parse(xmlDoc.ReadString, mGlobalRes.AppCulture) * 1000 * 60

                        nNode.CutList.Add(cutSetting)
                    Loop While (xmlDoc.ReadToFollowing("SETTING"))
                    ' cuts is replaced only when the whole parse succeeds. A failed call leaves
                    ' cuts unchanged and returns False.
                    cuts = nNode
                    Return True
                End If
            Catch ex As Exception

            Finally
            End Try

            ' Reached on a non-success code and after any exception, which the empty Catch
            ' absorbs.
            Return False

        End Function

        ''' <summary>
        ''' Reads a file in the layout SaveCutsToFile writes. The six header attributes go into
        ''' inParams and each Cut element becomes one entry of the returned list. A missing file
        ''' returns an empty list and leaves inParams as it was.
        ''' </summary>
        Public Function LoadCutsFromFile(ByVal fName As String, ByRef inParams As DBParams) As List(Of LorvalorOrangeCutData)
            Dim success As Boolean = True

            Dim returnCTCutList As New List(Of LorvalorOrangeCutData)

            If (System.IO.File.Exists(fName)) Then

                Try
                    ' Closed at the end, so that the file can be saved again while the pages are open.
                    Using reader As XmlTextReader = New XmlTextReader(fName)
                    ' With no resolver, external resources referenced by the file are not fetched.
                    reader.XmlResolver = Nothing
                    reader.ReadToFollowing("SequenceCuts")

                    inParams.Clear()

                    ' GetAttribute returns Nothing for an absent attribute, and that Nothing is
                    ' what gets added.
                    inParams.Add(LorvalorOrangeEnums.Table.Height, reader.GetAttribute("Height"))
                    inParams.Add(LorvalorOrangeEnums.Table.Wires, reader.GetAttribute("WireName"))
                    inParams.Add(LorvalorOrangeEnums.Table.Materials, reader.GetAttribute("WorkpieceMaterial"))
                    inParams.Add(LorvalorOrangeEnums.Table.Ra, reader.GetAttribute("Ra"))
                    inParams.Add(LorvalorOrangeEnums.Table.Precision, reader.GetAttribute("Precision"))
                    inParams.Add(LorvalorOrangeEnums.Table.Sequence, reader.GetAttribute("SequenceName"))

                    ' The loop assumes at least one Cut. With none, converting the empty text read
                    ' at EOF to Integer throws, and the error message is shown.
                    reader.ReadToFollowing("Cut")
                    Do
                        Dim ctCutData As New LorvalorOrangeCutData

                        ctCutData.CutName = reader.GetAttribute("Name")
                        ' CType on a string converts using the current culture. SaveCutsToFile
                        ' writes with ToString, which also uses the current culture, so both agree
                        ' only while that culture stays the same.
                        ctCutData.Setting = CType(reader.GetAttribute("Setting"), Integer)
                        ctCutData.CutNumber = CType(reader.GetAttribute("CutNumber"), Integer)

                        ' The child elements are found strictly in the order Power, Feedrate,
                        ' Offset, Hmin, Hmax, matching what SaveCutsToFile writes. If one is
                        ' missing, ReadToFollowing takes the next Cut's element of that name.
                        reader.ReadToDescendant("Power")
                        ctCutData.Power = CType(reader.ReadString(), Integer)

                        reader.ReadToFollowing("Feedrate")
                        ctCutData.Feedrate = CType(reader.ReadString(), Double)

                        reader.ReadToFollowing("Offset")
                        ctCutData.Offset = CType(reader.ReadString(), Double)

                        reader.ReadToFollowing("Hmin")
                        ctCutData.Hmin = CType(reader.ReadString(), Double)

                        reader.ReadToFollowing("Hmax")
                        ctCutData.Hmax = CType(reader.ReadString(), Double)

                        returnCTCutList.Add(ctCutData)

                    Loop While reader.ReadToFollowing("Cut")
                    End Using

                Catch ex As Exception
                    success = False
                End Try

                ' On failure, the list still holds the cuts read before the exception, and
                ' inParams may be partly filled.
                If Not (success) Then
                    MessageBox.Show(mGlobalRes.SeylSpecRes("FileProcessingError"),
                                        mGlobalRes.SeylSpecRes("LorvalorOrangeDatabase"),
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Error)
                End If
            End If
            Return returnCTCutList
        End Function

        ''' <summary>
        ''' Store the current cuts into a file.
        ''' </summary>
        ''' <param name="fName">The name of the file to store cuts.</param>
        ''' <param name="params">The parameters selected by the user that gives the set of cut settings.</param>
        ''' <param name="ctList">The list of cuts to save.</param>
        Public Sub SaveCutsToFile(ByVal fName As String, ByVal params As DBParams, ByVal ctList As List(Of LorvalorOrangeCutData))

            Try
                Dim success As Boolean = True

                Dim xmlDoc As New XmlDocument
                xmlDoc.XmlResolver = Nothing

                ' A new file gets two comments and an empty SequenceCuts root, so that the Load
                ' below always has a document to open.
                If Not System.IO.File.Exists(fName) Then
                    Dim settings As XmlWriterSettings = New XmlWriterSettings()
                    settings.Indent = True
                    settings.IndentChars = ("    ")
                    Using writer As XmlWriter = Xml.XmlWriter.Create(fName, settings)
                        writer.WriteComment("CT Orange Exported Cuts")
                        writer.WriteComment("As saved by user")
                        writer.WriteStartElement("SequenceCuts")
                        writer.WriteEndElement()
                        writer.Flush()
                    End Using
                End If

                ' First load the document and lookup for root element "SequenceCuts"
                xmlDoc.Load(fName)

                ' Item(0) is Nothing when the file has no SequenceCuts element. The Else branch
                ' below then appends the new root, which throws if the document already has some
                ' other root element.
                Dim RootNode As XmlElement = CType(xmlDoc.GetElementsByTagName("SequenceCuts").Item(0), XmlElement)
                ' A fresh root is built rather than the existing one being edited, so any earlier
                ' attributes and Cut elements are dropped when it replaces the old root.
                Dim CtNode As XmlElement = xmlDoc.CreateElement("SequenceCuts")

                ' Create attributes to be hooked to the root element identifying the content
                ' Each of these attributes will identify the settings to be stored
                Dim seqName As Xml.XmlAttribute = xmlDoc.CreateAttribute("SequenceName")
                seqName.Value = params.ItemsName(LorvalorOrangeEnums.Table.Sequence)

                Dim attWire As Xml.XmlAttribute = xmlDoc.CreateAttribute("WireName")
                attWire.Value = params.ItemsName(LorvalorOrangeEnums.Table.Wires)

                Dim attMat As Xml.XmlAttribute = xmlDoc.CreateAttribute("WorkpieceMaterial")
                attMat.Value = params.ItemsName(LorvalorOrangeEnums.Table.Materials)

                Dim attHeight As Xml.XmlAttribute = xmlDoc.CreateAttribute("Height")
                attHeight.Value = params.ItemsName(LorvalorOrangeEnums.Table.Height)

                Dim attRa As Xml.XmlAttribute = xmlDoc.CreateAttribute("Ra")
                attRa.Value = params.ItemsName(LorvalorOrangeEnums.Table.Ra)

                Dim attPrecision As Xml.XmlAttribute = xmlDoc.CreateAttribute("Precision")
                attPrecision.Value = params.ItemsName(LorvalorOrangeEnums.Table.Precision)

                Dim attStrategy As Xml.XmlAttribute = xmlDoc.CreateAttribute("Strategy")
                attStrategy.Value = params.ItemsName(LorvalorOrangeEnums.Table.Strategy)

                ' Hook all created attributes to the root node element
                CtNode.Attributes.Append(seqName)
                CtNode.Attributes.Append(attWire)
                CtNode.Attributes.Append(attMat)
                CtNode.Attributes.Append(attHeight)
                CtNode.Attributes.Append(attRa)
                CtNode.Attributes.Append(attPrecision)
                CtNode.Attributes.Append(attStrategy)

                ' Now create the payload in xml to be embedded into the root node element
                For Each cutItem As LorvalorOrangeCutData In ctList

                    Dim CutNode As XmlElement = xmlDoc.CreateElement("Cut")
                    Dim attrNodeName As XmlAttribute = xmlDoc.CreateAttribute("Name")
                    attrNodeName.Value = cutItem.CutName
                    CutNode.Attributes.Append(attrNodeName)

                    Dim attNodeCutNumber As XmlAttribute = xmlDoc.CreateAttribute("CutNumber")
                    attNodeCutNumber.Value = cutItem.CutNumber.ToString
                    CutNode.Attributes.Append(attNodeCutNumber)

                    Dim attNodeSetting As XmlAttribute = xmlDoc.CreateAttribute("Setting")
                    attNodeSetting.Value = cutItem.Setting.ToString
                    CutNode.Attributes.Append(attNodeSetting)

                    ' Set the actual element payload
                    CutNode.InnerXml = "<Power></Power>" + "<Feedrate></Feedrate>" + "<Offset></Offset>" +
                                       "<Hmin></Hmin>" + "<Hmax></Hmax>"

                    ' Numbers are written with ToString in the current culture, so 12.5 may be
                    ' written as "12.5" or "12,5" depending on that culture.
                    CutNode("Power").InnerXml = cutItem.Power.ToString
                    CutNode("Feedrate").InnerXml = cutItem.Feedrate.ToString
                    CutNode("Offset").InnerXml = cutItem.Offset.ToString
                    CutNode("Hmin").InnerXml = cutItem.Hmin.ToString
                    CutNode("Hmax").InnerXml = cutItem.Hmax.ToString
                    CtNode.AppendChild(CutNode)
                Next

                If Not (RootNode Is Nothing) Then
                    ' Comments before the root stay, and the old root with all its cuts is
                    ' replaced whole, so the file holds one set of cuts at a time.
                    xmlDoc.ReplaceChild(CtNode, RootNode)
                Else
                    xmlDoc.AppendChild(CtNode)
                End If

                xmlDoc.PreserveWhitespace = True

                ' Overwrites the file with the updated document. Any exception in this method is
                ' shown to the user, as the cuts were not saved.
                Dim xmlWriter As XmlTextWriter = New XmlTextWriter(fName, System.Text.Encoding.UTF8)
                xmlWriter.Formatting = Formatting.Indented
                xmlWriter.Indentation = 4
                xmlDoc.WriteTo(xmlWriter)
                xmlWriter.Close()

            Catch e As Exception
                ' Shows the exception text itself, not a resource string as LoadCutsFromFile does.
                MessageBox.Show(e.Message, mGlobalRes.SeylSpecRes("LorvalorOrangeDatabase"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        '////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        ' INITIALISATION
        '
        '
        Public Sub New()
            ' Seeds index 0 of wireList and materialList with a placeholder. GetSequenceList keeps
            ' that entry when it clears the lists.
            Dim tempWire As New Data.WireData("[ -- Undefined -- ]", 0, 0.0)
            wireList.Add(tempWire)
            Dim tempMaterial As New Data.WorkpieceMaterial("[ -- Undefined -- ]")
            materialList.Add(tempMaterial)
        End Sub

        ''' <summary>
        ''' Kills every local process with this name. Exceptions from GetProcessesByName or Kill are
        ''' not caught here and reach the caller.
        ''' </summary>
        Public Sub KillCTProcess()
            Dim proc As New Process
            Dim ProcArray As Process() = Process.GetProcessesByName("CTEdmConfigurateur")
            Dim prChecked As Process
            For Each prChecked In ProcArray
                prChecked.Kill()
            Next
        End Sub

    End Class
End Namespace
