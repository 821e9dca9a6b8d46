' Shared helpers for the add-in. They show message boxes captioned with the add-in's application
' name and read solids, solid keys or solid faces from the active ESPRIT document's Group. They
' also convert between COM pictures, images and icons, do small vector, angle and unit
' calculations, and wrap helpers that build axes, planes, work coordinates and points from a
' CadFeature. The Group readers and the unit conversion go through
' Commands.AddInApp.espApplication, so they need a document open in the host. Each CadFeature
' wrapper creates one helper, performs its action and disposes the helper.
Imports System.Windows.Forms

Imports ESPRIT


Friend Class Utilities

#Region "Standard Message Boxes"

    ''' <summary>
    ''' All five message helpers use the application name as the caption. The question variants
    ''' return the button pressed so the caller can test it.
    ''' </summary>
    Friend Shared Sub ShowError(ByVal Message As String)
        MessageBox.Show(Message, _
                        Commands.AddInApp.ApplicationName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    Friend Shared Function ShowYesNoQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, _
                               Commands.AddInApp.ApplicationName, _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function
    Friend Shared Function ShowYesNoCancelQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, _
                               Commands.AddInApp.ApplicationName, _
                               MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function
    Friend Shared Sub ShowInformation(ByVal Message As String)
        MessageBox.Show(Message, _
                        Commands.AddInApp.ApplicationName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Friend Shared Sub ShowWarning(ByVal Message As String)
        MessageBox.Show(Message, _
                        Commands.AddInApp.ApplicationName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

#End Region

    ''' <summary>
    ''' Returns the Key of each Solid in the document Group, converted with CInt. If the Group
    ''' cannot be read, the exception is swallowed and an empty list is returned. Entries that are
    ''' not solids are skipped.
    ''' </summary>
    Friend Shared Function GetSolidIdsFromGroup() As List(Of Integer)

        Dim mGroup As Esprit.Group = Nothing
        Try
            mGroup = CType(CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).Group
        Catch ex As Exception
        End Try

        Dim mList As New List(Of Integer)
        If Not mGroup Is Nothing Then
            ' The Group is indexed from 1 to Count inclusive, so an empty Group runs no
            ' iterations.
            For mEntityNr As Integer = 1 To mGroup.Count
                Dim mObj As Object = mGroup(mEntityNr)
                Dim mXSolid As Esprit.Solid = TryCast(mObj, Esprit.Solid)
                If Not mXSolid Is Nothing Then
                    mList.Add(CInt(mXSolid.Key))
                End If
            Next
        End If
        Return mList

    End Function

    ''' <summary>
    ''' Same reading pattern as GetSolidIdsFromGroup, but returns the Solid objects themselves in
    ''' Group order.
    ''' </summary>
    Friend Shared Function GetBodiesFromGroup() As List(Of Esprit.Solid)

        Dim mGroup As Esprit.Group = Nothing
        Try
            mGroup = CType(CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).Group
        Catch ex As Exception
        End Try

        Dim mList As New List(Of Esprit.Solid)
        If Not mGroup Is Nothing Then
            For mEntityNr As Integer = 1 To mGroup.Count
                Dim mSolid As Esprit.Solid = Nothing
                Dim mObj As Object = mGroup(mEntityNr)
                mSolid = TryCast(mObj, Esprit.Solid)
                If Not mSolid Is Nothing Then
                    mList.Add(mSolid)
                End If
            Next
        End If
        Return mList

    End Function

    ''' <summary>
    ''' Same pattern again, keeping only entries that cast to SolidFace. An empty or unreadable
    ''' Group gives an empty list.
    ''' </summary>
    Friend Shared Function GetFacesFromGroup() As List(Of EspritSolids.SolidFace)

        Dim mGroup As Esprit.Group = Nothing
        Try
            mGroup = CType(CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).Group
        Catch ex As Exception
        End Try

        Dim mList As New List(Of EspritSolids.SolidFace)
        If Not mGroup Is Nothing Then
            For mEntityNr As Integer = 1 To mGroup.Count
                Dim mFace As EspritSolids.SolidFace = Nothing
                Dim mObj As Object = mGroup(mEntityNr)
                mFace = TryCast(mObj, EspritSolids.SolidFace)
                If Not mFace Is Nothing Then
                    mList.Add(mFace)
                End If
            Next
        End If
        Return mList

    End Function

    ''' <summary>
    ''' Example: Math.PI / 2 gives 90.
    ''' </summary>
    Friend Shared Function RadiansToDegrees(ByVal AngleRadians As Double) As Double
        Return AngleRadians * (180 / Math.PI)
    End Function

    ''' <summary>
    ''' Wraps the picture's integer handle as a bitmap handle. Any failure, including a Nothing
    ''' picture, returns Nothing instead of throwing.
    ''' </summary>
    Friend Shared Function BMPtoImage(ByVal Ipic As stdole.IPictureDisp) As System.Drawing.Image

        Try
            Dim ptr As New System.IntPtr(Ipic.Handle)
            Return System.Drawing.Image.FromHbitmap(ptr)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Treats the picture handle as an icon handle and copies the icon into a Bitmap with ToBitmap.
    ''' Any failure returns Nothing.
    ''' </summary>
    Friend Shared Function IcontoImage(ByRef Ipic As stdole.IPictureDisp) As System.Drawing.Image


        Dim IconX As Icon

        Try
            Dim ptr As New System.IntPtr(Ipic.Handle)
            'bitmap can then be made from a hicon
            IconX = System.Drawing.Icon.FromHandle(ptr)
            Return IconX.ToBitmap
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Zero comes back at once, without reading the document. Otherwise, when the document's
    ''' SystemUnit equals unit type value 70, the number is divided by 25.4, so 50.8 becomes 2. For
    ''' any other unit the number is returned unchanged.
    ''' </summary>
    Friend Shared Function CoverttoSysUnit(ByVal N As Double) As Double

        If N = 0 Then Return N

        If CType(CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).SystemUnit = CType(70, EspritConstants.espUnitType) Then
            Return (N / 25.4)
        Else
            Return N
        End If

    End Function

    ''' <summary>
    ''' Right-handed cross product, scaled to unit length: (1,0,0) × (0,1,0) gives (0,0,1), and
    ''' (2,0,0) × (0,3,0) also gives (0,0,1) after Normalize. If a ComVector cannot be created,
    ''' Nothing is returned.
    ''' </summary>
    Friend Shared Function CrossProduct(ByRef mVect1 As EspritGeometry.ComVector,
                                        ByRef mVect2 As EspritGeometry.ComVector) As EspritGeometry.ComVector

        Dim mVect As EspritGeometry.ComVector = Nothing
        Try
            mVect = New EspritGeometry.ComVector
        Catch ex As Exception
            Return Nothing
        End Try
        mVect.SetXyz((mVect1.Y * mVect2.Z) - (mVect1.Z * mVect2.Y), _
                     (mVect1.Z * mVect2.X) - (mVect1.X * mVect2.Z), _
                     (mVect1.X * mVect2.Y) - (mVect1.Y * mVect2.X))
        mVect.Normalize()

        Return mVect

    End Function

    ''' <summary>
    ''' Graphics.FromImage throws for images with an indexed pixel format, so such images end in the
    ''' Catch and return Nothing. The Graphics object is not used for anything else.
    ''' </summary>
    Friend Shared Function ImageToIcon(ByRef Img As Image) As Icon

        Try

            Dim g As Graphics
            g = Graphics.FromImage(Img)

            g.Dispose()

            Dim ic As Icon
            ' The icon is built from the icon handle of a Bitmap copy, and the copy is disposed
            ' once the handle has been taken.
            Dim bmp As New Bitmap(Img)
            ic = System.Drawing.Icon.FromHandle(bmp.GetHicon())
            bmp.Dispose()

            Return ic

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Friend Shared Sub CreateAxisFromCadFeature(ByVal oCadfeature As Esprit.CadFeature)

        Dim axis As New espAxisHelper(oCadfeature)
        axis.CreateAxis()
        axis.Dispose()

    End Sub

    ''' <summary>
    ''' When a plane for this feature already exists, an error is shown and nothing is created.
    ''' </summary>
    Friend Shared Sub CreatePlaneFromCadFeature(ByVal oCadfeature As Esprit.CadFeature)

        Dim helper As New espPlaneHelper(oCadfeature)

        If helper.PlaneExists Then
            MessageBox.Show("A plane with this name exists!", Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            helper.CreatePlane()
        End If

        helper.Dispose()

    End Sub

    ''' <summary>
    ''' When no plane exists the user is asked first: Yes creates the plane and then activates it,
    ''' No leaves everything as it was.
    ''' </summary>
    Friend Shared Sub ActivatePlaneFromCadFeature(ByRef oCadfeature As Esprit.CadFeature)

        Dim helper As New espPlaneHelper(oCadfeature)

        If helper.PlaneExists Then
            helper.ActivatePlane()
        Else
            Dim result As DialogResult = MessageBox.Show(My.Resources.IDS_3, Commands.AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                helper.CreatePlane()
                helper.ActivatePlane()
            End If
        End If

        helper.Dispose()

    End Sub

    ''' <summary>
    ''' Same existence check as for planes: if the work coordinate already exists, an error message
    ''' is shown instead of creating a second one.
    ''' </summary>
    Friend Shared Sub CreateWorkCoordinateFromCadFeature(ByRef oCadfeature As Esprit.CadFeature)

        Dim helper As New espWorkCoordinateHelper(oCadfeature)

        If helper.WorkCoordinateExists Then
            MessageBox.Show(My.Resources.IDS_4, Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            helper.CreateWorkCoordinate()
        End If

        helper.Dispose()

    End Sub

    ''' <summary>
    ''' Works like ActivatePlaneFromCadFeature: activates the work coordinate if it exists,
    ''' otherwise creates and activates it only after a Yes.
    ''' </summary>
    Friend Shared Sub ActivateWorkCoordinateFromCadFeature(ByRef oCadfeature As Esprit.CadFeature)

        Dim helper As New espWorkCoordinateHelper(oCadfeature)

        If helper.WorkCoordinateExists Then
            helper.ActivateWorkCoordinate()
        Else
            Dim result As DialogResult = MessageBox.Show(My.Resources.IDS_5, Commands.AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                helper.CreateWorkCoordinate()
                helper.ActivateWorkCoordinate()
            End If
        End If

        helper.Dispose()

    End Sub

    ''' <summary>
    ''' Unlike planes and work coordinates, there is no existence check, so CreatePoint is called
    ''' every time.
    ''' </summary>
    Friend Shared Sub CreatePointFromCadFeature(ByVal oCadfeature As Esprit.CadFeature)

        Dim point As New espPointHelper(oCadfeature)
        point.CreatePoint()
        point.Dispose()

    End Sub

End Class
