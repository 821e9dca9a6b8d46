' Keeps settings and form placement for the current Windows user in the registry, under one key
' below HKEY_CURRENT_USER whose path the derived class passes to the constructor. Save and Restore
' walk the derived type's public fields and properties by reflection and store each under its
' member name, so a subclass only declares members. Form routines use the form's Name plus Top,
' Left, Height, Width or WindowState as value names. Every read goes through GetRegValue and every
' write through SetRegValue, which open and close the key on each call.
Imports Microsoft.Win32
Namespace IxriRia
Public MustInherit Class UserSettingsBase

    'Key Name: Root of the Registry Tree. ------------------------------- 
    Private mvarKeyName As String 'local copy
    ''' <summary>
    ''' The path is relative to HKEY_CURRENT_USER and is the only state the class keeps.
    ''' </summary>
    Protected Sub New(ByVal RootKeyName As String)
        MyBase.New()
        mvarKeyName = RootKeyName
    End Sub
#Region "Form Position Routines"


    ''' <summary>
    ''' Unlike LoadFormPositionEx this also applies the stored WindowState, turning Minimized into
    ''' Normal. A missing Top value makes GetRegValue return the -1 default, meaning nothing was
    ''' saved for this form, so the form is left untouched.
    ''' </summary>
    Public Sub LoadFormPosition(ByVal mForm As System.Windows.Forms.Form)
        ' Depricated! Use LoadFormPositionEx() for all cases
        If CType(GetRegValue(mForm.Name & "Top", -1), Integer) = -1 Then Exit Sub

        Dim ws As Windows.Forms.FormWindowState

        ws = CType(GetRegValue(mForm.Name & "WindowState", mForm.WindowState), FormWindowState)
        If ws = FormWindowState.Minimized Then ws = FormWindowState.Normal
        '----------------------------------------------------------------------- 
        mForm.SuspendLayout()
        mForm.WindowState = ws

        ' Bounds are applied only in Normal state, matching SaveFormPosition, which records them
        ' only then.
        If ws = FormWindowState.Normal Then
            ' Each value has its own Try, so a stored value that fails to convert skips only that
            ' coordinate; the current value is the default, so a missing entry changes nothing.
            Try
                mForm.Top = CType(GetRegValue(mForm.Name & "Top", mForm.Top), Integer)
            Catch ex As Exception

            End Try
            Try
                mForm.Left = CType(GetRegValue(mForm.Name & "Left", mForm.Left), Integer)
            Catch ex As Exception
            End Try
            ' Only sizable forms get a stored size; fixed-border forms keep their designed Height
            ' and Width.
            If mForm.FormBorderStyle = FormBorderStyle.Sizable Or mForm.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                Try
                    mForm.Height = CType(GetRegValue(mForm.Name & "Height", mForm.Height), Integer)
                Catch ex As Exception

                End Try
                Try
                    mForm.Width = CType(GetRegValue(mForm.Name & "Width", mForm.Width), Integer)
                Catch ex As Exception

                End Try
            End If
        End If

        ' The early Exit Sub comes before SuspendLayout, so no path leaves layout suspended.
        mForm.ResumeLayout()
        '----------------------------------------------------------------------- 
    End Sub

    ''' <summary>
    ''' The stored WindowState is read only to decide whether bounds apply and is never assigned to
    ''' the form; e.g. a stored 2 (Maximized) skips all bounds and the form keeps its current state.
    ''' </summary>
    Public Sub LoadFormPositionEx(ByVal mForm As System.Windows.Forms.Form)
        If CType(GetRegValue(mForm.Name & "Top", -1), Integer) = -1 Then Exit Sub

        Dim ws As Windows.Forms.FormWindowState

        ws = CType(GetRegValue(mForm.Name & "WindowState", mForm.WindowState), FormWindowState)
        '----------------------------------------------------------------------- 
        mForm.SuspendLayout()


        If ws = FormWindowState.Normal Then
            Try
                mForm.Top = CType(GetRegValue(mForm.Name & "Top", mForm.Top), Integer)
            Catch ex As Exception

            End Try
            Try
                mForm.Left = CType(GetRegValue(mForm.Name & "Left", mForm.Left), Integer)
            Catch ex As Exception
            End Try
            If mForm.FormBorderStyle = FormBorderStyle.Sizable Or mForm.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                Try
                    mForm.Height = CType(GetRegValue(mForm.Name & "Height", mForm.Height), Integer)
                Catch ex As Exception

                End Try
                Try
                    mForm.Width = CType(GetRegValue(mForm.Name & "Width", mForm.Width), Integer)
                Catch ex As Exception

                End Try
            End If
        End If

        mForm.ResumeLayout()
        '----------------------------------------------------------------------- 
    End Sub

    ''' <summary>
    ''' Bounds are written only while Normal, so saving a maximized form keeps the last Normal
    ''' bounds for the next load; WindowState is written every time as its Integer value.
    ''' </summary>
    Public Sub SaveFormPosition(ByVal mForm As System.Windows.Forms.Form)

        If mForm.WindowState = FormWindowState.Normal Then

            SetRegValue(mForm.Name & "Top", mForm.Top)
            SetRegValue(mForm.Name & "Left", mForm.Left)
            If mForm.FormBorderStyle = FormBorderStyle.Sizable Or mForm.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                SetRegValue(mForm.Name & "Height", mForm.Height)
                SetRegValue(mForm.Name & "Width", mForm.Width)
            End If
        End If
        SetRegValue(mForm.Name & "WindowState", CType(mForm.WindowState, Integer))
    End Sub


#End Region
#Region "Main Sub's"

#Region "Save Settings"

    ''' <summary>
    ''' Public fields come first, then writable properties, each written under its member name. A
    ''' member that throws is skipped, and nothing is ever deleted, so values of members no longer
    ''' declared stay in the key.
    ''' </summary>
    Public Sub Save()
        Dim ps As System.Reflection.PropertyInfo
        Dim fi As System.Reflection.FieldInfo

        Dim T As System.Type = Me.GetType
        For Each fi In T.GetFields()
            Try
                If fi.IsPublic Then

                    Select Case System.Type.GetTypeCode(fi.FieldType)
                        ' Booleans go in as Integers, True as -1 and False as 0, which Restore
                        ' turns back with CBool.
                        Case TypeCode.Boolean : SetRegValue(fi.Name, CInt(fi.GetValue(Me))) : Continue For
                        ' RegistryKey.SetValue keeps Int32 as a number but writes other types,
                        ' such as this Double, as their text, which Restore parses back.
                        Case TypeCode.Double : SetRegValue(fi.Name, CDbl(fi.GetValue(Me))) : Continue For
                        Case TypeCode.Int16 : SetRegValue(fi.Name, CShort(fi.GetValue(Me))) : Continue For
                        Case TypeCode.Int32 : SetRegValue(fi.Name, CInt(fi.GetValue(Me))) : Continue For
                        Case TypeCode.Int64 : SetRegValue(fi.Name, CLng(fi.GetValue(Me))) : Continue For
                        Case TypeCode.Single : SetRegValue(fi.Name, CSng(fi.GetValue(Me))) : Continue For
                        Case TypeCode.String : SetRegValue(fi.Name, CStr(fi.GetValue(Me))) : Continue For
                        ' Among object types only System.Drawing.Color is written, matched by
                        ' lower-cased full name and stored as its ARGB integer, e.g. Color.Red as
                        ' -65536; other object-typed members are not stored.
                        Case TypeCode.Object ' Possible Color
                            Select Case LCase(fi.FieldType.FullName)
                                Case "system.drawing.color" : Dim c As Color = CType(fi.GetValue(Me), System.Drawing.Color) : SetRegValue(fi.Name, c.ToArgb()) : Continue For
                            End Select
                        Case Else ' Save All other objects 
                            SetRegValue(fi.Name, fi.GetValue(Me))
                    End Select
                End If
            Catch ex As Exception

            End Try
        Next

        ' Only CanWrite is checked here, so read-only properties are never stored.
        For Each ps In T.GetProperties()
            If ps.CanWrite Then
                Try

                    Select Case System.Type.GetTypeCode(ps.PropertyType)
                        Case TypeCode.Boolean : SetRegValue(ps.Name, CInt(ps.GetValue(Me, Nothing))) : Continue For
                        Case TypeCode.Double : SetRegValue(ps.Name, CDbl(ps.GetValue(Me, Nothing))) : Continue For
                        Case TypeCode.Int16 : SetRegValue(ps.Name, CShort(ps.GetValue(Me, Nothing))) : Continue For
                        Case TypeCode.Int32 : SetRegValue(ps.Name, CInt(ps.GetValue(Me, Nothing))) : Continue For
                        Case TypeCode.Int64 : SetRegValue(ps.Name, CLng(ps.GetValue(Me, Nothing))) : Continue For
                        Case TypeCode.Single : SetRegValue(ps.Name, CSng(ps.GetValue(Me, Nothing))) : Continue For
                        Case TypeCode.String : SetRegValue(ps.Name, CStr(ps.GetValue(Me, Nothing))) : Continue For
                        Case TypeCode.Object ' Possible Color
                            Select Case LCase(ps.PropertyType.FullName)
                                Case "system.drawing.color" : Dim c As Color = CType(ps.GetValue(Me, Nothing), System.Drawing.Color) : SetRegValue(ps.Name, c.ToArgb()) : Continue For
                            End Select
                        Case Else ' Save All other objects 
                            SetRegValue(ps.Name, ps.GetValue(Me, Nothing))
                    End Select

                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

#End Region

#Region "Restore"
    ''' <summary>
    ''' Each member's current value is passed as the default, so a member with no stored value is
    ''' assigned its own value again. Conversion failures are caught per member and leave that
    ''' member as it was.
    ''' </summary>
    Public Sub Restore()
        Dim p As System.Reflection.PropertyInfo
        Dim f As System.Reflection.FieldInfo

        Dim T As Type = Me.GetType
        Dim v As Object
        For Each f In T.GetFields()
            If f.IsPublic Then
                Try
                    v = GetRegValue(f.Name, f.GetValue(Me))
                    ' v is Nothing only when nothing is stored and the member itself is Nothing,
                    ' such as an unset String field.
                    If Not v Is Nothing Then
                        Select Case System.Type.GetTypeCode(f.FieldType)
                            Case TypeCode.Boolean : f.SetValue(Me, CBool(v))
                            ' Values stored as text, like Doubles, are parsed here with the
                            ' current culture's number format.
                            Case TypeCode.Double : f.SetValue(Me, CDbl(v))
                            Case TypeCode.Int16 : f.SetValue(Me, CShort(v))
                            Case TypeCode.Int32 : f.SetValue(Me, CInt(v))
                            Case TypeCode.Int64 : f.SetValue(Me, CLng(v))
                            Case TypeCode.Single : f.SetValue(Me, CSng(v))
                            Case TypeCode.String : f.SetValue(Me, CStr(v))
                            Case TypeCode.Object
                                Select Case LCase(f.FieldType.FullName)
                                    ' A stored ARGB integer becomes a Color again, e.g. -65536
                                    ' gives opaque red.
                                    Case "system.drawing.color" : f.SetValue(Me, Color.FromArgb(CInt(v)))
                                End Select
                            Case Else : f.SetValue(Me, Convert.ChangeType(v, f.FieldType))
                        End Select
                    End If
                Catch ex As Exception

                End Try
            End If
        Next


        Dim S As String

        For Each p In T.GetProperties()
            If p.CanRead And p.PropertyType.IsPublic Then

                Try
                    v = GetRegValue(p.Name, p.GetValue(Me, Nothing))
                    If Not v Is Nothing Then
                        Select Case System.Type.GetTypeCode(p.PropertyType)
                            Case TypeCode.Boolean : p.SetValue(Me, CBool(v), Nothing)
                            Case TypeCode.Double : p.SetValue(Me, CDbl(v), Nothing)
                            Case TypeCode.Int16 : p.SetValue(Me, CShort(v), Nothing)
                            Case TypeCode.Int32 : p.SetValue(Me, CInt(v), Nothing)
                            Case TypeCode.Int64 : p.SetValue(Me, CLng(v), Nothing)
                            Case TypeCode.Single : p.SetValue(Me, CSng(v), Nothing)
                            Case TypeCode.String : p.SetValue(Me, CStr(v), Nothing)
                            Case TypeCode.Object
                                Select Case LCase(p.PropertyType.FullName)
                                    Case "system.drawing.color"
                                        ' v is an Int32 when a value was stored, or the property's
                                        ' own Color when not; the runtime type name picks the
                                        ' conversion, and any other type leaves the property
                                        ' unchanged.
                                        S = v.GetType.ToString
                                        If S = "System.Int32" Then
                                            Try
                                                p.SetValue(Me, Color.FromArgb(CInt(v)), Nothing)
                                                Continue For
                                            Catch
                                            End Try

                                        Else
                                            If S = "System.Drawing.Color" Then
                                                Try
                                                    p.SetValue(Me, CType(v, Color), Nothing)
                                                    Continue For
                                                Catch
                                                End Try
                                            End If
                                        End If
                                End Select
                            Case Else : p.SetValue(Me, Convert.ChangeType(v, p.PropertyType), Nothing)
                        End Select
                    End If

                Catch ex As Exception

                End Try
            End If
        Next
    End Sub
#End Region

#End Region

#Region "Get/Set values to Registry"
    'Return a value from the Users section of the registry: 
    Protected Function GetRegValue(ByVal ValueName As String, ByVal RetDefault As Object) As Object
        Dim o As Object
        ' OpenSubKey opens read-only and gives Nothing until the key exists, e.g. before the first
        ' Save, so RetDefault is returned.
        Dim rkTemp As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(mvarKeyName)
        If Not rkTemp Is Nothing Then
            Try
                o = rkTemp.GetValue(ValueName)
            Catch ex As Exception
                Return New Object
            Finally
                ' The Finally closes the key on every path, including the Return inside the Catch.
                rkTemp.Close()
                rkTemp = Nothing
            End Try
            ' A missing value name gives Nothing from GetValue, which also falls back to
            ' RetDefault.
            If o Is Nothing Then
                Return RetDefault
            End If
            Return o
        Else : Return RetDefault
        End If
    End Function
    'Store a value in the Users section of the Registry:
    Protected Sub SetRegValue(ByVal ValueName As String, ByVal Value As Object)
        ' Nothing is never written, so a member set to Nothing keeps its earlier stored value,
        ' which Restore brings back.
        If Value Is Nothing Then Exit Sub
        ' CreateSubKey opens the key for writing, creating it on the first write; write errors are
        ' ignored.
        Dim rkTemp As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(mvarKeyName)
        If Not rkTemp Is Nothing Then
            Try
                rkTemp.SetValue(ValueName, Value)
            Catch ex As Exception
            Finally
                rkTemp.Close()
                rkTemp = Nothing
            End Try
        End If
    End Sub
#End Region

End Class
End Namespace
