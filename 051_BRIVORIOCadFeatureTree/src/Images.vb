' Loads each embedded .ico resource of the executing assembly into a table keyed by name, once,
' when the object is built. Images are then handed out by name, with the 'Unknown' image as the
' fallback. Two more overloads turn a CAD file source plus either a file status or an assembly
' flag into a key name, then use the name lookup, so all three share one fallback. The table owns
' the bitmaps: Dispose disposes them all and drops the table, and no lookup may be made after
' that.
Imports System.Drawing
Imports System.IO

Friend Class Images
    Implements IDisposable

    ''' <summary>
    ''' Maps a key name (the resource name without the assembly prefix and the extension) to its
    ''' Image. Entries are added only in the constructor.
    ''' </summary>
    Private m_ImageTable As Hashtable

    Friend Sub New()

        m_ImageTable = New Hashtable()

        Dim Files() As String = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceNames()
        Dim Keyname As String
        Dim str As Stream
        Dim img As Image

        ' Loop through each embedded resource...
        For Each Keyname In Files
            ' Only icon resources are loaded...
            If LCase(Path.GetExtension(Keyname)) = ".ico" Then
                ' A failed stream or bitmap is swallowed and that resource is skipped. So is a
                ' second resource that reduces to a key already present, because Hashtable.Add
                ' throws on duplicates, so the first image loaded keeps the key.
                Try
                    ' Create a resource stream for the image...
                    str = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(Keyname)
                    ' Create an image object for the image...
                    img = New Bitmap(str)
                    ' Add the image to the image table...
                    m_ImageTable.Add(GetImageKeyName(Keyname), img)
                Catch ex As Exception

                End Try

            End If
        Next Keyname

    End Sub


    ''' <summary>
    ''' A name not in the table returns the 'Unknown' entry. If that entry is absent too, the
    ''' Hashtable indexer gives Nothing, so callers can receive Nothing. Calling this after Dispose
    ''' fails, because the table is then Nothing.
    ''' </summary>
    Default Friend ReadOnly Property Item(ByVal Name As String) As Image
        Get
            If m_ImageTable.ContainsKey(Name) Then
                Return CType(m_ImageTable(Name), Image)
            Else
                Return CType(m_ImageTable("Unknown"), Image)
            End If
        End Get
    End Property

    Default Friend ReadOnly Property Item(ByVal FileType As Constants.CadFileSource,
                                     ByVal Status As EspritConstants.espCadFileStatus) As Image
        Get

            Dim Name As String = ""
            ' Any source other than the three named ones, CoreTech included, maps to the CT_File
            ' key.
            Select Case FileType
                Case Constants.CadFileSource.SolidEdge : Name = "SE_File"
                Case Constants.CadFileSource.SolidWorks : Name = "SW_File"
                Case Constants.CadFileSource.Inventor : Name = "Inv_File"
                Case Else : Name = "CT_File"
            End Select

            ' Status values 3, 2 and 0 replace the file-type key with a status key, so the status
            ' image takes priority over the file image. Any other status keeps the file-type key.
            Select Case Status
                Case CType(3, EspritConstants.espCadFileStatus) : Name = "FileStatusMissing"
                Case CType(2, EspritConstants.espCadFileStatus) : Name = "FileStatusModified"
                Case CType(0, EspritConstants.espCadFileStatus) : Name = "FileStatusUnknown"
            End Select

            Return Me.Item(Name)
        End Get
    End Property

    Default Friend ReadOnly Property Item(ByVal FileType As Constants.CadFileSource,
                                     ByVal IsAssembly As Boolean) As Image
        Get

            Dim Name As String = ""
            ' Unlike the status overload, a source not listed here leaves Name empty, and the name
            ' lookup then decides which image comes back.
            If IsAssembly Then
                Select Case FileType
                    Case Constants.CadFileSource.SolidEdge : Name = "SE_FileAssembly"
                    Case Constants.CadFileSource.SolidWorks : Name = "SW_FileAssembly"
                    Case Constants.CadFileSource.Inventor : Name = "Inv_FileAssembly"
                    Case Constants.CadFileSource.CoreTech : Name = "CT_FileAssembly"
                    Case Else
                End Select
            Else
                Select Case FileType
                    Case Constants.CadFileSource.SolidEdge : Name = "SE_File"
                    Case Constants.CadFileSource.SolidWorks : Name = "SW_File"
                    Case Constants.CadFileSource.Inventor : Name = "Inv_File"
                    Case Constants.CadFileSource.CoreTech : Name = "CT_File"
                    Case Else
                End Select
            End If

            Return Me.Item(Name)
        End Get
    End Property


    ''' <summary>
    ''' Example: if the executing assembly is named Asm, 'Asm.SE_File.ico' becomes 'SE_File.ico' and
    ''' then 'SE_File'. Replace removes every occurrence of the text, not only a leading prefix.
    ''' </summary>
    Private Function GetImageKeyName(ByVal Name As String) As String
        Dim str As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString()
        Name = Replace(Name, str & ".", "")
        Name = Replace(Name, Path.GetExtension(Name), "")
        Return Name
    End Function

#Region "Destructors"

    Private disposedValue As Boolean = False        ' To detect redundant calls


    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue turns repeat calls into no-ops. Without it, a second call would loop over
        ' a table that is already Nothing.
        If Not Me.disposedValue Then
            ' Free other state (managed objects).

            ' Clear the collection of values from the images list.
            For Each i As Image In m_ImageTable.Values
                i.Dispose()
            Next

            m_ImageTable.Clear()
            m_ImageTable = Nothing

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
