' Edits the add-in toolbar layout kept in ToolBarAddin.ini. The left list (ESPRITToolBar) offers
' the host application's toolbars, and the right list (AddinToolBar) shows the configured entries.
' The side controls edit the selected entry's machine mode, child toolbar and bitmap. Load fills
' both lists, reads the ini into mCollecTBTemp and backs it up to ToolBarAddin.bak. Item k
' (1-based) of mCollecTBTemp, mAddinCollect and mAddinCollectChild always describes right-list row
' k-1, and every add, delete and move edits all four together. Edits only set NeedtoRestartTB;
' when the form is disposed the user either writes mCollecTBTemp to the ini or restores the
' backup, and the toolbar is then rebuilt.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic

Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO

Friend Class CustomizeAddin
    Inherits System.Windows.Forms.Form

    'local variable to hold collection
    Private mAvailableCollect As Collection
    ''' <summary>
    ''' Set by every edit handler and by RefreshTB, and cleared only at the end of Load. When it is
    ''' true on dispose, the user is asked whether to keep the changes.
    ''' </summary>
    Private NeedtoRestartTB As Boolean
    ''' <summary>
    ''' Bitmap paths for the left list. Items 1 to 35 are the fixed TempDir\Images\bmpN.bmp paths;
    ''' later items come from toolbars whose host index is above 35. FillProperty and
    ''' AddToolBar_Click read it by left-list row.
    ''' </summary>
    Private mAvailableCollectBmp As Collection
    'local variable to hold collection
    Private mAddinCollect As Collection
    ''' <summary>
    ''' Folder holding ToolBarAddin.ini, its .bak copy and the Images folder; set from MainPath in
    ''' loadAddinToolBar.
    ''' </summary>
    Private mAppPath As String
    ''' <summary>
    ''' True while the right list was the last one selected. The mode combo and the bitmap
    ''' double-click only edit a record while it is true, so picking in the left list turns those
    ''' edits off.
    ''' </summary>
    Private ListAddinSelected As Boolean

    '---INFO---------------------------------------------------
    Private Const SeparatorString As String = "-- Separator --"


    ''' <summary>
    ''' Fills the left list and the child-toolbar combo from the host's toolbars, skipping the one
    ''' whose name equals ToolbarName.
    ''' </summary>
    Private Sub ListAvailableToolBar()
        Dim Index As Integer
        Dim XmlPath As String = "", BmpPath As String = ""
        Try
            ESPRITToolBar.Items.Clear()
            ' With no host application the list stays empty and both collections keep their
            ' earlier values (Nothing on first load), which the click handlers test for before
            ' use.
            If LoadToolBar.EspritApp Is Nothing Then Exit Sub
            mAvailableCollect = New Collection
            mAvailableCollectBmp = New Collection

            ' Row 0 is a separator choice, so left-list row k lines up with item k of the 1-based
            ' mAvailableCollect.
            ESPRITToolBar.Items.Add(SeparatorString)
            ' The 35 fixed paths go in before the loop, so bitmaps gathered for higher host
            ' indexes land after them.
            Call SaveOutBmpToTemp(mAvailableCollectBmp)
            For Index = 1 To LoadToolBar.EspritApp.ToolBars.Count()
                MyToolBar = LoadToolBar.EspritApp.ToolBars(Index)
                If Not MyToolBar.Name = ToolbarName Then
                    ESPRITToolBar.Items.Add(MyToolBar.Name)
                    mAvailableCollect.Add(MyToolBar)
                    ' Only adds a bitmap entry when the host index is above 35; see
                    ' GetBmpFromIndex.
                    Call GetBmpFromIndex(Index, mAvailableCollectBmp)
                End If
            Next

            If ESPRITToolBar.Items.Count <> 0 Then
                ESPRITToolBar.SelectedIndex = 0
            Else

            End If


            ' The first child choice is the IDS_1 text, which GetEnglishName maps to "None"; the
            ' remaining choices are the available toolbar names in list order.
            ToolBarChild.Items.Add(LoadToolBar.Strings("IDS_1"))
            For Index = 1 To mAvailableCollect.Count
                If Not mAvailableCollect.Item(Index) Is Nothing Then ToolBarChild.Items.Add(mAvailableCollect.Item(Index).Name)
            Next

            If ToolBarChild.Items.Count <> 0 Then
                ToolBarChild.SelectedIndex = 0
            Else

            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Appends TempDir\Images\bmp1.bmp through bmp35.bmp in order; a failure part way keeps the
    ''' paths added so far.
    ''' </summary>
    Private Sub SaveOutBmpToTemp(ByRef mCollecSmall As Collection)

        Try
            Dim i As Integer
            For i = 1 To 35
                mCollecSmall.Add(LoadToolBar.EspritApp.TempDir & "\Images\" & "bmp" & i & ".bmp")
            Next
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' For a host toolbar index above 35, asks the toolbar's first control for its bitmap and
    ''' appends the first path GetBitmap returns. If there is no control it appends Nothing, so the
    ''' count still grows by one. Indexes 1 to 35 add nothing because SaveOutBmpToTemp already
    ''' covers them.
    ''' </summary>
    Private Sub GetBmpFromIndex(ByVal Index As Integer, ByRef mCollecSmall As Collection)

        Dim XmlPath As String = "", BmpPath As String = ""

        Try
            If LoadToolBar.EspritApp Is Nothing Then Exit Sub
            ' Index 0 is not a valid host toolbar position, so nothing is added for it.
            If Index = 0 Then Exit Sub
            If mCollecSmall Is Nothing Then Exit Sub

            MyToolBar = LoadToolBar.EspritApp.ToolBars(Index)
            If MyToolBar Is Nothing Then Exit Sub

            If Index > 35 Then
                MyToolBarControl = MyToolBar.Item(1)
                If Not MyToolBarControl Is Nothing Then
                    Try
                        ' A failing GetBitmap is swallowed and XmlPath stays "", so an empty path
                        ' is stored and FillProperty later shows no image for it.
                        Call MyToolBarControl.GetBitmap(XmlPath, BmpPath)
                    Catch ex As Exception
                    End Try
                    mCollecSmall.Add(XmlPath)
                Else
                    mCollecSmall.Add(Nothing)
                End If
            Else

            End If
        Catch ex As Exception
        End Try
       
    End Sub

    ''' <summary>
    ''' Backs up the ini, then reads it into mCollecTBTemp (one Collection per entry) and rebuilds
    ''' mAddinCollect, mAddinCollectChild and the right list from it.
    ''' </summary>
    Private Sub loadAddinToolBar()
        Dim Index As Integer, i As Integer
        Try
            mAddinCollect = New Collection

            If LoadToolBar.EspritApp Is Nothing Then Exit Sub
            mAppPath = MainPath

            mCollecTBTemp = New Collection
            mAddinCollectChild = New Collection
            ' Disposed restores this copy when the user rejects the changes, so it has to be taken
            ' before any edit; it overwrites any earlier backup.
            File.Copy(mAppPath & "ToolBarAddin.ini", mAppPath & "ToolBarAddin.bak", True)
            Call ReadInitFile(mAppPath & "ToolBarAddin.ini", mCollecTBTemp)

            For Index = 1 To mCollecTBTemp.Count
                ' Field 1 holds the host toolbar index, or -1 for a separator. Val gives 0 for
                ' text that does not start with a number.
                i = CInt(Val(mCollecTBTemp.Item(Index).Item(1)))
                If Not i = -1 Then
                    MyToolBar = LoadToolBar.EspritApp.ToolBars(i)
                    ' When the lookup returns Nothing, the entry adds nothing to mAddinCollect,
                    ' mAddinCollectChild or the list.
                    If Not MyToolBar Is Nothing Then
                        mAddinCollect.Add(MyToolBar)
                        AddinToolBar.Items.Add(MyToolBar.Name)

                        ' Only six-field entries carry a child toolbar index, in field 5; every
                        ' other entry gets "None" as its child.
                        If mCollecTBTemp.Item(Index).Count = 6 Then
                            MyToolBar = Nothing
                            i = CInt(Val(mCollecTBTemp.Item(Index).Item(5)))
                            If Not i = -1 Then
                                Try
                                    MyToolBar = LoadToolBar.EspritApp.ToolBars(i)
                                Catch ex As Exception
                                End Try
                            End If
                            If Not MyToolBar Is Nothing Then
                                mAddinCollectChild.Add(MyToolBar.Name)
                            Else
                                mAddinCollectChild.Add("None")
                            End If

                        Else
                            mAddinCollectChild.Add("None")
                        End If
                    End If
                Else
                    ' Separator entries keep the collections and the list aligned by storing
                    ' Nothing, "None" and SeparatorString.
                    mAddinCollect.Add(Nothing)
                    mAddinCollectChild.Add("None")
                    AddinToolBar.Items.Add(SeparatorString)
                End If
            Next


            If AddinToolBar.Items.Count <> 0 Then
                AddinToolBar.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Replaces field IndCol of record Index. A VB Collection item cannot be assigned in place, so
    ''' the record is copied with the new value into a fresh Collection, the old record is removed
    ''' and the copy is put back at the same position. With 3 records and Index 3, removal leaves 2
    ''' and 3 &gt; 2, so the copy is appended; with Index 2 it goes before item 2. An IndCol beyond
    ''' the record's count changes nothing.
    ''' </summary>
    Private Sub UpdateCollection(ByRef mCollec As Collection, ByVal Index As Integer, ByVal IndCol As Integer, ByVal newVal As Object)

        Dim i As Integer
        Dim mNew As Collection
        Dim mToStock As Collection
        Try
            If mCollec Is Nothing Then Exit Sub
            If mCollec.Count = 0 Then Exit Sub
            mNew = New Collection
            mToStock = New Collection
            mToStock = mCollec.Item(Index)
            If mToStock Is Nothing Then Exit Sub
            For i = 1 To mToStock.Count
                If i = IndCol Then
                    mNew.Add(newVal)
                Else
                    mNew.Add(mToStock.Item(i))
                End If
            Next
            If mNew Is Nothing Then Exit Sub
            mCollec.Remove(Index)
            If Index > mCollec.Count Then
                mCollec.Add(mNew)
            Else
                mCollec.Add(mNew, , Index)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Does the same remove-and-reinsert for a flat collection of values such as
    ''' mAddinCollectChild, putting newVal at position Index.
    ''' </summary>
    Private Sub UpdateVariantCollection(ByRef mCollec As Collection, ByVal Index As Integer, ByVal newVal As Object)

        Try
            If mCollec Is Nothing Then Exit Sub
            If mCollec.Count = 0 Then Exit Sub
            Dim mSave As Object = mCollec.Item(Index)
            mCollec.Remove(Index)
            If Index > mCollec.Count Then
                mCollec.Add(newVal)
            Else
                mCollec.Add(newVal, , Index)
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the add-in toolbar in the host. It first clears the picture and resets
    ''' LastMachineMode to 0, then removes the toolbar at TBreference and recreates it through
    ''' CreateToolBarStructure and CreateToolBar. It is called after the ini has been written or
    ''' restored.
    ''' </summary>
    Private Sub ApplyChange()
        Try
            BmpPicture.Image = Nothing
            Call ClearPosition()
            LastMachineMode = 0
            Call LoadToolBar.EspritApp.ToolBars.Remove(TBreference)

            Call CreateToolBarStructure()
            Call CreateToolBar(ToolbarItem, False)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Shows the selected entry in the side controls. Inside this method the Boolean parameter
    ''' hides the ESPRITToolBar list control: True means Index is a left-list row, and False means a
    ''' 1-based item of the right-side collections.
    ''' </summary>
    Private Sub FillProperty(ByVal mCollect As Collection, ByVal Index As Long, ByVal ESPRITToolBar As Boolean)
        Dim sPath As String
        Dim bmpFilename As String
        Try
            If mCollect Is Nothing Then Exit Sub
            If mCollect.Count = 0 Then Exit Sub
            ' Image.FromFile keeps its file open until the image is disposed, so the old image is
            ' released before another is loaded or its file is overwritten.
            Dim oldImage As Drawing.Image = Me.BmpPicture.Image
            Me.BmpPicture.Image = Nothing
            If Not oldImage Is Nothing Then oldImage.Dispose()
            ' Index 0 is the separator row of the left list, or an unselected right list
            ' (SelectedIndex -1 plus 1).
            If Index = 0 Then

                Me.ComboMachineMode.Text = LoadToolBar.Strings("IDS_2")
                Me.ToolBarChild.Enabled = False
                Me.BmpPicture.Image = Nothing
                Exit Sub
            End If
            MyToolBar = mCollect.Item(Index)
            Me.DeleteToolBar.Enabled = True
            Me.MoveUp.Enabled = True
            Me.MoveDown.Enabled = True
            ' Host toolbars are read-only here: all edit controls are disabled and the mode shows
            ' IDS_2, which GetEnglishName maps to "All".
            If ESPRITToolBar = True Then
                Me.ComboMachineMode.Enabled = False
                Me.DeleteToolBar.Enabled = False
                Me.MoveUp.Enabled = False
                Me.MoveDown.Enabled = False
                Me.ToolBarChild.Enabled = False
                Me.ComboMachineMode.Text = LoadToolBar.Strings("IDS_2")
                Me.ToolBarChild.Text = LoadToolBar.Strings("IDS_1")

                ' Nothing or empty paths, as stored by GetBmpFromIndex, show no image.
                If Not mAvailableCollectBmp.Item(Index) Is Nothing And mAvailableCollectBmp.Item(Index) <> "" Then
                    Me.BmpPicture.Image = Drawing.Image.FromFile(CStr(mAvailableCollectBmp.Item(Index)))
                Else
                    Me.BmpPicture.Image = Nothing
                End If

            Else

                Me.ComboMachineMode.Enabled = True
                Me.ToolBarChild.Enabled = True
                ' Field 4 holds the English mode name written by GetEnglishName and serves as the
                ' key into Strings for the displayed text; the child name is looked up the same
                ' way.
                Me.ComboMachineMode.Text = LoadToolBar.Strings(CStr(mCollecTBTemp.Item(Index).Item(4)))
                Me.ToolBarChild.Text = LoadToolBar.Strings(CStr(mAddinCollectChild.Item(Index)))

                ' Only a separator record has "-1" in field 1; toolbar records hold an index or a
                ' name.
                If Val(mCollecTBTemp.Item(Index).Item(1)) = -1 Then
                    Me.BmpPicture.Image = Nothing
                    Me.ComboMachineMode.Text = LoadToolBar.Strings("IDS_2")
                    Me.ComboMachineMode.Enabled = False
                    Me.ToolBarChild.Enabled = False
                Else
                    ' Field 3 is a path relative to TempDir, such as \Images\Bmp5.bmp as built by
                    ' AddToolBar_Click.
                    sPath = LoadToolBar.EspritApp.TempDir & mCollecTBTemp.Item(Index).Item(3)
                    Me.BmpPicture.Image = Drawing.Image.FromFile(sPath)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Maps a localized mode string from the combo back to the English keyword stored in field 4.
    ''' Cases are tried in order, so if two Strings entries were equal the first would win;
    ''' unmatched text or an error gives "None".
    ''' </summary>
    Private Function GetEnglishName(ByVal ForeignName As String) As String

        Try
            Select Case ForeignName
                Case LoadToolBar.Strings("IDS_3")
                    GetEnglishName = "SolidTurn"
                Case LoadToolBar.Strings("IDS_4")
                    GetEnglishName = "SolidMill"
                Case LoadToolBar.Strings("IDS_5")
                    GetEnglishName = "SolidWire"
                Case LoadToolBar.Strings("IDS_6")
                    GetEnglishName = "SolidMill and SolidTurn"
                Case LoadToolBar.Strings("IDS_1")
                    GetEnglishName = "None"
                Case LoadToolBar.Strings("IDS_2")
                    GetEnglishName = "All"
                Case Else
                    GetEnglishName = "None"
            End Select

        Catch ex As Exception
            GetEnglishName = "None"
        End Try
    End Function

    '---------------------------------------------------------------------------


    Private Sub CustomizeAddin_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Stores the form position in the settings. If an edit is pending, asks (IDS_7) whether to
        ' keep it: Yes writes mCollecTBTemp to the ini, and No copies back the backup taken in
        ' loadAddinToolBar.
        Dim mResult As DialogResult

        Try
            GeneralModule.Settings.FormLeft = Left
            GeneralModule.Settings.FormTop = Top
            GeneralModule.Settings.Save()
            'update
            If NeedtoRestartTB = True Then
                mResult = MessageBox.Show(LoadToolBar.Strings("IDS_7"), Me.Text, MessageBoxButtons.YesNo)

                If mResult = Windows.Forms.DialogResult.Yes Then
                    Call SaveModifToFile(mAppPath & "ToolBarAddin.ini", mCollecTBTemp)
                Else
                    File.Copy(mAppPath & "ToolBarAddin.bak", mAppPath & "ToolBarAddin.ini", True)
                End If

                ' The rebuild still runs after No, because RefreshTB may already have applied
                ' edits that the restored backup now undoes.
                ApplyChange()
            End If

        Catch ex As Exception
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' The mode combo is filled first, then both lists, and NeedtoRestartTB is cleared last. Change
    ''' events raised while the lists are filled therefore cannot leave a change pending.
    ''' </summary>
    Private Sub CustomizeAddin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Call UpdateReference()
            Me.Top = GeneralModule.Settings.FormTop
            Me.Left = GeneralModule.Settings.FormLeft

            ComboMachineMode.Items.Add(LoadToolBar.Strings("IDS_2"))
            ComboMachineMode.Items.Add(LoadToolBar.Strings("IDS_4"))
            ComboMachineMode.Items.Add(LoadToolBar.Strings("IDS_3"))
            ComboMachineMode.Items.Add(LoadToolBar.Strings("IDS_5"))
            ComboMachineMode.Items.Add(LoadToolBar.Strings("IDS_6"))

            ' Index 1 is the IDS_4 entry, which GetEnglishName maps to "SolidMill". It is the mode
            ' given to newly added toolbars until the user picks another.
            ComboMachineMode.SelectedIndex = 1

            ' Cleared before filling, but the row-0 selection made in loadAddinToolBar sets it
            ' back to True through the right list's change handler.
            ListAddinSelected = False
            Call ListAvailableToolBar()
            Call loadAddinToolBar()
            NeedtoRestartTB = False
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Inserts the left-list selection into the right layout just below the selected row, or
    ''' appends it when nothing is selected, updating the three collections and the list together. A
    ''' record has four fields: id (index or name), name, bitmap path relative to TempDir, and
    ''' English mode.
    ''' </summary>
    Private Sub AddToolBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddToolBar.Click


        Dim ToInser(4) As Object
        Dim Index As Integer, IndexSelect As Integer, mTempCollec As Collection
        Dim StrTempBmp As String
        Try
            If mAddinCollect Is Nothing Then Exit Sub
            If mAvailableCollect Is Nothing Then Exit Sub
            If mAvailableCollect.Count = 0 Then Exit Sub
            If ESPRITToolBar.Items.Count = 0 Then Exit Sub
            mTempCollec = New Collection

            ' The row equal to TBreference is refused; any other choice marks the layout as
            ' changed.
            If Me.ESPRITToolBar.SelectedIndex = TBreference Then
                Exit Sub
            Else
                NeedtoRestartTB = True
            End If

            IndexSelect = AddinToolBar.SelectedIndex

            If Me.ESPRITToolBar.SelectedIndex = -1 Then
                Exit Sub

            ElseIf Me.ESPRITToolBar.SelectedIndex = 0 Then

                ' Separator record: "-1" marks it, its name and bitmap are "None", and its mode is
                ' "All".
                mTempCollec.Add("-1")
                mTempCollec.Add("None")
                mTempCollec.Add("None")
                mTempCollec.Add("All")

                If IndexSelect = -1 Then
                    mAddinCollect.Add(Nothing)
                    mAddinCollectChild.Add("None")
                    mCollecTBTemp.Add(mTempCollec)
                    AddinToolBar.Items.Add(SeparatorString)
                    ' Appending with no selection selects row 0, not the new row.
                    AddinToolBar.SelectedIndex = 0
                Else
                    ' Passing After:=IndexSelect+1 puts the new record right below the selected
                    ' one. With row 2 selected (item 3), the new record becomes item 4, which
                    ' matches list row 3 inserted next.
                    mCollecTBTemp.Add(mTempCollec, , , IndexSelect + 1)
                    mAddinCollectChild.Add("None", , , IndexSelect + 1)
                    mAddinCollect.Add(Nothing, , , IndexSelect + 1)
                    AddinToolBar.Items.Insert(IndexSelect + 1, SeparatorString)
                    AddinToolBar.SelectedIndex = IndexSelect + 1
                End If
            Else
                MyToolBar = mAvailableCollect.Item(Me.ESPRITToolBar.SelectedIndex)

                If Not MyToolBar Is Nothing Then
                    ' The path is relative to both TempDir and mAppPath and is numbered by
                    ' left-list row; row 40 gives \Images\Bmp40.bmp.
                    StrTempBmp = "\Images\Bmp" & Me.ESPRITToolBar.SelectedIndex & ".bmp"
                    ' Only rows above 35 need their bitmaps copied. The 16-pixel file from
                    ' mAvailableCollectBmp and the same path with "16.bmp" replaced by "32.bmp"
                    ' (saved as the _Large variant) each go into the app folder and into TempDir.
                    If Me.ESPRITToolBar.SelectedIndex > 35 Then
                        If Not Directory.Exists(mAppPath & "\Images\") Then
                            'Creation du repertoire
                            Directory.CreateDirectory(mAppPath & "\Images\")
                        End If
                        File.Copy(CStr(mAvailableCollectBmp.Item(Me.ESPRITToolBar.SelectedIndex)), mAppPath & StrTempBmp, True)
                        'On peut donc copier la bitmap recuperer avec ToolBarControl.GetBitmap()
                        File.Copy(CStr(mAvailableCollectBmp.Item(Me.ESPRITToolBar.SelectedIndex)), LoadToolBar.EspritApp.TempDir & StrTempBmp, True)
                        'On copie les bitmap 32 x 32 depuis le repertoire qui stockait les 32x32
                        File.Copy(Replace(CStr(mAvailableCollectBmp.Item(Me.ESPRITToolBar.SelectedIndex)), "16.bmp", "32.bmp"), mAppPath & Replace(StrTempBmp, ".bmp", "_Large.bmp"), True)
                        'On peut donc copier la bitmap recuperer avec ToolBarControl.GetBitmap()
                        File.Copy(Replace(CStr(mAvailableCollectBmp.Item(Me.ESPRITToolBar.SelectedIndex)), "16.bmp", "32.bmp"), LoadToolBar.EspritApp.TempDir & Replace(StrTempBmp, ".bmp", "_Large.bmp"), True)
                    End If

                    ' Field 1 stores the toolbar name for rows above 35 and the row number
                    ' otherwise.
                    If Me.ESPRITToolBar.SelectedIndex > 35 Then
                        mTempCollec.Add(MyToolBar.Name)
                    Else
                        mTempCollec.Add(Me.ESPRITToolBar.SelectedIndex)
                    End If

                    mTempCollec.Add(MyToolBar.Name)
                    mTempCollec.Add(StrTempBmp)
                    ' The mode is whatever the combo currently shows, translated to English.
                    mTempCollec.Add(GetEnglishName(Me.ComboMachineMode.Text))


                    If IndexSelect = -1 Then
                        mCollecTBTemp.Add(mTempCollec)
                        mAddinCollect.Add(mAvailableCollect.Item(Me.ESPRITToolBar.SelectedIndex))
                        mAddinCollectChild.Add("None")
                        AddinToolBar.Items.Add(MyToolBar.Name)
                        AddinToolBar.SelectedIndex = 0

                    Else
                        mCollecTBTemp.Add(mTempCollec, , , IndexSelect + 1)
                        mAddinCollect.Add(mAvailableCollect.Item(Me.ESPRITToolBar.SelectedIndex), , , IndexSelect + 1)
                        mAddinCollectChild.Add("None", , , IndexSelect + 1)

                        AddinToolBar.Items.Insert(IndexSelect + 1, MyToolBar.Name)
                        AddinToolBar.SelectedIndex = IndexSelect + 1
                    End If
                End If

            End If


        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Removes the selected row from the three collections (item SelectedIndex+1) and from the
    ''' list, then reselects the same row, or row 0 if the last row was removed. With 3 rows and row
    ''' 2 deleted, 2 &gt;= 2, so row 0 is selected.
    ''' </summary>
    Private Sub DeleteToolBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolBar.Click
        Dim Index As Integer

        Try
            If mAddinCollect Is Nothing Then Exit Sub
            If mAddinCollect.Count = 0 Then Exit Sub
            If AddinToolBar.Items.Count = 0 Then Exit Sub

            If AddinToolBar.SelectedIndex = -1 Then Exit Sub

            NeedtoRestartTB = True
            ' The collections are cut before the list, so SelectedIndex still points at the
            ' removed row.
            mAddinCollect.Remove(AddinToolBar.SelectedIndex + 1)
            mCollecTBTemp.Remove(AddinToolBar.SelectedIndex + 1)
            mAddinCollectChild.Remove(AddinToolBar.SelectedIndex + 1)

            Index = AddinToolBar.SelectedIndex

            AddinToolBar.Items.Remove(AddinToolBar.Items.Item(AddinToolBar.SelectedIndex))
            If Index >= AddinToolBar.Items.Count Then


                If Not AddinToolBar.Items.Count = 0 Then
                    AddinToolBar.SelectedIndex = 0
                End If
            Else
                AddinToolBar.SelectedIndex = Index
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Moves the selected record one row up, wrapping the top row to the bottom. The record is
    ''' copied into a new Collection, removed from all three collections and reinserted. The child
    ''' value kept is the text currently shown in ToolBarChild.
    ''' </summary>
    Private Sub MoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MoveUp.Click
        Dim ToInser(4) As Object
        Dim Index As Integer, IndexSelect As Integer, mTempCollec As Collection, mTempCollecStock As Collection
        Dim ChildTb As Object, i As Integer
        Try
            If mAddinCollect Is Nothing Then Exit Sub
            If mAddinCollect.Count = 0 Then Exit Sub
            If AddinToolBar.Items.Count = 0 Then Exit Sub
            If AddinToolBar.SelectedIndex = -1 Then Exit Sub
            NeedtoRestartTB = True
            IndexSelect = AddinToolBar.SelectedIndex
            mTempCollec = New Collection
            mTempCollecStock = New Collection
            MyToolBar = mAddinCollect.Item(IndexSelect + 1)
            ChildTb = ToolBarChild.Text
            mTempCollecStock = mCollecTBTemp.Item(IndexSelect + 1)
            If mTempCollecStock Is Nothing Then Exit Sub
            If mTempCollecStock.Count = 0 Then Exit Sub
            For i = 1 To mTempCollecStock.Count
                mTempCollec.Add(mTempCollecStock.Item(i))
            Next
            mCollecTBTemp.Remove(IndexSelect + 1)
            mAddinCollect.Remove(IndexSelect + 1)
            mAddinCollectChild.Remove(IndexSelect + 1)
            ' The top row wraps: the record is appended and its list row moves to the end.
            If IndexSelect = 0 Then
                mCollecTBTemp.Add(mTempCollec)
                mAddinCollect.Add(MyToolBar)
                mAddinCollectChild.Add(ChildTb)
                AddinToolBar.Items.Remove(AddinToolBar.Items(IndexSelect))
                ' The reinserted record's field 1 decides whether the list shows SeparatorString
                ' or the toolbar name.
                If Val(mCollecTBTemp.Item(mAddinCollect.Count).Item(1)) = -1 Then
                    AddinToolBar.Items.Add(SeparatorString)
                Else
                    AddinToolBar.Items.Add(MyToolBar.Name)

                End If

                AddinToolBar.SelectedIndex = AddinToolBar.Items.Count - 1
            Else
                ' Before:=IndexSelect places the record at item IndexSelect, which is list row
                ' IndexSelect-1. Moving row 2 (item 3) lands it at item 2, row 1.
                mCollecTBTemp.Add(mTempCollec, , IndexSelect)
                mAddinCollect.Add(MyToolBar, , IndexSelect)
                mAddinCollectChild.Add(ChildTb, , IndexSelect)
                AddinToolBar.Items.Remove(AddinToolBar.Items(IndexSelect))
                If Val(mCollecTBTemp.Item(IndexSelect).Item(1)) = -1 Then
                    AddinToolBar.Items.Insert(IndexSelect - 1, SeparatorString)
                Else
                    AddinToolBar.Items.Insert(IndexSelect - 1, MyToolBar.Name)
                End If

                AddinToolBar.SelectedIndex = IndexSelect - 1
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Mirrors MoveUp: moves the selected record one row down, wrapping the bottom row to the top.
    ''' </summary>
    Private Sub MoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MoveDown.Click
        Dim ToInser() As Object
        Dim Index As Integer, IndexSelect As Integer, mTempCollec As Collection, mTempCollecStock As Collection
        Dim ChildTb As Object, i As Integer
        Try
            If mAddinCollect Is Nothing Then Exit Sub
            If mAddinCollect.Count = 0 Then Exit Sub
            If AddinToolBar.Items.Count = 0 Then Exit Sub
            If AddinToolBar.SelectedIndex = -1 Then Exit Sub
            IndexSelect = AddinToolBar.SelectedIndex
            NeedtoRestartTB = True


            mTempCollec = New Collection
            mTempCollecStock = New Collection
            MyToolBar = mAddinCollect.Item(IndexSelect + 1)
            ChildTb = ToolBarChild.Text
            mTempCollecStock = mCollecTBTemp.Item(IndexSelect + 1)
            If mTempCollecStock Is Nothing Then Exit Sub
            If mTempCollecStock.Count = 0 Then Exit Sub
            For i = 1 To mTempCollecStock.Count
                mTempCollec.Add(mTempCollecStock.Item(i))
            Next
            mCollecTBTemp.Remove(IndexSelect + 1)
            mAddinCollect.Remove(IndexSelect + 1)
            mAddinCollectChild.Remove(IndexSelect + 1)

            ' Compared with the list count before the list row is removed, so this tests whether
            ' the last row was selected.
            If IndexSelect = AddinToolBar.Items.Count - 1 Then
                mCollecTBTemp.Add(mTempCollec, , 1)
                mAddinCollect.Add(MyToolBar, , 1)
                mAddinCollectChild.Add(ChildTb, , 1)
                AddinToolBar.Items.Remove(AddinToolBar.Items(IndexSelect))
                If Val(mCollecTBTemp.Item(1).Item(1)) = -1 Then
                    AddinToolBar.Items.Insert(0, SeparatorString)
                Else
                    AddinToolBar.Items.Insert(0, MyToolBar.Name)

                End If
                AddinToolBar.SelectedIndex = 0
            Else
                ' After the removal, item IndexSelect+1 is the former next record, and inserting
                ' after it gives item IndexSelect+2, list row IndexSelect+1. Moving row 1 (item 2)
                ' lands it at item 3, row 2.
                mCollecTBTemp.Add(mTempCollec, , , IndexSelect + 1)
                mAddinCollect.Add(MyToolBar, , , IndexSelect + 1)
                mAddinCollectChild.Add(ChildTb, , , IndexSelect + 1)
                AddinToolBar.Items.Remove(AddinToolBar.Items(IndexSelect))
                If Val(mCollecTBTemp.Item(IndexSelect + 2).Item(1)) = -1 Then
                    AddinToolBar.Items.Insert(IndexSelect + 1, SeparatorString)
                Else
                    AddinToolBar.Items.Insert(IndexSelect + 1, MyToolBar.Name)
                End If

                AddinToolBar.SelectedIndex = IndexSelect + 1
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes the current layout to the ini and rebuilds the toolbar at once, without closing.
    ''' NeedtoRestartTB stays True, so closing still asks, and answering No there restores the
    ''' backup taken at load.
    ''' </summary>
    Private Sub RefreshTB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshTB.Click
        Try
            NeedtoRestartTB = True
            SaveModifToFile(mAppPath & "ToolBarAddin.ini", mCollecTBTemp)
            ApplyChange()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user choose a new bitmap for the selected right-list entry. The chosen file is
    ''' copied under its own base name as name.bmp and name_Large.bmp into both TempDir\Images and
    ''' mAppPath\Images. Field 3 is then set to \Images\name.bmp and the preview is reloaded.
    ''' </summary>
    Private Sub BmpPicture_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BmpPicture.DoubleClick
        Dim BmpName As String
        Dim FileNameSave As String, BmpNameTemp As String
        Dim FileInfoTemp As FileInfo
        Try
            If ListAddinSelected = False Then Exit Sub

            If mAddinCollect Is Nothing Then Exit Sub
            If mAddinCollect.Count = 0 Then Exit Sub
            If AddinToolBar.Items.Count = 0 Then Exit Sub
            ' Separator rows have no bitmap to change.
            If AddinToolBar.Items(AddinToolBar.SelectedIndex) = SeparatorString Then Exit Sub

            BmpNameTemp = LoadToolBar.EspritApp.TempDir & mCollecTBTemp.Item(AddinToolBar.SelectedIndex + 1).Item(3)
            With CommonDialog1Open
                .FilterIndex = 1
                '"Ouvir un fichier Bitmap" = Open a Bmp file
                .Filter = LoadToolBar.Strings("IDS_14") & " (*.bmp)|*.bmp"
                .Title = LoadToolBar.Strings("IDS_15")
                .FileName = ""
                .ShowDialog()
                BmpName = .FileName
            End With

            ' FileName was cleared before the dialog, so cancelling leaves it empty and nothing is
            ' changed.
            If BmpName = "" Then Exit Sub

            FileInfoTemp = New FileInfo(BmpName)

            ' Strips the extension from the file name: C:\pics\drill.bmp gives drill.
            FileNameSave = FileInfoTemp.Name.Replace(FileInfoTemp.Extension, "")


            If Not Directory.Exists(mAppPath & "\Images\") Then
                'Creation du repertoire
                Directory.CreateDirectory(mAppPath & "\Images\")
            End If

            File.Copy(BmpName, LoadToolBar.EspritApp.TempDir & "\Images\" & FileNameSave & ".bmp", True)
            File.Copy(BmpName, mAppPath & "\Images\" & FileNameSave & ".bmp", True)
            File.Copy(BmpName, LoadToolBar.EspritApp.TempDir & "\Images\" & FileNameSave & "_Large.bmp", True)
            File.Copy(BmpName, mAppPath & "\Images\" & FileNameSave & "_Large.bmp", True)
            ' Field 3 changes only after all four copies succeed; a failed copy jumps to the Catch
            ' and leaves the record as it was.
            Call UpdateCollection(mCollecTBTemp, AddinToolBar.SelectedIndex + 1, 3, "\Images\" & FileNameSave & ".bmp")
            NeedtoRestartTB = True

            Call FillProperty(mAddinCollect, AddinToolBar.SelectedIndex + 1, False)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Selecting in the left list shows that host toolbar read-only and turns the right-side edits
    ''' off.
    ''' </summary>
    Private Sub ESPRITToolBar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ESPRITToolBar.SelectedIndexChanged
        Try
            ListAddinSelected = False
            If mAvailableCollect Is Nothing Then Exit Sub
            If mAvailableCollect.Count = 0 Then Exit Sub
            If ESPRITToolBar.Items.Count = 0 Then Exit Sub

            Call FillProperty(mAvailableCollect, ESPRITToolBar.SelectedIndex, True)
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Right-list row r maps to collection item r+1, and an empty selection reaches FillProperty as
    ''' 0.
    ''' </summary>
    Private Sub AddinToolBar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddinToolBar.SelectedIndexChanged
        Try
            ListAddinSelected = True
            If mAddinCollect Is Nothing Then Exit Sub
            If mAddinCollect.Count = 0 Then Exit Sub
            If AddinToolBar.Items.Count = 0 Then Exit Sub
            FillProperty(mAddinCollect, AddinToolBar.SelectedIndex + 1, False)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Stores the chosen mode, translated to English, in field 4 of the selected record.
    ''' </summary>
    Private Sub ComboMachineMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboMachineMode.SelectedIndexChanged
        Dim Tetsi As String = "", Toto As String = ""
        Try

            If ComboMachineMode.Items.Count = 0 Then Exit Sub


            If ListAddinSelected = False Then Exit Sub
            If mAddinCollect Is Nothing Then Exit Sub
            If mAddinCollect.Count = 0 Then Exit Sub
            If AddinToolBar.Items.Count = 0 Then Exit Sub
            If AddinToolBar.SelectedIndex = -1 Then Exit Sub
            ' Set before the text and separator checks, so those early exits still count as a
            ' change.
            NeedtoRestartTB = True
            ' Only the five mode strings loaded into the combo are stored. The matching English name
            ' goes into field 4.
            If Not ComboMachineMode.Text = LoadToolBar.Strings("IDS_4") And Not ComboMachineMode.Text = LoadToolBar.Strings("IDS_5") And Not ComboMachineMode.Text = LoadToolBar.Strings("IDS_2") And Not ComboMachineMode.Text = LoadToolBar.Strings("IDS_3") And Not ComboMachineMode.Text = LoadToolBar.Strings("IDS_6") Then Exit Sub
            If AddinToolBar.Items.Item(AddinToolBar.SelectedIndex) = SeparatorString Then Exit Sub
            ' Field 4 is rewritten by copy-and-reinsert, then the controls are refreshed from the
            ' updated record.
            Call UpdateCollection(mCollecTBTemp, AddinToolBar.SelectedIndex + 1, 4, GetEnglishName(ComboMachineMode.Text))
            Call FillProperty(mAddinCollect, AddinToolBar.SelectedIndex + 1, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the child toolbar of the selected record in mAddinCollectChild, storing the combo text
    ''' as shown.
    ''' </summary>
    Private Sub ToolBarChild_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBarChild.SelectedIndexChanged
        Dim Index As Integer
        Dim Tetsi As String = "", Toto As String = ""
        Try
            If LoadToolBar.EspritApp Is Nothing Then Exit Sub
            If mAddinCollect Is Nothing Then Exit Sub
            If mAddinCollect.Count = 0 Then Exit Sub
            If AddinToolBar.Items.Count = 0 Then Exit Sub
            If AddinToolBar.SelectedIndex = -1 Then Exit Sub
            If AddinToolBar.Items.Item(AddinToolBar.SelectedIndex) = SeparatorString Then Exit Sub

            NeedtoRestartTB = True
            ' The IDS_1 choice needs no toolbar lookup.
            If ToolBarChild.Text = LoadToolBar.Strings("IDS_1") Then
                Call UpdateVariantCollection(mAddinCollectChild, AddinToolBar.SelectedIndex + 1, ToolBarChild.Text)
                Call FillProperty(mAddinCollect, AddinToolBar.SelectedIndex + 1, False)
            Else
                ' FindIndexFromNAme turns the name into a host toolbar index; 0 or -1 means no
                ' match, and nothing is stored.
                Index = CInt(FindIndexFromNAme(Me.ToolBarChild.Text))

                If Index = 0 Or Index = -1 Then Exit Sub
                MyToolBar = LoadToolBar.EspritApp.ToolBars(Index)
                If MyToolBar Is Nothing Then Exit Sub
                ' A toolbar is never stored as its own child; picking the entry's own toolbar is
                ' ignored.
                If MyToolBar.Name = mAddinCollect.Item(AddinToolBar.SelectedIndex + 1).Name Then Exit Sub
                Call UpdateVariantCollection(mAddinCollectChild, AddinToolBar.SelectedIndex + 1, ToolBarChild.Text)
                Call FillProperty(mAddinCollect, AddinToolBar.SelectedIndex + 1, False)

            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub BmpPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BmpPicture.Click

    End Sub

    ''' <summary>
    ''' FakeExit is the form's CancelButton, so Esc also lands here. It ends the dialog; the
    ''' command that showed it then disposes it, which raises Disposed, which saves the position and
    ''' asks about pending changes. (Disposing the window inside its own modal loop takes the host's
    ''' main window down under Mono.)
    ''' </summary>
    Private Sub FakeExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FakeExit.Click
        Try
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub
End Class
