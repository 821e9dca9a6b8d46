Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Text
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports BRIVORIO.Brasalio
''' <summary>
''' Shared helpers for the add-in. They cover path lookup, menu tidying, feature geometry queries
''' against the ESPRIT document, image conversion, file serialization, message boxes and file
''' dialogs. They also build display names and prompts from localized resources.
''' </summary>
Public Class Utilities


    ''' <summary>
    ''' Returns the folder that holds the running assembly file, with no trailing separator.
    ''' Espritpath builds on it.
    ''' </summary>
    Friend Shared Function GetAssemblyPath() As String
        Dim Rtn As String
        Rtn = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Return Rtn
    End Function

    ''' <summary>
    ''' Goes one folder above the assembly's folder, so an assembly in C:\Apps\Host\AddIns yields
    ''' C:\Apps\Host. When the assembly folder is already a drive root, GetDirectoryName gives
    ''' Nothing here.
    ''' </summary>
    Public Shared Function Espritpath() As String
        Dim Rtn As String
        Rtn = GetAssemblyPath()
        Rtn = System.IO.Path.GetDirectoryName(Rtn)

        Return Rtn
    End Function

 
    ''' <summary>
    ''' Tidies a menu's separators in place, based on the Enabled state the caller has already set
    ''' on ordinary items, then makes exactly the enabled items visible. Every separator is first
    ''' re-enabled so that hiding from an earlier call does not carry over. Example: [Sep, A, Sep,
    ''' Sep, C, Sep] ends with A, the separator at index 2 and C visible.
    ''' </summary>
    Public Shared Sub SetMenuCollectionVisibleStatus(ByRef TSIColl As ToolStripItemCollection)
        Dim i As Integer
        Dim j As Integer
        For i = 0 To TSIColl.Count - 1
            If TSIColl(i).GetType.Equals(GetType(ToolStripSeparator)) Then
                TSIColl(i).Enabled = True
            End If
        Next
        ' For each enabled separator before the last slot, only the first enabled item after it is
        ' examined; if that item is a separator, it is disabled. In the example, index 2 disables
        ' index 3, and index 5 is skipped because it is the last slot.
        For i = 0 To TSIColl.Count - 1
            If TSIColl(i).GetType.Equals(GetType(ToolStripSeparator)) = True AndAlso TSIColl(i).Enabled = True AndAlso i < TSIColl.Count - 1 Then
                For j = i + 1 To TSIColl.Count - 1
                    If TSIColl(j).Enabled = True Then
                        If TSIColl(j).GetType.Equals(GetType(ToolStripSeparator)) = False Then
                            Exit For
                        Else
                            TSIColl(j).Enabled = False
                            Exit For
                        End If
                    End If
                Next
            End If
        Next

        ' Disables a separator that would be the first visible entry; disabled items in front of
        ' it are passed over.
        For i = 0 To TSIColl.Count - 1
            If TSIColl(i).Enabled = True Then
                If TSIColl(i).GetType.Equals(GetType(ToolStripSeparator)) = False Then
                    Exit For
                Else
                    TSIColl(i).Enabled = False
                    Exit For
                End If
            End If
        Next

        ' Same check from the end so the menu does not finish with a separator; in the example,
        ' index 5 is disabled here.
        For i = TSIColl.Count - 1 To 0 Step -1
            If TSIColl(i).Enabled = True Then
                If TSIColl(i).GetType.Equals(GetType(ToolStripSeparator)) = False Then
                    Exit For
                Else
                    TSIColl(i).Enabled = False
                    Exit For
                End If
            End If
        Next
        ' Visibility mirrors the final Enabled state, so disabled commands are hidden rather than
        ' greyed out.
        For i = 0 To TSIColl.Count - 1
            TSIColl(i).Visible = TSIColl(i).Enabled
        Next
    End Sub

    ''' <summary>
    ''' GetString gives Nothing for an unknown id, and VB string comparison treats Nothing as equal
    ''' to "". So a missing id and a resource with empty text both return False.
    ''' </summary>
    Public Shared Function ResourceIdExists(ByVal Id As String) As Boolean
        Dim sText As String = ""
        sText = My.Resources.ResourceManager.GetString(Id)
        Return sText <> ""
    End Function

    ''' <summary>
    ''' Finds the plane a feature is defined on by switching on its graphic object type and reading
    ''' Plane from the matching feature interface. Anything that is not a graphic object falls back
    ''' to the active plane of the add-in's current document, which may itself be Nothing. Graphic
    ''' objects of unlisted types, such as operations or lines, give Nothing, which
    ''' GetFeatureCutDepth treats as depth 0.
    ''' </summary>
    Friend Shared Function GetFeaturePlane(ByVal Fea As Object) As Esprit.Plane
        Dim Rtn As Esprit.Plane
        Dim Gro As Esprit.GraphicObject
        Gro = TryCast(Fea, Esprit.GraphicObject)
        If Gro Is Nothing Then
            Rtn = Nothing
            Rtn = CType(CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).ActivePlane
            If Rtn Is Nothing Then
                Return Nothing
            Else
                Return Rtn
            End If
        End If
        Select Case Gro.GraphicObjectType
            Case EspritConstants.espGraphicObjectType.espFeatureChain
                Dim FCF As Esprit.FeatureChain
                FCF = Fea
                Rtn = FCF.Plane
            Case EspritConstants.espGraphicObjectType.espFeaturePTOP
                Dim FPT As Esprit.FeaturePtop
                FPT = Fea
                Rtn = FPT.Plane
            Case EspritConstants.espGraphicObjectType.espFreeFormFeature
                Dim FFF As Esprit.FreeFormFeature
                FFF = Fea
                Rtn = FFF.Plane
            Case EspritConstants.espGraphicObjectType.espRuledFeature
                Dim FRU As Esprit.RuledFeature
                FRU = Fea
                Rtn = FRU.Plane
            Case EspritConstants.espGraphicObjectType.espDraftConicFeature
                Dim FDC As Esprit.DraftConicFeature
                FDC = Fea
                Rtn = FDC.Plane
            Case EspritConstants.espGraphicObjectType.espFeatureSet
                Dim FSE As Esprit.FeatureSet
                FSE = Fea
                Rtn = FSE.Plane
            Case Else
                Rtn = Nothing
        End Select
        Return Rtn
    End Function

    ''' <summary>
    ''' returns the cutstage start point in PlaneW coordinate system
    ''' </summary>
    ''' <param name="Fea"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetFeatureStartPoint(ByVal Fea As Object) As EspritGeometry.ComPoint
        ' The start point is Extremity(0) for chains, point-to-point, ruled and draft conic
        ' features. A non-graphic object yields (0,0,0). A feature set recurses into its first
        ' member, descending through nested sets. A free-form feature, an empty set or any other
        ' type returns a new ComPoint whose coordinates are never set here.
        Dim Rtn As EspritGeometry.ComPoint
        Dim Gro As Esprit.GraphicObject
        Gro = TryCast(Fea, Esprit.GraphicObject)
        If Gro Is Nothing Then
            Rtn = New EspritGeometry.ComPoint
            Rtn.SetXyz(0, 0, 0)
            Return Rtn
        End If
        Dim Pnt As Esprit.Point = Nothing
        Rtn = New EspritGeometry.ComPoint
        Select Case Gro.GraphicObjectType
            Case EspritConstants.espGraphicObjectType.espFeatureChain
                Dim FCF As Esprit.FeatureChain
                FCF = Fea
                Pnt = FCF.Extremity(0)
            Case EspritConstants.espGraphicObjectType.espFeaturePTOP
                Dim FPT As Esprit.FeaturePtop
                FPT = Fea
                Pnt = FPT.Extremity(0)
            Case EspritConstants.espGraphicObjectType.espRuledFeature
                Dim FRU As Esprit.RuledFeature
                FRU = Fea
                Pnt = FRU.Extremity(0)
            Case EspritConstants.espGraphicObjectType.espDraftConicFeature
                Dim FDC As Esprit.DraftConicFeature
                FDC = Fea
                Pnt = FDC.Extremity(0)
            Case EspritConstants.espGraphicObjectType.espFeatureSet
                Dim FSE As Esprit.FeatureSet
                FSE = Fea
                ' Feature set members are indexed from 1, so FSE(1) is the first member; the Count
                ' check avoids indexing an empty set.
                If FSE.Count > 0 Then
                    Dim obj As Object
                    obj = FSE(1)
                    Return GetFeatureStartPoint(obj)
                End If
        End Select
        ' Extremity may return Nothing, in which case the point keeps its initial coordinates.
        If Not Pnt Is Nothing Then
            Rtn.SetXyz(Pnt.X, Pnt.Y, Pnt.Z)
        End If

        Return Rtn
    End Function

    ''' <summary>
    ''' Returns the plane of the feature's work coordinate, not the feature plane itself. For a
    ''' non-graphic object, only the U, V and W axis components of the active plane are copied, and
    ''' the origin fields are left as initialized. With no active plane, or for an unlisted type,
    ''' Rtn is returned unassigned, holding its default value.
    ''' </summary>
    Friend Shared Function GetFeatureWCPlane(ByVal Fea As Object) As Esprit.ESPPLANE
        Dim Rtn As Esprit.ESPPLANE
        Dim Gro As Esprit.GraphicObject
        Gro = TryCast(Fea, Esprit.GraphicObject)
        If Gro Is Nothing Then
            Dim TPlane As Esprit.Plane
            TPlane = Nothing
            TPlane = CType(CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).ActivePlane
            If TPlane Is Nothing Then
                Return Rtn
            Else
                Rtn = New Esprit.ESPPLANE
                With TPlane

                    Rtn.Ux = TPlane.Ux
                    Rtn.Uy = TPlane.Uy
                    Rtn.Uz = TPlane.Uz

                    Rtn.Vx = TPlane.Vx
                    Rtn.Vy = TPlane.Vy
                    Rtn.Vz = TPlane.Vz

                    Rtn.Wx = TPlane.Wx
                    Rtn.Wy = TPlane.Wy
                    Rtn.Wz = TPlane.Wz
                End With

                Return Rtn
            End If
        End If
        ' The casts below rely on GraphicObjectType matching the interface the object actually
        ' implements.
        Select Case Gro.GraphicObjectType
            Case EspritConstants.espGraphicObjectType.espFeatureChain
                Dim FCF As Esprit.FeatureChain
                FCF = Fea
                Rtn = FCF.WorkCoordinate.Plane
            Case EspritConstants.espGraphicObjectType.espFeaturePTOP
                Dim FPT As Esprit.FeaturePtop
                FPT = Fea
                Rtn = FPT.WorkCoordinate.Plane
            Case EspritConstants.espGraphicObjectType.espFreeFormFeature
                Dim FFF As Esprit.FreeFormFeature
                FFF = Fea
                Rtn = FFF.WorkCoordinate.Plane
            Case EspritConstants.espGraphicObjectType.espRuledFeature
                Dim FRU As Esprit.RuledFeature
                FRU = Fea
                Rtn = FRU.WorkCoordinate.Plane
            Case EspritConstants.espGraphicObjectType.espDraftConicFeature
                Dim FDC As Esprit.DraftConicFeature
                FDC = Fea
                Rtn = FDC.WorkCoordinate.Plane
            Case EspritConstants.espGraphicObjectType.espFeatureSet
                Dim FSE As Esprit.FeatureSet
                FSE = Fea
                Rtn = FSE.WorkCoordinate.Plane
            Case Else

        End Select
        Return Rtn
    End Function

    ''' <summary>
    ''' Converts a world point, in place, into the local coordinates of nPlane. The plane's origin
    ''' and U, V, W axes form a matrix that maps local to world coordinates, and its inverse is
    ''' applied to the point. Example: origin (10,0,0) with axes along world X, Y, Z turns (12,3,4)
    ''' into (2,3,4).
    ''' </summary>
    Friend Shared Sub GetXYZInPlaneCoordinatesSytem(ByRef X As Double, ByRef Y As Double, ByRef Z As Double, ByVal nPlane As Esprit.Plane)
        Dim Mat As EspritGeometry.ComMatrix
        Dim Mat1 As EspritGeometry.ComMatrix
        Mat1 = New EspritGeometry.ComMatrix
        Mat1.P.SetXyz(nPlane.X, nPlane.Y, nPlane.Z)
        Mat1.U.SetXyz(nPlane.Ux, nPlane.Uy, nPlane.Uz)
        Mat1.V.SetXyz(nPlane.Vx, nPlane.Vy, nPlane.Vz)
        Mat1.W.SetXyz(nPlane.Wx, nPlane.Wy, nPlane.Wz)
        Mat = Mat1.Inverse

        Dim p As EspritGeometry.ComPoint

        p = New EspritGeometry.ComPoint
        p.SetXyz(X, Y, Z)
        Dim m As EspritGeometryBase.IManipulation
        m = TryCast(p, EspritGeometryBase.IManipulation)

        ' The result is read back from p, the same object the manipulation interface came from, so
        ' X, Y and Z receive the transformed values.
        m.ManipulateByMatrix(Mat, False)
        X = p.X
        Y = p.Y
        Z = p.Z
    End Sub

    ''' <summary>
    ''' Same conversion for the ESPPLANE form of a plane; keep both overloads in step when changing
    ''' either.
    ''' </summary>
    Friend Shared Sub GetXYZInPlaneCoordinatesSytem(ByRef X As Double, ByRef Y As Double, ByRef Z As Double, ByVal nPlane As Esprit.ESPPLANE)
        Dim Mat As EspritGeometry.ComMatrix
        Dim Mat1 As EspritGeometry.ComMatrix
        Mat1 = New EspritGeometry.ComMatrix
        Mat1.P.SetXyz(nPlane.X, nPlane.Y, nPlane.Z)
        Mat1.U.SetXyz(nPlane.Ux, nPlane.Uy, nPlane.Uz)
        Mat1.V.SetXyz(nPlane.Vx, nPlane.Vy, nPlane.Vz)
        Mat1.W.SetXyz(nPlane.Wx, nPlane.Wy, nPlane.Wz)
        Mat = Mat1.Inverse

        Dim p As EspritGeometry.ComPoint

        p = New EspritGeometry.ComPoint
        p.SetXyz(X, Y, Z)
        Dim m As EspritGeometryBase.IManipulation
        m = TryCast(p, EspritGeometryBase.IManipulation)

        m.ManipulateByMatrix(Mat, False)
        X = p.X
        Y = p.Y
        Z = p.Z
    End Sub


    ''' <summary>
    ''' Signed distance along PlaneW's W axis from StartPt to Pt, as the dot product of their
    ''' difference with W. It is positive when Pt lies on the +W side. Example: W = (0,0,1), StartPt
    ''' z = 8, Pt z = 5 gives -3. It equals a true distance only when W has unit length.
    ''' </summary>
    Friend Shared Function GetPointWDistanceFromStartPointAndPlane(ByRef Doc As Esprit.Document, ByVal Pt As EspritGeometry.ComPoint, ByVal StartPt As EspritGeometry.ComPoint, ByVal PlaneW As Esprit.Plane) As Double
        Dim Rtn As Double
        Rtn = (Pt.X - StartPt.X) * PlaneW.Wx + (Pt.Y - StartPt.Y) * PlaneW.Wy + (Pt.Z - StartPt.Z) * PlaneW.Wz
        Return Rtn
    End Function

    ''' <summary>
    ''' Same projection, measured from the plane's own origin: W = (0,0,1), origin z = 10, Pt z = 4
    ''' gives -6.
    ''' </summary>
    Friend Shared Function GetPointWDistanceFromPlane(ByRef Doc As Esprit.Document, ByVal Pt As EspritGeometry.ComPoint, ByVal PlaneW As Esprit.Plane) As Double
        Dim Rtn As Double
        Rtn = ((Pt.X - PlaneW.X) * PlaneW.Wx + (Pt.Y - PlaneW.Y) * PlaneW.Wy + (Pt.Z - PlaneW.Z) * PlaneW.Wz)
        Return Rtn
    End Function


    ''' <summary>
    ''' calculate and returns feature cutdepth
    ''' </summary>
    ''' <param name="Pt"></param>
    ''' <param name="Feature"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetFeatureCutDepth(ByRef Doc As Esprit.Document, ByVal Pt As EspritGeometry.ComPoint, ByVal Feature As Object) As Double
        ' Cut depth is how far Pt lies below the feature's start point along the feature plane's W
        ' axis, so the projection is negated. Example: W = (0,0,1), start z = 0, Pt z = -5 gives
        ' cD = -5 and a depth of 5. Returns 0 when no plane is found. A non-graphic object is
        ' measured against the active plane from a (0,0,0) start.
        Dim FeaturePlane As Esprit.Plane = Nothing
        Dim StartPt As EspritGeometry.ComPoint
        FeaturePlane = Utilities.GetFeaturePlane(Feature)
        If FeaturePlane Is Nothing Then
            Return 0
        End If

        StartPt = Utilities.GetFeatureStartPoint(Feature)
        Dim cD As Double
        cD = (Pt.X - StartPt.X) * FeaturePlane.Wx + (Pt.Y - StartPt.Y) * FeaturePlane.Wy + (Pt.Z - StartPt.Z) * FeaturePlane.Wz
        Return -1 * cD
    End Function

    ''' <summary>
    ''' Calculates the cutdepth of a latheDrill feature
    ''' </summary>
    ''' <param name="Doc"></param>
    ''' <param name="Pt"></param>
    ''' <param name="Feature"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetFeatureCutDepthLatheDrill(ByRef Doc As Esprit.Document, ByRef Tech As ValvaFen.Technology, ByVal Pt As EspritGeometry.ComPoint, ByVal Feature As Object) As Double
        'returns the latheDrill cutdepth
        If Tech.HasClCode(793) = False Then
            ' The spindle number is read from the 793 entry, so without it there is nothing to
            ' measure against and the depth is 0.
            Return 0
        End If
        Dim StartPt As EspritGeometry.ComPoint
        Dim Setup As Esprit.LatheMachineSetup
        Dim cD As Double
        Dim Spindle As Esprit.Spindle
        Dim SpindleNum As Integer
        Dim CutDirX As Integer = 0
        Dim CutDirY As Integer = 0
        Dim CutDirZ As Integer = 0
        ' The value stored under 793 selects the spindle in the lathe setup's Spindles collection.
        SpindleNum = CType(Tech("793").Value, Integer)
        Spindle = Nothing
        ' Any exception while reading the lathe setup is reported as depth 0 rather than passed
        ' on.
        Try
            Setup = Doc.LatheMachineSetup
        Catch ex As Exception
            Return 0
        End Try

        ' A Nothing setup leaves Spindle as Nothing, which also ends with depth 0 below.
        If Not Setup Is Nothing Then
            Spindle = Setup.Spindles(SpindleNum)
        End If
        If Not Spindle Is Nothing Then
            ' The cut direction is a fixed axis. X orientations of either sign measure along +X,
            ' and Y orientations of either sign along -Y. Any other orientation leaves all three
            ' components 0, so the depth comes out 0. CutDirZ is never changed.
            Select Case Spindle.Orientation
                Case EspritConstants.espSpindleOrientation.espXPositive, EspritConstants.espSpindleOrientation.espXNegative
                    CutDirX = 1
                Case EspritConstants.espSpindleOrientation.espYPositive, EspritConstants.espSpindleOrientation.espYNegative
                    CutDirY = -1
            End Select
        Else
            Return 0
        End If

        ' Negated as in GetFeatureCutDepth: with an X orientation, start x = 0 and Pt x = -20 give
        ' cD = -20 and a depth of 20.
        StartPt = Utilities.GetFeatureStartPoint(Feature)
        cD = (Pt.X - StartPt.X) * CutDirX + (Pt.Y - StartPt.Y) * CutDirY + (Pt.Z - StartPt.Z) * CutDirZ
        Return -1 * cD

    End Function

    ''' <summary>
    ''' calculates the fullcutclearance cutdepth of feature
    ''' </summary>
    ''' <param name="Pt"></param>
    ''' <param name="Feature"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetFeatureFullClearanceCutDepth(ByRef Doc As Esprit.Document, ByVal Pt As EspritGeometry.ComPoint, ByRef Feature As Object) As Double
        ' Unlike GetFeatureCutDepth, this result is not negated and is measured from an origin
        ' rather than the feature start. In work-coordinate mode, Pt is projected onto W relative
        ' to the feature plane's origin; in machine mode, it is projected from the world origin.
        ' Example: plane origin z = 10, W = (0,0,1), Pt z = 4 gives -6 in work mode and 4 in
        ' machine mode. Any other mode gives 0.
        Dim CoordMode As EspritConstants.espCoordinateSystem
        CoordMode = GetCoordinateMode(Doc)
        Dim FeaturePlaneW As Esprit.ESPPLANE
        Dim FeaturePlane As Esprit.Plane
        Dim rtn As Double = 0

        FeaturePlaneW = GetFeatureWCPlane(Feature)
        FeaturePlane = GetFeaturePlane(Feature)
        Select Case CoordMode
            Case EspritConstants.espCoordinateSystem.espWorkCoordinate
                rtn = (Pt.X - FeaturePlane.X) * FeaturePlane.Wx + (Pt.Y - FeaturePlane.Y) * FeaturePlane.Wy + (Pt.Z - FeaturePlane.Z) * FeaturePlane.Wz
            Case EspritConstants.espCoordinateSystem.espMachine
                rtn = Pt.X * FeaturePlane.Wx + Pt.Y * FeaturePlane.Wy + Pt.Z * FeaturePlane.Wz
        End Select
        Return rtn
    End Function

    ''' <summary>
    ''' returns the coordinate mode
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetCoordinateMode(ByRef Doc As Esprit.Document) As EspritConstants.espCoordinateSystem
        ' Non-milling documents always report work coordinates; only a milling document reads the
        ' mode from its mill setup.
        Dim Rtn As EspritConstants.espCoordinateSystem = EspritConstants.espCoordinateSystem.espWorkCoordinate
        Dim MillSetup As Esprit.MillMachineSetup
        If Doc.MachiningType = EspritConstants.espMachiningType.espMillingType Then
            MillSetup = Doc.MillMachineSetup
            Rtn = MillSetup.CoordinateSystem
            MillSetup = Nothing
        End If
        Return Rtn
    End Function

    Friend Shared Function Test() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' converts a BMP file to a JPEG file calls BMPtoJPEG(file, file...)
    ''' </summary>
    ''' <param name="BMPFile"></param>
    ''' <param name="Compression"></param>
    ''' <remarks></remarks>
    Friend Shared Sub BMPtoJPEG(ByVal BMPFile As String, ByVal Compression As Integer) 'compression between 0 and 100  
 
        ' Writes the JPEG beside the source with the same base name, so C:\img\part.bmp becomes
        ' C:\img\part.jpg and part.v2.bmp becomes part.v2.jpg. Compression is passed on unchanged
        ' as the JPEG quality value.
        Dim sb As StringBuilder
        sb = New StringBuilder
        sb.Append(System.IO.Path.GetDirectoryName(BMPFile))
        sb.Append("\" & System.IO.Path.GetFileNameWithoutExtension(BMPFile))
        sb.Append(".jpg")

        BMPtoJPEG(BMPFile, sb.ToString, Compression)

    End Sub

    ''' <summary>
    ''' converts a BMP file to a JPEG file can be used to create holders
    ''' </summary>
    ''' <param name="BMPFile"></param>
    ''' <param name="Compression"></param>
    ''' <param name="outputfile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function BMPtoJPEG(ByVal BMPFile As String, ByVal outputfile As String, ByVal Compression As Integer) As Boolean
        ' The bitmap is opened before the Try, so an unreadable source file throws to the caller.
        ' Once inside the Try, the Finally releases the bitmap and encoder parameters even when
        ' saving fails.
        Dim myBitmap As Bitmap
        myBitmap = New Bitmap(BMPFile)

        Dim myImageCodecInfo As ImageCodecInfo
        Dim myEncoder As System.Drawing.Imaging.Encoder
        Dim myEncoderParameter As EncoderParameter = Nothing
        Dim myEncoderParameters As EncoderParameters = Nothing
        Try

        ' Get an ImageCodecInfo object that represents the JPEG codec.
        myImageCodecInfo = GetEncoderInfo("image/jpeg")

        myEncoder = System.Drawing.Imaging.Encoder.Compression

        ' Create an EncoderParameters object. 
        ' An EncoderParameters object has an array of EncoderParameter
        ' objects. In this case, there is only one 
        ' EncoderParameter object in the array.
        myEncoderParameters = New EncoderParameters(1)

        ' Save the bitmap as a JPEG file with the given quality
        myEncoderParameter = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CType(Compression, Long))
        ' The Quality parameter takes a Long, hence the conversion. Lower values give smaller
        ' files with more loss, and 100 keeps the most detail.
        myEncoderParameters.Param(0) = myEncoderParameter
        myBitmap.Save(outputfile, myImageCodecInfo, myEncoderParameters)

        Finally
        If myEncoderParameter IsNot Nothing Then myEncoderParameter.Dispose()
        If myEncoderParameters IsNot Nothing Then myEncoderParameters.Dispose()
        ' A Bitmap opened from a file keeps that file open until disposed, so this releases the
        ' source .bmp.
        myBitmap.Dispose()
        End Try

        ' Clean Up any pending processes
        GC.Collect()

    End Function

    ''' <summary>
    ''' needed for BMPtoJPEG function
    ''' </summary>
    ''' <param name="mimeType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        ' Linear search of the installed encoders by exact MIME type string, such as "image/jpeg";
        ' returns Nothing when none matches.
        Dim j As Integer
        Dim encoders() As ImageCodecInfo
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the image (icon/instance of image) from a espritObject
    ''' </summary>
    ''' <param name="obj">object that can be displayed in a treeview</param>
    ''' <returns>the image</returns>
    ''' <remarks></remarks>
    Public Shared Function GetESPRITObjectImage(ByVal obj As Object) As System.Drawing.Image
        ' Only feature chains, point-to-point features, feature sets and work coordinates get an
        ' image: the image library's icon for that type, converted through IpictureIcontoImage.
        ' Every other graphic type, every solid entity and any other object returns Nothing, so
        ' tree code must accept a node without an image.
        Dim GrO As Esprit.GraphicObject
        Dim EspImages As New EspritImages.EspImages
        GrO = TryCast(obj, Esprit.GraphicObject)
        If Not GrO Is Nothing Then
            Select Case GrO.GraphicObjectType
                Case EspritConstants.espGraphicObjectType.espFeatureChain
                    Return Utilities.IpictureIcontoImage(EspImages.Icon(EspritImages.espIconId.espIconFeatureChain, False, 16))
                Case EspritConstants.espGraphicObjectType.espFeaturePTOP
                    Return Utilities.IpictureIcontoImage(EspImages.Icon(EspritImages.espIconId.espIconFeaturePTOP, False, 16))
                Case EspritConstants.espGraphicObjectType.espFeatureSet
                    Return Utilities.IpictureIcontoImage(EspImages.Icon(EspritImages.espIconId.espIconFeatureSet, False, 16))
                Case CType(17, EspritConstants.espGraphicObjectType)
                    Return Nothing
                Case EspritConstants.espGraphicObjectType.espSolidModel
                    Return Nothing
                Case EspritConstants.espGraphicObjectType.espSurface
                    Return Nothing
                Case EspritConstants.espGraphicObjectType.espWorkCoordinate
                    Return Utilities.IpictureIcontoImage(EspImages.Icon(EspritImages.espIconId.espIconWorkCoordinate, False, 16))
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
                    Return Nothing
            End Select
        Else
            Dim SE As EspritSolids.SolidEntity
            SE = TryCast(obj, EspritSolids.SolidEntity)
            If Not SE Is Nothing Then
                Select Case SE.Type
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
        End If
    End Function

    ''' <summary>
    ''' checks if the option "CutData" (Optionen - Menüs,... ) is enabled
    ''' </summary>
    ''' <param name="Doc"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared ReadOnly Property CutDataEnabled(ByVal Doc As Esprit.Document) As Boolean
        Get
            ' A missing document counts as disabled instead of raising an error.
            If Doc Is Nothing Then
                Return False
            End If
            Dim Rtn As Boolean
            Dim OptIdent As Integer
            OptIdent = 14
            ' The answer comes from the application's OptionIsValid for option identifier 14, read
            ' through the dual interface.
            Rtn = CType(Doc.Application, Esprit.IDualApplication).OptionIsValid(OptIdent)
            Return Rtn
        End Get
    End Property


    ''' <summary>
    ''' Converts a bmp stdole.IPictureDisp to System.Drawing.Image
    ''' </summary>
    ''' <param name="Ipic">stdole.IPictureDisp to be converted</param>
    ''' <returns>System.Drawing.Image</returns>
    ''' <remarks></remarks>
    Friend Shared Function IpictureBMPtoImage(ByVal Ipic As stdole.IPictureDisp) As System.Drawing.Image
        ' Wraps the picture's GDI bitmap handle in a managed Bitmap. A Nothing picture, or a
        ' handle that is not a bitmap, makes the calls throw, and that becomes a Nothing result.
        Dim Hnd As IntPtr
        Dim Bmp As System.Drawing.Bitmap
        Try
            ' The stdole Handle is an Integer, widened here to a pointer.
            Hnd = New IntPtr(Ipic.Handle)
            Bmp = System.Drawing.Bitmap.FromHbitmap(Hnd)
            Return Bmp
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
 

    Friend Shared Function IpictureIcontoImage(ByVal Ipic As stdole.IPictureDisp) As System.Drawing.Image
        ' Icon counterpart of IpictureBMPtoImage: the handle is wrapped as an Icon and rendered
        ' with ToBitmap, and any failure returns Nothing.
        Dim Hnd As IntPtr
        Dim Icon As System.Drawing.Icon
        Try
            Hnd = New IntPtr(Ipic.Handle)
            Icon = System.Drawing.Icon.FromHandle(Hnd)
            Return Icon.ToBitmap
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' converts an IPictureDisp to a BMP file.
    ''' </summary>
    ''' <param name="Ipic">IpictureDisp to convert</param>
    ''' <param name="Filename">Bitmap file name</param>
    ''' <remarks></remarks>
    Friend Shared Sub IpicToBMPFile(ByVal Ipic As stdole.IPictureDisp, ByVal Filename As String)
        ' Unlike the converters above, failures reach the caller; the Finally still disposes the
        ' temporary bitmap after either the save or the error.
        Dim bmp As Bitmap = Nothing
        Dim Hnd As IntPtr
        Try
            Hnd = New IntPtr(Ipic.Handle)
            bmp = System.Drawing.Bitmap.FromHbitmap(Hnd)
            bmp.Save(Filename)
        Catch ex As Exception
            Throw ex
        Finally
            If bmp IsNot Nothing Then bmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' save any object to XML
    ''' </summary>
    ''' <param name="Instance">instance of a serializable component</param>
    ''' <param name="Filename">where to save it</param>
    ''' <param name="BinarySerialization">true = binary serialization / false = xml serialization</param>
    ''' <remarks></remarks>
    Friend Shared Function SerializeObject(ByVal Instance As Object, ByVal Filename As String, ByVal BinarySerialization As Boolean) As Boolean
        ' Returns True on success and False on any exception. FileMode.Create empties an existing
        ' file before writing starts, so a failure partway leaves that file incomplete. XML output
        ' uses the instance's runtime type, UTF-8 and three-space indentation.
        Dim Rtn As Boolean = True
        If BinarySerialization = False Then
            Dim XT As XmlTextWriter
            XT = Nothing
            Try
                Dim xmls As XmlSerializer = New XmlSerializer(Instance.GetType)
                ' The stream is handed to the XmlTextWriter, and closing the writer in the Finally
                ' also closes the stream.
                Dim fsout As Stream = New FileStream(Filename, FileMode.Create)
                XT = New XmlTextWriter(fsout, New UTF8Encoding())
                XT.Formatting = Formatting.Indented
                XT.IndentChar = Chr(32)
                XT.Indentation = 3
                xmls.Serialize(XT, Instance)
            Catch ex As System.Exception
                Rtn = False
            Finally
                If Not XT Is Nothing Then
                    XT.Close()
                End If
            End Try
        Else
            Dim binSerializedStream As Stream = Nothing
            Try
                Dim binFormatter As BinaryFormatter = New BinaryFormatter()
                ' BinaryFormatter writes the whole object graph. Every class in it must be marked
                ' serializable, or Serialize throws and the method returns False.
                binSerializedStream = New FileStream(Filename, FileMode.Create)
                binFormatter.Serialize(binSerializedStream, Instance)
            Catch
                Rtn = False
            Finally
                If Not binSerializedStream Is Nothing Then
                    binSerializedStream.Close()
                End If
            End Try
        End If
        Return Rtn
    End Function

    ''' <summary>
    ''' Deserialize an object from a specified xml file.
    ''' </summary>
    ''' <param name="Filename">path to the xml file</param>
    ''' <param name="ObjectType">supply for instance "Type Object Type GetType(yourComponent)"</param>
    ''' <returns>Object type needs to be converted into the proper component.</returns>
    ''' <remarks>Component needs to be "Serializable"</remarks>
    Friend Shared Function DeSerializeObject(ByVal Filename As String, ByVal ObjectType As System.Type, ByVal BinarySerialization As Boolean) As Object
        ' Gives the object back as Object, or Nothing on any failure. A missing file, malformed
        ' content and a disallowed type all look the same to the caller, who must cast the result
        ' to ObjectType.
        Dim Rtn As Object = Nothing
        If BinarySerialization = False Then
            Dim XT As XmlReader
            Dim xmls As XmlSerializer
            Dim fsin As IO.FileStream
            XT = Nothing : xmls = Nothing : fsin = Nothing
            Try
                xmls = New XmlSerializer(ObjectType)
                fsin = New FileStream(Filename, FileMode.Open)
                Dim XTR As XmlTextReader = New XmlTextReader(fsin)
                ' With no resolver, external DTDs and entities referenced by the file are not
                ' fetched.
                XTR.XmlResolver = Nothing
                XT = XTR
                Rtn = xmls.Deserialize(XT)
            Catch
                ' Returning from the Catch still runs the Finally, so the stream and reader are
                ' closed on failure too.
                Return Nothing
            Finally
                If fsin IsNot Nothing Then fsin.Close()
                If XT IsNot Nothing Then XT.Close()
            End Try
        Else
            Dim binFormatter As BinaryFormatter = Nothing
            Dim fsin As FileStream = Nothing
            Try
                binFormatter = New BinaryFormatter()
                ' The binder limits what the binary file may instantiate to ObjectType. Any other
                ' type recorded in the file throws inside Deserialize, and the method returns
                ' Nothing.
                binFormatter.Binder = New ObjectTypeBinder(ObjectType)
                fsin = New FileStream(Filename, FileMode.Open)
                Rtn = binFormatter.Deserialize(fsin)
            Catch
                Return Nothing
            Finally
                If Not fsin Is Nothing Then
                    fsin.Close()
                End If
            End Try
        End If
        Return Rtn
    End Function

    'only lets the file load the type that the caller asks for
    Private NotInheritable Class ObjectTypeBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' The one type a file may name, fixed when the binder is created for a single
        ''' deserialization.
        ''' </summary>
        Private ReadOnly m_ObjectType As System.Type

        Public Sub New(ByVal ObjectType As System.Type)
            m_ObjectType = ObjectType
        End Sub

        ''' <summary>
        ''' The formatter calls this for each type recorded in the stream. A match needs the exact
        ''' full type name and the same simple assembly name; version, culture and key are ignored.
        ''' Returning Nothing for a match lets the formatter load that type in its usual way.
        ''' Everything else throws, so an object whose fields hold instances of other classes cannot
        ''' be read back through this binder.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As System.Type
            If typeName = m_ObjectType.FullName AndAlso New System.Reflection.AssemblyName(assemblyName).Name = m_ObjectType.Assembly.GetName().Name Then
                Return Nothing
            End If
            Throw New SerializationException("Type not allowed in file: " & typeName)
        End Function
    End Class

    Friend Shared Sub NotImplemented(ByVal Msg As String)
        ' These message boxes take their caption from the AppName resource, not from the AppName
        ' function below.
        MessageBox.Show("Not Implemented!" & vbCrLf & vbCrLf & Msg, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Returns Yes or No so the caller can branch on the user's choice.
    ''' </summary>
    Friend Shared Function ShowYesNoQuestion(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, My.Resources.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Friend Shared Sub ShowError(ByVal Msg As String)
        MessageBox.Show(Msg, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub


    Friend Shared Sub ShowInformation(ByVal Msg As String)
        MessageBox.Show(Msg, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    ''' <summary>
    ''' The product name from assembly metadata, which can differ from the AppName resource used as
    ''' the message box caption.
    ''' </summary>
    Friend Shared Function AppName() As String
        Return Application.ProductName
    End Function
 

    ''' <summary>
    ''' Modal open dialog for a single existing .prc file, starting in InitialFolder. The file name
    ''' is read before the dialog is disposed.
    ''' </summary>
    Friend Shared Function GetOpenPRCFileName(ByVal Owner As System.Windows.Forms.Control, ByVal InitialFolder As String) As String
        Dim FileName As String
        Dim OFD As New OpenFileDialog
        Dim dr As DialogResult
        With OFD
            'Can be adjusted to your needs
            .CheckFileExists = True
            .Filter = My.Resources.EspritProcessFile & " (*.prc)|*.prc"
            .FilterIndex = 1
            .CheckPathExists = True
            .Title = My.Resources.SelectESPRITProcessFile
            .SupportMultiDottedExtensions = False
            .Multiselect = False
            .InitialDirectory = InitialFolder
        End With
        'show the dialog as modal
        dr = OFD.ShowDialog(Owner)
        ' Cleared before the result check, so Cancel or closing the dialog yields "".
        FileName = ""
        If dr = System.Windows.Forms.DialogResult.OK Then
            'return the selected filename
            FileName = OFD.FileName()
        End If
        OFD.Dispose
        Return FileName
    End Function

    ''' <summary>
    ''' Save counterpart: the chosen file need not exist, and "" again means the dialog was not
    ''' confirmed. The title reuses the same resource text as the open dialog.
    ''' </summary>
    Friend Shared Function GetSavePRCFileName(ByVal Owner As System.Windows.Forms.Control, ByVal InitialFolder As String) As String
        Dim FileName As String
        Dim SFD As New SaveFileDialog
        Dim dr As DialogResult
        With SFD
            'Can be adjusted to your needs
            .Filter = My.Resources.EspritProcessFile & " (*.prc)|*.prc"
            .FilterIndex = 1
            .Title = My.Resources.SelectESPRITProcessFile
            .SupportMultiDottedExtensions = False
            .InitialDirectory = InitialFolder
        End With
        'show the dialog as modal
        dr = SFD.ShowDialog(Owner)
        FileName = ""
        If dr = System.Windows.Forms.DialogResult.OK Then
            'return the selected filename
            FileName = SFD.FileName
        End If
        SFD.Dispose()
        Return FileName
    End Function

    ''' <summary>
    ''' returns the name (with the espritobjectkey) of an espritobject
    ''' </summary>
    ''' <param name="obj">object that can be displayed in a treeview</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetESPRITObjectName(ByVal obj As Object) As String
        ' Builds a tree label. Named features, operations and work coordinates use their own Name;
        ' other graphic types use their localized type text only. The object's Key is then
        ' appended in brackets, so an unnamed feature chain with key 12 gives the FeatureChain
        ' text followed by " (12)".
        Dim GrO As Esprit.GraphicObject
        Dim Rtn As String = ""
        GrO = TryCast(obj, Esprit.GraphicObject)
        If Not GrO Is Nothing Then
            Dim objOK As Boolean = True
            Select Case GrO.GraphicObjectType
                Case EspritConstants.espGraphicObjectType.espArc
                    Rtn = My.Resources.Arc
                Case EspritConstants.espGraphicObjectType.espCircle
                    Rtn = My.Resources.Circle
                Case CType(1004, EspritConstants.espGraphicObjectType)
                    Rtn = My.Resources.ChainFeature
                Case EspritConstants.espGraphicObjectType.espCurve
                    Rtn = My.Resources.Curve
                Case EspritConstants.espGraphicObjectType.espDimension
                    Rtn = My.Resources.Dimension
                Case EspritConstants.espGraphicObjectType.espDraftConicFeature
                    Dim FF As Esprit.DraftConicFeature
                    FF = CType(obj, Esprit.DraftConicFeature)
                    Rtn = FF.Name
                    ' An empty Name is replaced by the type text so the label never consists of
                    ' the key alone.
                    If Rtn = "" Then
                        Rtn = My.Resources.DraftConicFeature
                    End If
                Case EspritConstants.espGraphicObjectType.espFeatureChain
                    Dim FF As Esprit.FeatureChain
                    FF = CType(obj, Esprit.FeatureChain)
                    Rtn = FF.Name
                    If Rtn = "" Then
                        Rtn = My.Resources.FeatureChain
                    End If
                Case EspritConstants.espGraphicObjectType.espFeaturePTOP
                    Dim FF As Esprit.FeaturePtop
                    FF = CType(obj, Esprit.FeaturePtop)
                    Rtn = FF.Name
                    If Rtn = "" Then
                        Rtn = My.Resources.FeaturePTOP
                    End If
                Case EspritConstants.espGraphicObjectType.espFeatureSet
                    Dim FF As Esprit.FeatureSet
                    FF = CType(obj, Esprit.FeatureSet)
                    Rtn = FF.Name
                    If Rtn = "" Then
                        Rtn = My.Resources.FeatureSet
                    End If
                Case EspritConstants.espGraphicObjectType.espFreeFormFeature
                    Dim FF As Esprit.FreeFormFeature
                    FF = CType(obj, Esprit.FreeFormFeature)
                    Rtn = FF.Name
                    If Rtn = "" Then
                        Rtn = My.Resources.FreeFormFeature
                    End If
                Case EspritConstants.espGraphicObjectType.espGroupFeature
                    Rtn = My.Resources.GroupFeature
                Case EspritConstants.espGraphicObjectType.espLine
                    Rtn = My.Resources.Line
                Case EspritConstants.espGraphicObjectType.espOperation
                    Dim OP As Esprit.Operation
                    OP = CType(obj, Esprit.Operation)
                    Rtn = OP.Name
                    If Rtn = "" Then
                        Rtn = My.Resources.Operation
                    End If
                Case EspritConstants.espGraphicObjectType.espPoint
                    Rtn = My.Resources.Point
                Case EspritConstants.espGraphicObjectType.espRuledFeature
                    Dim FF As Esprit.RuledFeature
                    FF = CType(obj, Esprit.RuledFeature)
                    Rtn = FF.Name
                    If Rtn = "" Then
                        Rtn = My.Resources.RuledFeature
                    End If
                Case EspritConstants.espGraphicObjectType.espSegment
                    Rtn = My.Resources.Segment
                Case EspritConstants.espGraphicObjectType.espSolidModel
                    Rtn = My.Resources.SolidModel
                Case EspritConstants.espGraphicObjectType.espSurface
                    Rtn = My.Resources.Surface
                Case EspritConstants.espGraphicObjectType.espWorkCoordinate
                    Dim WC As Esprit.WorkCoordinate
                    WC = CType(obj, Esprit.WorkCoordinate)
                    Rtn = WC.Name
                    If Rtn = "" Then
                        Rtn = My.Resources.WorkCoordinate
                    End If
                Case EspritConstants.espGraphicObjectType.espAnnotation
                    Rtn = My.Resources.Annotation
                Case EspritConstants.espGraphicObjectType.espDimension
                    Rtn = My.Resources.Dimension
            End Select
            ' Types not listed above leave Rtn empty; no key is appended and "" is returned.
            If Rtn <> "" Then
                Rtn += " (" & GrO.Key & ")"
            End If
            Return Rtn
        Else
            Dim SE As EspritSolids.SolidEntity
            SE = TryCast(obj, EspritSolids.SolidEntity)
            ' Solid entities get their type text plus their Identity in brackets, and an unlisted
            ' solid type returns "". Objects that are neither graphic objects nor solid entities
            ' fall through to "".
            If Not SE Is Nothing Then
                Select Case SE.Type
                    Case EspritSolids.SolidEntityType.espSolidBody
                        Rtn = My.Resources.SolidBody
                    Case EspritSolids.SolidEntityType.espSolidCurve
                        Rtn = My.Resources.SolidCurve
                    Case EspritSolids.SolidEntityType.espSolidEdge
                        Rtn = My.Resources.SolidEdge
                    Case EspritSolids.SolidEntityType.espSolidFace
                        Rtn = My.Resources.SolidFace
                    Case EspritSolids.SolidEntityType.espSolidFin
                        Rtn = My.Resources.SolidFin
                    Case EspritSolids.SolidEntityType.espSolidGroup
                        Rtn = My.Resources.SolidGroup
                    Case EspritSolids.SolidEntityType.espSolidLoop
                        Rtn = My.Resources.SolidLoop
                    Case EspritSolids.SolidEntityType.espSolidSurface
                        Rtn = My.Resources.SolidSurface
                    Case EspritSolids.SolidEntityType.espSolidVertex
                        Rtn = My.Resources.SolidVertex
                End Select
                If Rtn <> "" Then
                    Rtn += " (" & CStr(SE.Identity) & ")"
                End If
                Return Rtn
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Builds the selection prompt from the SelectPrompt resource and one localized label per
    ''' requested digitize type. Unlisted types are skipped, and duplicates appear as many times as
    ''' they are passed.
    ''' </summary>
    Friend Shared Function GetDigitizePrompt(ByVal DigitizeTypes() As EspritConstants.espDigitizeType) As String
        Dim Prompt As String = My.Resources.SelectPrompt
        Dim List As String = ""
        Dim typ As EspritConstants.espDigitizeType
        Dim i As Integer
        Dim Items As List(Of String)
        Items = New List(Of String)

        For Each typ In DigitizeTypes
            Select Case typ
                Case EspritConstants.espDigitizeType.espAnnotation
                    Items.Add(My.Resources.Annotation)
                Case EspritConstants.espDigitizeType.espArc
                    Items.Add(My.Resources.Arc)
                Case CType(1004, EspritConstants.espDigitizeType)
                    Items.Add(My.Resources.ChainFeature)
                Case EspritConstants.espDigitizeType.espCircle
                    Items.Add(My.Resources.Circle)
                Case EspritConstants.espDigitizeType.espComGraphicObject
                    Items.Add(My.Resources.ComGraphicObject)
                Case EspritConstants.espDigitizeType.espCurve
                    Items.Add(My.Resources.Curve)
                Case EspritConstants.espDigitizeType.espDimension
                    Items.Add(My.Resources.Dimension)
                Case EspritConstants.espDigitizeType.espDraftConicFeature
                    Items.Add(My.Resources.DraftConicFeature)
                Case EspritConstants.espDigitizeType.espFeatureChain
                    Items.Add(My.Resources.FeatureChain)
                Case EspritConstants.espDigitizeType.espFeaturePtop
                    Items.Add(My.Resources.FeaturePTOP)
                Case EspritConstants.espDigitizeType.espFeatureSet
                    Items.Add(My.Resources.FeatureSet)
                Case EspritConstants.espDigitizeType.espFreeFormFeature
                    Items.Add(My.Resources.FreeFormFeature)
                Case EspritConstants.espDigitizeType.espGroupFeature
                    Items.Add(My.Resources.GroupFeature)
                Case EspritConstants.espDigitizeType.espHatch
                    Items.Add(My.Resources.Hatch)
                Case EspritConstants.espDigitizeType.espLeader
                    Items.Add(My.Resources.Leader)
                Case EspritConstants.espDigitizeType.espLine
                    Items.Add(My.Resources.Line)
                Case EspritConstants.espDigitizeType.espOperation
                    Items.Add(My.Resources.Operation)
                Case EspritConstants.espDigitizeType.espPoint
                    Items.Add(My.Resources.Point)
                Case EspritConstants.espDigitizeType.espRuledFeature
                    Items.Add(My.Resources.RuledFeature)
                Case EspritConstants.espDigitizeType.espSegment
                    Items.Add(My.Resources.Segment)
                Case EspritConstants.espDigitizeType.espSolidEdge
                    Items.Add(My.Resources.SolidEdge)
                Case EspritConstants.espDigitizeType.espSolidFace
                    Items.Add(My.Resources.SolidFace)
                Case EspritConstants.espDigitizeType.espSolidLoop
                    Items.Add(My.Resources.SolidLoop)
                Case EspritConstants.espDigitizeType.espSolidModel
                    Items.Add(My.Resources.SolidModel)
                Case EspritConstants.espDigitizeType.espStlModel
                    Items.Add(My.Resources.STLModel)
                Case EspritConstants.espDigitizeType.espSurface
                    Items.Add(My.Resources.Surface)
                Case EspritConstants.espDigitizeType.espWorkCoordinate
                    Items.Add(My.Resources.WorkCoordinate)
            End Select
        Next
        ' Joins the labels with commas, except before the last, which gets " or ". For A, B, C,
        ' index 1 adds ", " and index 2 adds " or ", giving "A, B or C". Two labels give "A or B",
        ' and one gives just "A".
        Dim ResultString As New StringBuilder
        For i = 0 To Items.Count - 1
            If i > 0 AndAlso i < Items.Count - 1 Then
                ResultString.Append(", ")
            End If
            If Items.Count > 1 AndAlso i = Items.Count - 1 Then
                ResultString.Append(" or ")
            End If
            ResultString.Append(Items(i))
        Next

        ' With no labels, the prompt is the SelectPrompt text followed by a single trailing space.
        Prompt = My.Resources.SelectPrompt & " " & ResultString.ToString
        Return Prompt
    End Function

End Class
