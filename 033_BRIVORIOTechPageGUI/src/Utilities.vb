Imports System.IO
Imports System.Xml
Imports EspritConstants
Imports System.Windows.Forms
Imports ValvaFen

Public Class Utilities

    ''' <summary>
    ''' Picks the input control for one parameter. The CL code checks run first and take precedence
    ''' over the data type, so a code listed here keeps its control whatever its type. Code 1356
    ''' gets no control and the caller receives Nothing, and any code type not listed in the second
    ''' Select gets an enum control.
    ''' </summary>
    Friend Shared Function GetGUIObject(ByRef Param As ValvaFen.Parameter) As GuiItem

        Select Case Param.ClCode
            Case 7
                Return New TechParameterMultiLineText
                'tool page
            Case 498, 711, 1707
                Return New TechParameterToolControl
            Case 432, 1764, 1767, 420
                Return New TechParameterDBControl
            Case 1356
                Return Nothing
            Case 3274
                Return New TechParameterGraphicObjectMultiSelect
            Case 3224
                Return New TechParameterGraphicObjectSingleSelect
            Case 3237, 1293, 1294
                Return New TechParameterZFromPlane
        End Select

        Select Case Param.TechnologyCodeType
            Case espTechnologyCodeType.espString
                Return New TechParameterText
            Case espTechnologyCodeType.espReal
                Return New TechParameterReal
            Case espTechnologyCodeType.espInteger
                Return New TechParameterInteger
            Case espTechnologyCodeType.espNoType
                Return New TechParameterUnknown
            Case espTechnologyCodeType.espSizeArray
                Return New TechParameterArray
            Case Else
                Return New TechParameterEnum
        End Select

    End Function

    ''' <summary>
    ''' Writes Instance to Filename as indented XML (three spaces, UTF-8 without a byte order mark)
    ''' or in binary form, replacing any existing file. When writing fails it returns False instead
    ''' of throwing. A folder that cannot be created is only noticed when the file is opened.
    ''' </summary>
    Friend Shared Function SerializeObject(ByVal Instance As Object, ByVal Filename As String, Optional ByVal BinarySerialization As Boolean = False) As Boolean
        Dim bRet As Boolean = True

        Dim FolderName As String = System.IO.Path.GetDirectoryName(Filename)
        If Not Directory.Exists(FolderName) Then
            Try
                Directory.CreateDirectory(FolderName)
            Catch ex As Exception
            End Try
        End If

        If (BinarySerialization = False) Then
            'Delay allocation of the stream until it's first needed, to avoid leaving it hanging around if unnecessary.
            Dim writer As XmlTextWriter = Nothing
            Dim stream As Stream = Nothing
            Try
                Dim serialize As New Xml.Serialization.XmlSerializer(Instance.GetType)
                stream = New FileStream(Filename, FileMode.Create)
                writer = New XmlTextWriter(stream, New Text.UTF8Encoding())
                writer.Formatting = Formatting.Indented
                writer.IndentChar = " "c
                writer.Indentation = 3
                serialize.Serialize(writer, Instance)
            Catch ex As Exception
                bRet = False
            Finally
                If (writer IsNot Nothing) Then
                    ' Closing the writer also closes the file stream it wraps.
                    writer.Close()
                End If
            End Try
        Else
            'Delay allocation of the stream until it's first needed, to avoid leaving it hanging around if unnecessary.
            Dim stream As Stream = Nothing
            Try
                Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                stream = New FileStream(Filename, FileMode.Create)
                binaryFormatter.Serialize(stream, Instance)
            Catch
                bRet = False
            Finally
                If (stream IsNot Nothing) Then
                    stream.Close()
                End If
            End Try
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' This function takes a path to a file containing the XML or Binary representation
    ''' of an object that has been serialized to disk and the type of the 
    ''' data to be deserialized and returns an instance of an object created 
    ''' from the persisted data.
    ''' </summary>
    ''' <param name="Filename"></param>
    ''' <param name="ObjectType"></param>
    ''' <param name="BinarySerialization"></param>
    ''' <returns>Object</returns>
    ''' <remarks></remarks>
    Friend Shared Function DeSerializeObject(ByVal Filename As String, ByVal ObjectType As Type, Optional ByVal BinarySerialization As Boolean = False) As Object

        ' Any failure, including a missing file, gives Nothing in both branches, so the result
        ' alone does not tell a bad file from an absent one.
        Dim objectOut As Object = Nothing
        If (BinarySerialization = False) Then
            'Delay allocation of the reader and stream until it's first needed, to avoid 
            'leaving them hanging around if unnecessary. Only one of the two is actually required, but both are 
            'potentially expensive objects.
            Dim reader As System.Xml.XmlReader = Nothing
            Dim serializer As System.Xml.Serialization.XmlSerializer = Nothing
            Dim stream As System.IO.FileStream = Nothing
            Try
                'The XmlSerializer expects to work with types, not objects.
                serializer = New System.Xml.Serialization.XmlSerializer(ObjectType)
                stream = New System.IO.FileStream(Filename, FileMode.Open)
                Dim textReader As New System.Xml.XmlTextReader(stream)
                ' A file containing a DTD fails to parse and so yields Nothing, and no external
                ' resources are fetched while the file is read.
                textReader.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                textReader.XmlResolver = Nothing
                reader = textReader

                objectOut = serializer.Deserialize(reader)
            Catch
                objectOut = Nothing
            Finally
                'Make sure the stream is closed.
                If (Not stream Is Nothing) Then
                    stream.Close()
                End If

                If (Not reader Is Nothing) Then
                    reader.Close()
                End If
            End Try
        Else
            'Delay allocation of the stream until it's first needed, to avoid 
            'leaving it hanging around if unnecessary.
            Dim binaryFormatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = Nothing
            Dim stream As System.IO.FileStream = Nothing
            Try
                binaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                stream = New System.IO.FileStream(Filename, FileMode.Open)
                objectOut = binaryFormatter.Deserialize(stream)
            Catch
                Return Nothing
            Finally
                'Make sure the stream is closed.
                If (Not stream Is Nothing) Then
                    stream.Close()
                End If
            End Try
        End If
        Return objectOut
    End Function

    ''' <summary>
    ''' Turns a display name into a resource key. Digits 1 to 9 become words, the listed punctuation
    ''' and spaces are dropped, and XML_ is prefixed. For example, "Feed 1/2" becomes
    ''' "XML_FeedOneTwo". The digit 0 and all other characters are kept. Names that differ only in
    ''' dropped characters, such as "A-B" and "AB", share one key.
    ''' </summary>
    Public Shared Function GetResourceIdFromName(ByVal Name As String) As String
        Dim sRet As String = Name

        sRet = Replace(sRet, "1", "One")
        sRet = Replace(sRet, "2", "Two")
        sRet = Replace(sRet, "3", "Three")
        sRet = Replace(sRet, "4", "Four")
        sRet = Replace(sRet, "5", "Five")
        sRet = Replace(sRet, "6", "Six")
        sRet = Replace(sRet, "7", "Seven")
        sRet = Replace(sRet, "8", "Eight")
        sRet = Replace(sRet, "9", "Nine")
        sRet = Replace(sRet, "/", "")
        sRet = Replace(sRet, "\", "")
        sRet = Replace(sRet, "-", "")
        sRet = Replace(sRet, " ", "")
        sRet = Replace(sRet, ",", "")
        sRet = Replace(sRet, "&", "")
        sRet = Replace(sRet, "%", "")
        sRet = Replace(sRet, "#", "")
        sRet = Replace(sRet, "@", "")
        sRet = Replace(sRet, "'", "")
        sRet = Replace(sRet, ">", "")
        sRet = Replace(sRet, "<", "")

        sRet = "XML_" & sRet

        Return sRet
    End Function


    Friend Shared Sub NotImplemented(ByVal Msg As String)
        MessageBox.Show("Not Implemented!" & vbCrLf & vbCrLf & Msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Shared Function ShowYesNoQuestion(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Friend Shared Sub ShowError(ByVal Msg As String)
        MessageBox.Show(Msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Friend Shared Sub ShowInformation(ByVal Msg As String)
        MessageBox.Show(Msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
