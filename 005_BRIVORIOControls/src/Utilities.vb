Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports stdole
Imports System.Drawing.Imaging


''' <summary>
''' Miscellaneous public methods
''' </summary>
''' <remarks></remarks>
Public Class Utilities

    ''' <summary>
    ''' The bitmap of an icon embedded in this assembly; the resource stream and the icon are
    ''' released once it is made.
    ''' </summary>
    Friend Shared Function EmbeddedIconBitmap(ByVal ResourceName As String) As Bitmap
        ' GetManifestResourceStream needs the full manifest name of the resource, which in a VB
        ' project is normally the root namespace plus the file name. The stream is only read while
        ' the Icon is being built.
        Using s As Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(ResourceName)
            Using ico As New Icon(s)
                ' ToBitmap draws the icon into a new Bitmap, so the result stays valid after both
                ' Using blocks dispose the icon and the stream. The caller owns the returned
                ' bitmap and should dispose it.
                Return ico.ToBitmap
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Return True if res key exists in Resources
    ''' </summary>
    ''' <param name="Id"></param>
    ''' <returns></returns>
    ''' <remarks>Will return false if the value for the key is string.empty</remarks>
    Public Shared Function ResourceIdExists(ByVal Id As String) As Boolean

        Dim val As String = String.Empty

        ' No culture is passed, so ResourceManager looks the key up in the thread's current UI
        ' culture, not in the Culture set by InitCulture. An unknown key gives Nothing rather than
        ' an exception.
        val = My.Resources.ResourceManager.GetString(Id)

        ' In VB, comparing Nothing with String.Empty using = is True. A missing key and a key
        ' whose value is an empty string therefore both give False.
        Return (Not (val = String.Empty))

    End Function

    ''' <summary>
    ''' Get the plane for feature depending on if it is a sketched feature or an ESPRIT plane feature
    ''' </summary>
    ''' <param name="Fea">Fea object</param>
    ''' <returns>Feature object plane</returns>
    ''' <remarks>This might better be implemented as a method of the features</remarks>
    Friend Shared Function GetFeaturePlane(ByVal Fea As Object) As Esprit.Plane

        ' TryCast gives Nothing for a Nothing argument or for any object that is not a
        ' GraphicObject, so such input returns Nothing instead of throwing.
        Dim ESPGO As Esprit.GraphicObject = TryCast(Fea, Esprit.GraphicObject)

        If ESPGO Is Nothing Then
            Return Nothing
        End If

        ' The type code alone picks the interface to cast to, and DirectCast throws
        ' InvalidCastException if the object does not implement it. Only these five feature kinds
        ' give a plane. FeatureSet, plain geometry and every other type fall to Case Else and
        ' return Nothing, so callers must check the result.
        Select Case ESPGO.GraphicObjectType

            Case EspritConstants.espGraphicObjectType.espFeatureChain
                Dim FC As Esprit.FeatureChain = DirectCast(Fea, Esprit.FeatureChain)
                Return FC.Plane

            Case EspritConstants.espGraphicObjectType.espFeaturePtop
                Dim FC As Esprit.FeaturePtop = DirectCast(Fea, Esprit.FeaturePtop)
                Return FC.Plane

            Case EspritConstants.espGraphicObjectType.espFreeFormFeature
                Dim FFF As Esprit.FreeFormFeature = DirectCast(Fea, Esprit.FreeFormFeature)
                Return FFF.Plane

            Case EspritConstants.espGraphicObjectType.espRuledFeature
                Dim RF As Esprit.RuledFeature = DirectCast(Fea, Esprit.RuledFeature)
                Return RF.Plane

            Case EspritConstants.espGraphicObjectType.espDraftConicFeature
                Dim DC As Esprit.DraftConicFeature = DirectCast(Fea, Esprit.DraftConicFeature)
                Return DC.Plane
            Case Else
                Return Nothing

        End Select

    End Function

    ''' <summary>
    ''' What is World Real Distance of a Point from a Plane
    ''' </summary>
    ''' <param name="Doc">Document object</param>
    ''' <param name="Pt">Point object</param>
    ''' <param name="PlaneW">Plane object</param>
    ''' <returns>Distance of Point Projection on World Plane</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetPointWDistanceFromPlane(ByRef Doc As Esprit.Document, ByVal Pt As Esprit.Point, ByVal PlaneW As Esprit.Plane) As Double

        Dim RF As Esprit.Plane = Nothing

        Try
            ' The plane is looked up by its name in the document. If the lookup throws, the
            ' exception is swallowed so that both paths end at the Nothing check below.
            RF = Doc.Planes("XYZ")
        Catch ex As Exception
            'no op
        End Try

        ' With no XYZ plane the result is 0, which the caller cannot tell apart from a point lying
        ' exactly at zero distance.
        If RF Is Nothing Then
            Return 0
        End If

        ' Takes the vector from the XYZ plane origin to the point and forms its dot product with
        ' PlaneW's W axis. This gives the signed distance along that axis, measured from the world
        ' origin rather than from PlaneW's own origin. Example: point (10,5,3), origin (0,0,0), W
        ' (0,0,1) gives 3; with W (1,0,0) it gives 10; a point at Z = -3 gives -3. A W vector that
        ' is not unit length scales the result.
        Dim Dist As Double = (Pt.X - RF.X) * PlaneW.Wx + (Pt.Y - RF.Y) * PlaneW.Wy + (Pt.Z - RF.Z) * PlaneW.Wz

        RF = Nothing

        Return Dist

    End Function

    ''' <summary>
    ''' Used for testing
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function Test() As Boolean

        ' Has no side effects and returns True on every call.
        Return True

    End Function


    ''' <summary>
    ''' Converts BMP file to JPEG file
    ''' </summary>
    ''' <param name="BMPFile">BMP file path</param>
    ''' <param name="Compression">JPEG quality level between 0 (lowest quality) and 100 (highest quality)</param>
    ''' <remarks>JPEG file is saved to same dir as BMP file name with extension jpg appended</remarks>
    Friend Shared Sub BMPtoJPEG(ByVal BMPFile As String, ByVal Compression As Integer)

        ' Builds the output path as directory + "\" + base name + ".jpg", so the .bmp extension is
        ' replaced, not kept. Example: C:\Parts\view.bmp becomes C:\Parts\view.jpg. A bare name
        ' such as view.bmp has an empty directory and gives \view.jpg.
        Dim sb As StringBuilder = New StringBuilder()

        sb.Append(Path.GetDirectoryName(BMPFile))
        sb.Append("\" & Path.GetFileNameWithoutExtension(BMPFile))
        sb.Append(".jpg")

        ' The Boolean from the private overload is not used here; a failure reaches the caller of
        ' this Sub only as an exception from that overload.
        BMPtoJPEG(BMPFile, sb.ToString(), Compression)

    End Sub

    ''' <summary>
    ''' Convert BMP file into JPEG file
    ''' </summary>
    ''' <param name="BMPFile">BMP file path</param>
    ''' <param name="outputfile">JPEG file path</param>
    ''' <param name="Compression">JPEG quality level between 0 (lowest quality) and 100 (highest quality)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function BMPtoJPEG(ByVal BMPFile As String, ByVal outputfile As String, ByVal Compression As Integer) As Boolean

        ' A Bitmap created from a path keeps the source file locked until it is disposed, which
        ' happens in the Finally block below.
        Dim bmp As Bitmap = New Bitmap(BMPFile)
        Dim ok As Boolean

        ' GetEncoderInfo scans the installed GDI+ encoders on every call and returns the first one
        ' whose mime type is image/jpeg.
        Dim ECodec As System.Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")
        Dim EnX As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Compression
        Dim EnBag As EncoderParameters = New EncoderParameters(1)

        ' The Quality encoder parameter takes a 64-bit value, hence CLng. Here 0 gives the
        ' smallest file and lowest quality, and 100 the best quality.
        Dim inValue As System.Drawing.Imaging.EncoderParameter = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CLng(Compression))

        EnBag.Param(0) = inValue
        ' The Finally block disposes the parameter objects and the bitmap even when Save throws.
        ' The exception then leaves the method, so ok is returned only after a successful save,
        ' and then it is True. Save overwrites an existing file at outputfile.
        Try
            bmp.Save(outputfile, ECodec, EnBag)
            ok = True
        Finally
            inValue.Dispose()
            EnBag.Dispose()
            bmp.Dispose()
        End Try

        ' Forces a garbage collection after the disposals. This runs only on the success path,
        ' because an exception exits the method through Finally.
        GC.Collect()

        Return ok


    End Function

    ''' <summary>
    ''' Get available graphics.encoder from Imaging.Encoder
    ''' </summary>
    ''' <param name="mimeType">String type like "image/jpeg"</param>
    ''' <returns>Encoder corospomdomg to mime type or Nothing</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo

        Dim J As Integer
        Dim encoders As ImageCodecInfo()

        ' Each call to GetImageEncoders returns a new array describing the installed encoders.
        encoders = ImageCodecInfo.GetImageEncoders()

        ' Linear scan that returns the first encoder whose MimeType equals the argument. If none
        ' matches, the loop ends and Nothing is returned; for example "image/jpeg" finds the JPEG
        ' encoder when GDI+ provides one.
        For J = 0 To encoders.Length - 1
            If encoders(J).MimeType = mimeType Then
                Return encoders(J)
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Return an Image for an ESPRIT object
    ''' </summary>
    ''' <param name="obj">ESPRIT object</param>
    ''' <returns>Image that represents the object</returns>
    ''' <remarks></remarks>
    Public Shared Function GetESPRITObjectImage(ByVal obj As Object) As Image

        ' A new EspImages COM object is created on every call and is used only for the Icon
        ' lookups below.
        Dim imgs As EspritImages.EspImages = New EspritImages.EspImagesClass

        Dim ESPGO As Esprit.GraphicObject = TryCast(obj, Esprit.GraphicObject)

        ' Graphic objects are resolved here and never reach the solid branch. Only FeatureChain,
        ' FeaturePtop, FeatureSet and WorkCoordinate get an image, each from the 16 px icon. Every
        ' other type, listed or not, gives Nothing.
        If ESPGO IsNot Nothing Then

            Select Case ESPGO.GraphicObjectType
                Case EspritConstants.espGraphicObjectType.espFeatureChain
                    ' IpictureIcontoImage copies the returned icon picture into a new Bitmap, and
                    ' gives Nothing if that conversion throws.
                    Return IpictureIcontoImage(imgs.Icon(EspritImages.espIconId.espFeatureChain16px, False, 16))

                Case EspritConstants.espGraphicObjectType.espFeaturePtop
                    Return IpictureIcontoImage(imgs.Icon(EspritImages.espIconId.espFeaturePtop16px, False, 16))

                Case EspritConstants.espGraphicObjectType.espFeatureSet
                    Return IpictureIcontoImage(imgs.Icon(EspritImages.espIconId.espFeatureSet16px, False, 16))

                Case EspritConstants.espGraphicObjectType.espSTLModel
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espSolidModel
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espSurface
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espWorkCoordinate
                    Return IpictureIcontoImage(imgs.Icon(EspritImages.espIconId.espWorkCoordinate16px, False, 16))

                Case EspritConstants.espGraphicObjectType.espCircle
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espArc
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espLine
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espSegment
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espDraftConicFeature
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espRuledFeature
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espCurve
                    Return Nothing

                Case EspritConstants.espGraphicObjectType.espPoint
                    Return Nothing

                Case Else

            End Select

            Return Nothing

        End If

        ' Reached only when obj is not a GraphicObject. Every solid entity type, listed or not,
        ' returns Nothing, so images come only from the four graphic object types above.
        Dim SolidEntity As EspritSolids.SolidEntity = TryCast(obj, EspritSolids.SolidEntity)

        If SolidEntity IsNot Nothing Then

            Select Case SolidEntity.Type
                Case EspritSolids.SolidEntityType.espSolidBody
                    Return Nothing

                Case EspritSolids.SolidEntityType.espSolidCurve
                    Return Nothing

                Case EspritSolids.SolidEntityType.espSolidEdge
                    Return Nothing

                Case EspritSolids.SolidEntityType.espSolidFace
                    Return Nothing

                Case EspritSolids.SolidEntityType.espSolidFin
                    Return Nothing

                Case EspritSolids.SolidEntityType.espSolidGroup
                    Return Nothing

                Case EspritSolids.SolidEntityType.espSolidLoop
                    Return Nothing

                Case EspritSolids.SolidEntityType.espSolidSurface
                    Return Nothing

            End Select
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Get cutting data enabled flag
    ''' </summary>
    ''' <value>Boolean enabled value</value>
    ''' <returns>Boolean enabled value</returns>
    ''' <remarks></remarks>
    Friend Shared ReadOnly Property CutDataEnabled(ByVal Doc As Esprit.Document) As Boolean

        Get

            ' A Nothing document gives False instead of throwing.
            If Doc Is Nothing Then
                Return False
            End If

            Dim App As Esprit.Application = Doc.Application
            ' The value comes from OptionIsValid for espSurfHidden and is queried from the
            ' application each time the property is read; nothing is cached.
            Return App.OptionIsValid(EspritConstants.espOptionType.espSurfHidden)

        End Get

    End Property

    ''' <summary>
    ''' Create an image from a bitmap picture object
    ''' </summary>
    ''' <param name="Ipic">stdole.IPictureDisp of type bitmap like that returned from esprit images</param>
    ''' <returns>Drawing.Image</returns>
    ''' <remarks></remarks>
    Friend Shared Function IpictureBMPtoImage(ByVal Ipic As stdole.IPictureDisp) As Image

        Try

            ' Handle is the picture's GDI handle as an integer, and it is wrapped in IntPtr for
            ' the GDI+ call. Any failure, including a Nothing Ipic, is caught, and the function
            ' returns Nothing.
            Dim ip As IntPtr = New System.IntPtr(Ipic.Handle)
            ' FromHbitmap copies the GDI bitmap into a new managed Bitmap. The source handle
            ' remains with the picture object, and the caller owns the returned bitmap.
            Dim bp As Bitmap = Bitmap.FromHbitmap(ip)

            Return bp
        Catch ex As Exception
            'no op
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Create an image from an icon picture object
    ''' </summary>
    ''' <param name="Ipic">stdole.IPictureDisp of type icon like that returned from esprit images</param>
    ''' <returns>Drawing.Image</returns>
    ''' <remarks></remarks>
    Friend Shared Function IpictureIcontoImage(ByVal Ipic As stdole.IPictureDisp) As Image

        Try

            Dim ip As IntPtr = New System.IntPtr(Ipic.Handle)
            ' Icon.FromHandle wraps the handle without taking ownership of it. ToBitmap then
            ' renders the icon into a new, independent Bitmap that the caller owns.
            Dim ic As Icon = Icon.FromHandle(ip)

            Return ic.ToBitmap

        Catch ex As Exception
            'no op
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Convert Picture object to BMP file
    ''' </summary>
    ''' <param name="Ipic">stdole.IPictureDisp of type bitmap like that returned from esprit images</param>
    ''' <param name="Filename">BMP file path</param>
    ''' <remarks></remarks>
    Friend Shared Sub IpicToBMPFile(ByVal Ipic As stdole.IPictureDisp, ByVal Filename As String)

        Try
            ' This is the same handle-to-Bitmap copy as in IpictureBMPtoImage, but here errors are
            ' not swallowed.
            Dim ip As IntPtr = New System.IntPtr(Ipic.Handle)
            Dim bp As Bitmap = Bitmap.FromHbitmap(ip)

            ' The inner Finally disposes the copy whether or not Save succeeds. Save overwrites
            ' any existing file at Filename.
            Try
                bp.Save(Filename, ImageFormat.Bmp)
            Finally
                bp.Dispose()
            End Try

        Catch ex As Exception
            ' Rethrown so that the caller sees any failure from the handle, the conversion or the
            ' save.
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Serialize an object to file
    ''' </summary>
    ''' <param name="Instance">Object - must implement constructor with no args and implement IXMLSerializable</param>
    ''' <param name="Filename">Output path of xml file</param>
    ''' <param name="BinarySerialization">Optional, default is False</param>
    ''' <returns>Boolean Success or Failure</returns>
    ''' <remarks>Nothing is thrown out by this method</remarks>
    Friend Shared Function SerializeObject(ByVal Instance As Object, ByVal Filename As String, ByVal BinarySerialization As Boolean) As Boolean

        ' OK starts True, and only the Catch blocks clear it. Any exception in either branch
        ' therefore becomes a False return rather than propagating.
        Dim OK As Boolean = True

        If Not BinarySerialization Then
            'XML 

            Dim writer As XmlTextWriter = Nothing

            Try
                ' The serializer is built for the runtime type of Instance. A Nothing Instance
                ' throws here, which is caught and gives False. XmlSerializer writes public fields
                ' and read/write properties, and it needs a public parameterless constructor.
                Dim serializer As XmlSerializer = New XmlSerializer(Instance.GetType)
                ' FileMode.Create truncates an existing file right away, so a failure during
                ' serialization can leave an empty or partial file behind.
                Dim fs As Stream = New FileStream(Filename, FileMode.Create)

                ' The parameterless UTF8Encoding constructor writes no byte order mark at the
                ' start of the file.
                writer = New XmlTextWriter(fs, New UTF8Encoding)
                ' Indentation is three spaces per nesting level.
                writer.Formatting = Formatting.Indented
                writer.IndentChar = " "c
                writer.Indentation = 3

                serializer.Serialize(writer, Instance)

            Catch ex As Exception
                OK = False
            Finally

                If writer IsNot Nothing Then
                    ' Closing the XmlTextWriter also closes the FileStream beneath it, which is
                    ' why fs has no Close call of its own.
                    writer.Close()
                End If

            End Try

        Else
            'Binary

            Dim df As Stream = Nothing

            Try
                ' BinaryFormatter requires every object in the graph to be marked Serializable. If
                ' one is not, Serialize throws and the method returns False.
                Dim formatter As BinaryFormatter = New BinaryFormatter
                df = New FileStream(Filename, FileMode.Create)

                formatter.Serialize(df, Instance)

            Catch ex As Exception
                OK = False
            Finally
                If Not df Is Nothing Then
                    ' Closes the file whether or not Serialize succeeded.
                    df.Close()
                End If
            End Try

        End If

        Return OK

    End Function

    ''' <summary>
    ''' Deserialize an object from file
    ''' </summary>
    ''' <param name="Filename">Input xml file</param>
    ''' <param name="ObjectType">System.Type of the object</param>
    ''' <param name="BinarySerialization">optional, default is that it is XML file</param>
    ''' <returns>New Object or Nothing if error</returns>
    ''' <remarks>Nothing is thrown out by this method</remarks>
    Friend Shared Function DeSerializeObject(ByVal Filename As String, ByVal ObjectType As System.Type, ByVal BinarySerialization As Boolean) As Object

        ' RetVal stays Nothing unless a Deserialize call completes.
        Dim RetVal As Object = Nothing

        If Not BinarySerialization Then
            'XML

            Dim reader As System.Xml.XmlReader = Nothing
            Dim serializer As XmlSerializer = Nothing
            Dim fs As FileStream = Nothing

            Try

                serializer = New XmlSerializer(ObjectType)
                ' FileMode.Open throws for a missing file; the exception is caught and Nothing is
                ' returned.
                fs = New FileStream(Filename, FileMode.Open)
                Dim textReader As XmlTextReader = New XmlTextReader(fs)
                ' Setting the resolver to Nothing stops the reader from fetching any external DTD
                ' or entity that the file refers to.
                textReader.XmlResolver = Nothing
                reader = textReader

                ' Deserialize throws if the root element does not match ObjectType's root name,
                ' and that case also ends in Nothing.
                RetVal = serializer.Deserialize(reader)

            Catch ex As Exception
                ' A Return inside Catch still runs the Finally block, so the stream and the reader
                ' are closed before Nothing is returned.
                Return Nothing
            Finally
                ' The stream is closed first and the reader second; closing a stream that is
                ' already closed does nothing.
                If fs IsNot Nothing Then
                    fs.Close()
                End If
                If reader IsNot Nothing Then
                    reader.Close()
                End If
            End Try

        Else
            'Binary

            Dim formatter As BinaryFormatter = Nothing
            Dim fs As FileStream = Nothing

            Try
                formatter = New BinaryFormatter
                ' The binder is set before Deserialize, so every type the formatter resolves
                ' through the binder is checked against ObjectType. Any other type raises
                ' SerializationException, which is caught and gives Nothing.
                formatter.Binder = New ObjectTypeBinder(ObjectType)
                fs = New FileStream(Filename, FileMode.Open)

                ' The object is returned uncast, and the caller casts it to ObjectType.
                RetVal = formatter.Deserialize(fs)

            Catch ex As Exception
                Return Nothing
            Finally
                If fs IsNot Nothing Then
                    fs.Close()
                End If

            End Try

        End If

        Return RetVal

    End Function

    'only lets the file load the type that the caller asks for
    Private NotInheritable Class ObjectTypeBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' The single type this binder accepts; it is fixed when the binder is constructed.
        ''' </summary>
        Private ReadOnly m_ObjectType As System.Type

        Public Sub New(ByVal ObjectType As System.Type)
            m_ObjectType = ObjectType
        End Sub

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As System.Type
            If typeName = m_ObjectType.FullName AndAlso New System.Reflection.AssemblyName(assemblyName).Name = m_ObjectType.Assembly.GetName().Name Then
                ' Returning Nothing lets the formatter resolve the type from the names in the
                ' stream by its default rules, instead of substituting another type.
                Return Nothing
            End If
            ' Any other type named in the stream, such as the type of a field of a different
            ' class, stops deserialization with this exception.
            Throw New SerializationException("Type not allowed in file: " & typeName)
        End Function
    End Class

    ''' <summary>
    ''' Display a notimplemented message
    ''' </summary>
    ''' <param name="Msg">Optional String message</param>
    ''' <remarks></remarks>
    Friend Shared Sub NotImplemented(ByVal Msg As String)

        ' Msg appears after two line breaks, so an empty Msg shows only the heading. The caption
        ' is the AppName resource string, not the AppName function below.
        MessageBox.Show("Not Implemented!" & vbNewLine & vbNewLine & Msg, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

    End Sub

    ''' <summary>
    ''' Display a question dialog with Yes and No buttons
    ''' </summary>
    ''' <param name="Msg">String question</param>
    ''' <returns>DialogResult of Yes or No</returns>
    ''' <remarks></remarks>
    Friend Shared Function ShowYesNoQuestion(ByVal Msg As String) As DialogResult

        ' With only Yes and No buttons, the returned DialogResult is one of those two values.
        Return MessageBox.Show(Msg, My.Resources.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

    End Function

    ''' <summary>
    ''' Display an error message
    ''' </summary>
    ''' <param name="Msg">String Message</param>
    ''' <remarks></remarks>
    Friend Shared Sub ShowError(ByVal Msg As String)

        ' Uses the same resource caption as the other message helpers; only the icon and button
        ' set differ between them.
        MessageBox.Show(Msg, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Display a plain info msg
    ''' </summary>
    ''' <param name="Msg">String Message</param>
    ''' <remarks></remarks>
    Friend Shared Sub ShowInformation(ByVal Msg As String)

        MessageBox.Show(Msg, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Return the AppName
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function AppName() As String

        ' ProductName comes from the assembly's product attribute. It can differ from the
        ' My.Resources.AppName text used as the message box caption.
        Return System.Windows.Forms.Application.ProductName

    End Function

    ''' <summary>
    ''' Standard Open File Dialog for esprit process files
    ''' </summary>
    ''' <param name="Owner">Control owner Control</param>
    ''' <returns>Selected File Name or String.Empty for fail</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetOpenPRCFileName(ByVal Owner As Control) As String

        Dim SelectedFileName As String = Nothing
        Dim dlg As OpenFileDialog = New OpenFileDialog
        Dim res As DialogResult

        With dlg
            .CheckFileExists = True
            ' The filter label is localized from resources, while the pattern is fixed to *.prc.
            ' FilterIndex is 1-based, so 1 selects this single entry.
            .Filter = My.Resources.EspritProcessFile & " (*.prc)|*.prc"
            .FilterIndex = 1
            .CheckPathExists = True
            .Title = My.Resources.SelectESPRITProcessFile
            .SupportMultiDottedExtensions = False
            .Multiselect = False

        End With

        ' ShowDialog(Owner) makes the dialog modal to the window of Owner.
        res = dlg.ShowDialog(Owner)

        ' Set to String.Empty before the check so that Cancel or closing the dialog returns an
        ' empty string rather than Nothing.
        SelectedFileName = String.Empty

        If res = DialogResult.OK Then
            SelectedFileName = dlg.FileName
        End If

        ' Disposed only after FileName has been read.
        dlg.Dispose()

        Return SelectedFileName

    End Function

    ''' <summary>
    ''' Standard Save PRC File Name Dialog for Esprit process files
    ''' </summary>
    ''' <param name="Owner">Control owner Control</param>
    ''' <returns>Selected prc file name or String.Empty if failed</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetSavePRCFileName(ByVal Owner As Control) As String

        Dim SelectedFileName As String = Nothing
        Dim dlg As SaveFileDialog = New SaveFileDialog
        Dim res As DialogResult

        With dlg
            ' Only the filter, title and multi-dot setting are changed. SaveFileDialog keeps its
            ' default OverwritePrompt of True, so picking an existing file asks before returning
            ' it.
            .Filter = My.Resources.EspritProcessFile & " (*.prc)|*.prc"
            .FilterIndex = 1
            .Title = My.Resources.SelectESPRITProcessFile
            .SupportMultiDottedExtensions = False
        End With

        res = dlg.ShowDialog(Owner)

        SelectedFileName = String.Empty

        ' Only OK copies the name; any other result leaves the empty string set above.
        If res = DialogResult.OK Then
            SelectedFileName = dlg.FileName
        End If

        dlg.Dispose()

        Return SelectedFileName

    End Function

    ''' <summary>
    ''' Get esprit object name
    ''' </summary>
    ''' <param name="obj">Esprit GraphicObject or SolidEntity</param>
    ''' <returns>String with object name and identity</returns>
    ''' <remarks></remarks>
    Public Shared Function GetESPRITObjectName(ByVal obj As Object) As String

        ' Results have the form label + " (" + key + ")". Example: a FeatureChain named Pocket
        ' with Key 42 gives "Pocket (42)". An unnamed one gives the FeatureChain resource text
        ' followed by " (42)".
        Dim ESPGO As Esprit.GraphicObject = TryCast(obj, Esprit.GraphicObject)
        Dim ObjName As String = String.Empty

        If ESPGO IsNot Nothing Then

            ' Eight types (draft conic, feature chain, PTOP, feature set, free form, operation,
            ' ruled feature and work coordinate) use the object's own Name and fall back to the
            ' resource label when it is empty. The other listed types always use the fixed label,
            ' and unlisted types leave ObjName empty.
            Select Case ESPGO.GraphicObjectType
                Case EspritConstants.espGraphicObjectType.espSTLModel
                    ObjName = My.Resources.STLModel

                Case EspritConstants.espGraphicObjectType.espArc
                    ObjName = My.Resources.Arc

                Case EspritConstants.espGraphicObjectType.espCircle
                    ObjName = My.Resources.Circle

                Case EspritConstants.espGraphicObjectType.espChainFeature
                    ObjName = My.Resources.ChainFeature

                Case EspritConstants.espGraphicObjectType.espCurve
                    ObjName = My.Resources.Curve

                Case EspritConstants.espGraphicObjectType.espDimension
                    ObjName = My.Resources.Dimension

                Case EspritConstants.espGraphicObjectType.espDraftConicFeature

                    Dim FC As Esprit.DraftConicFeature = DirectCast(obj, Esprit.DraftConicFeature)
                    ObjName = FC.Name

                    If ObjName = String.Empty Then
                        ObjName = My.Resources.DraftConicFeature
                    End If

                Case EspritConstants.espGraphicObjectType.espFeatureChain

                    Dim FC As Esprit.FeatureChain = DirectCast(obj, Esprit.FeatureChain)
                    ObjName = FC.Name

                    If ObjName = String.Empty Then
                        ObjName = My.Resources.FeatureChain
                    End If

                Case EspritConstants.espGraphicObjectType.espFeaturePtop

                    Dim FC As Esprit.FeaturePtop = DirectCast(obj, Esprit.FeaturePtop)
                    ObjName = FC.Name

                    If ObjName = String.Empty Then
                        ObjName = My.Resources.FeaturePTOP
                    End If

                Case EspritConstants.espGraphicObjectType.espFeatureSet

                    Dim FC As Esprit.FeatureSet = DirectCast(obj, Esprit.FeatureSet)
                    ObjName = FC.Name

                    If ObjName = String.Empty Then
                        ObjName = My.Resources.FeatureSet
                    End If

                Case EspritConstants.espGraphicObjectType.espFreeFormFeature

                    Dim FC As Esprit.FreeFormFeature = DirectCast(obj, Esprit.FreeFormFeature)
                    ObjName = FC.Name

                    If ObjName = String.Empty Then
                        ObjName = My.Resources.FreeFormFeature
                    End If

                Case EspritConstants.espGraphicObjectType.espGroupFeature
                    ObjName = My.Resources.GroupFeature

                Case EspritConstants.espGraphicObjectType.espLine
                    ObjName = My.Resources.Line

                Case EspritConstants.espGraphicObjectType.espOperation

                    Dim FC As Esprit.Operation = DirectCast(obj, Esprit.Operation)
                    ObjName = FC.Name

                    If ObjName = String.Empty Then
                        ObjName = My.Resources.Operation
                    End If

                Case EspritConstants.espGraphicObjectType.espPoint
                    ObjName = My.Resources.Point

                Case EspritConstants.espGraphicObjectType.espRuledFeature

                    Dim FC As Esprit.RuledFeature = DirectCast(obj, Esprit.RuledFeature)
                    ObjName = FC.Name

                    If ObjName = String.Empty Then
                        ObjName = My.Resources.RuledFeature
                    End If

                Case EspritConstants.espGraphicObjectType.espSegment
                    ObjName = My.Resources.Segment

                Case EspritConstants.espGraphicObjectType.espSolidModel
                    ObjName = My.Resources.SolidModel

                Case EspritConstants.espGraphicObjectType.espSurface
                    ObjName = My.Resources.Surface

                Case EspritConstants.espGraphicObjectType.espWorkCoordinate

                    Dim FC As Esprit.WorkCoordinate = DirectCast(obj, Esprit.WorkCoordinate)
                    ObjName = FC.Name

                    If ObjName = String.Empty Then
                        ObjName = My.Resources.WorkCoordinate
                    End If

                Case EspritConstants.espGraphicObjectType.espAnnotation
                    ObjName = My.Resources.Annotation

                Case EspritConstants.espGraphicObjectType.espDimension
                    ObjName = My.Resources.Dimension

            End Select

            ' The key is appended only when a label was found, so an unlisted type returns an
            ' empty string rather than " (key)".
            If ObjName <> String.Empty Then
                ObjName = ObjName & " (" & ESPGO.Key & ")"
            End If

            Return ObjName

        End If

        ' Reached only when obj is not a GraphicObject.
        Dim SolidEntity As EspritSolids.SolidEntity = TryCast(obj, EspritSolids.SolidEntity)
        If SolidEntity IsNot Nothing Then

            Select Case SolidEntity.Type
                Case EspritSolids.SolidEntityType.espSolidBody
                    ObjName = My.Resources.SolidBody

                Case EspritSolids.SolidEntityType.espSolidCurve
                    ObjName = My.Resources.SolidCurve

                Case EspritSolids.SolidEntityType.espSolidEdge
                    ObjName = My.Resources.SolidEdge

                Case EspritSolids.SolidEntityType.espSolidFace
                    ObjName = My.Resources.SolidFace

                Case EspritSolids.SolidEntityType.espSolidFin
                    ObjName = My.Resources.SolidFin

                Case EspritSolids.SolidEntityType.espSolidGroup
                    ObjName = My.Resources.SolidGroup

                Case EspritSolids.SolidEntityType.espSolidLoop
                    ObjName = My.Resources.SolidLoop

                Case EspritSolids.SolidEntityType.espSolidSurface
                    ObjName = My.Resources.SolidSurface

                Case EspritSolids.SolidEntityType.espSolidVertex
                    ObjName = My.Resources.Vertex

            End Select

            If ObjName <> String.Empty Then
                ' Solid entities are suffixed with their Identity instead of a Key.
                ObjName = ObjName & " (" & SolidEntity.Identity & ")"
            End If

            Return ObjName

        End If

        ' An object that is neither interface, including Nothing, gives an empty string.
        Return String.Empty

    End Function

    ''' <summary>
    ''' Get digitize prompt
    ''' </summary>
    ''' <param name="DigitizeTypes">Array of EspritConstants.espDigitizeType</param>
    ''' <returns>String Prompt</returns>
    ''' <remarks>Returns empty string if all else fails</remarks>
    Friend Shared Function GetDigitizePrompt(ByVal DigitizeTypes As EspritConstants.espDigitizeType()) As String

        Dim Prompt As String = My.Resources.SelectPrompt
        Dim TypePrompt As String = String.Empty

        Dim results As List(Of String) = New List(Of String)

        ' Types are mapped in array order. Unlisted types are skipped, and a repeated type adds
        ' its word again.
        For Each Itm As EspritConstants.espDigitizeType In DigitizeTypes

            Select Case Itm
                Case EspritConstants.espDigitizeType.espVertex
                    results.Add(My.Resources.Vertices)

                Case EspritConstants.espDigitizeType.espAnnotation
                    results.Add(My.Resources.Annotation)

                Case EspritConstants.espDigitizeType.espArc
                    results.Add(My.Resources.Arc)

                Case EspritConstants.espDigitizeType.espChainFeature
                    results.Add(My.Resources.ChainFeature)

                Case EspritConstants.espDigitizeType.espCircle
                    results.Add(My.Resources.Circle)

                Case EspritConstants.espDigitizeType.espComGraphicObject
                    results.Add(My.Resources.ComGraphicObject)

                Case EspritConstants.espDigitizeType.espCurve
                    results.Add(My.Resources.Curve)

                Case EspritConstants.espDigitizeType.espDimension
                    results.Add(My.Resources.Dimension)

                Case EspritConstants.espDigitizeType.espDraftConicFeature
                    results.Add(My.Resources.DraftConicFeature)

                Case EspritConstants.espDigitizeType.espFeatureChain
                    results.Add(My.Resources.FeatureChain)

                Case EspritConstants.espDigitizeType.espFeaturePTOP
                    results.Add(My.Resources.FeaturePTOP)

                Case EspritConstants.espDigitizeType.espFeatureSet
                    results.Add(My.Resources.FeatureSet)

                Case EspritConstants.espDigitizeType.espFreeFormFeature
                    results.Add(My.Resources.FreeFormFeature)

                Case EspritConstants.espDigitizeType.espGroupFeature
                    results.Add(My.Resources.GroupFeature)

                Case EspritConstants.espDigitizeType.espHatch
                    results.Add(My.Resources.Hatch)

                Case EspritConstants.espDigitizeType.espLeader
                    results.Add(My.Resources.Leader)

                Case EspritConstants.espDigitizeType.espLine
                    results.Add(My.Resources.Line)

                Case EspritConstants.espDigitizeType.espOperation
                    results.Add(My.Resources.Operation)

                Case EspritConstants.espDigitizeType.espPoint
                    results.Add(My.Resources.Point)

                Case EspritConstants.espDigitizeType.espRuledFeature
                    results.Add(My.Resources.RuledFeature)

                Case EspritConstants.espDigitizeType.espSegment
                    results.Add(My.Resources.Segment)

                Case EspritConstants.espDigitizeType.espSolidEdge
                    results.Add(My.Resources.SolidEdge)

                Case EspritConstants.espDigitizeType.espSolidFace
                    results.Add(My.Resources.SolidFace)

                Case EspritConstants.espDigitizeType.espSolidLoop
                    results.Add(My.Resources.SolidLoop)

                Case EspritConstants.espDigitizeType.espSolidModel
                    results.Add(My.Resources.SolidModel)

                Case EspritConstants.espDigitizeType.espSTLModel
                    results.Add(My.Resources.STLModel)

                Case EspritConstants.espDigitizeType.espSurface
                    results.Add(My.Resources.Surface)

                Case EspritConstants.espDigitizeType.espWorkCoordinate
                    results.Add(My.Resources.WorkCoordinate)

                Case Else

            End Select
        Next

        Dim sb As StringBuilder = New StringBuilder

        ' Join rules by count: one item gives " A"; two give " A or B"; three give " A, B, or C".
        ' Each item except the last is prefixed with a space, and the last item of two or more
        ' follows " or ".
        For J As Integer = 0 To (results.Count - 1)
            If (J = (results.Count - 1) AndAlso results.Count > 1) Then
                sb.Append(" or ")
                sb.Append(results(J))
                Exit For

            Else
                sb.Append(" " & results(J))
                ' Commas are added only for lists of three or more, so two items read "A or B"
                ' without a comma.
                If results.Count > 2 Then
                    sb.Append(",")
                End If
            End If
        Next

        ' For a non-empty list the builder text begins with a space, so it is appended straight
        ' onto the prompt resource. An empty list, or one with only unlisted types, returns the
        ' prompt resource alone.
        Prompt = My.Resources.SelectPrompt & sb.ToString

        Return Prompt

    End Function

    ''' <summary>
    ''' Set the ESPRIT Language for a Culture.
    ''' Has no effect until restart.
    ''' </summary>
    ''' <param name="language">espLanguage variable.</param>
    ''' <remarks></remarks>
    Public Shared Sub InitCulture(ByVal language As EspritConstants.espLanguage)
        ' My.Resources properties use Resources.Culture on later lookups. Direct
        ' ResourceManager.GetString calls without a culture argument, as in ResourceIdExists,
        ' still use the thread's UI culture.
        My.Resources.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(language)

    End Sub

End Class
