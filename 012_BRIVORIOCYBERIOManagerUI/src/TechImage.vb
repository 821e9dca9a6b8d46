' Caches one image per technology type, so each image is loaded through
' Utilities.GetTechnologyImage at most once and then reused. The default Item property is the only
' way entries are added: on a miss it loads the image, wraps it with its type in a TechImage,
' stores it and returns it, while a failed or empty load stores nothing and returns Nothing.
' Dispose releases every cached image, so TechImage objects handed out earlier must not be used
' afterwards.
Imports BRIVORIO.CYBERIOManagerUI.Data
Imports BRIVORIO.CYBERIOManagerUI.Data.DBTch
Class TechnologyImages

    Implements IDisposable
    ''' <summary>
    ''' Maps the integer technology type to its TechImage; filled lazily by Item and emptied of
    ''' images by Dispose.
    ''' </summary>
    Private m_images As Hashtable

    Friend Sub New()
        m_images = New Hashtable
    End Sub

    Default Friend ReadOnly Property Item(ByVal TechType As Integer) As TechImage
        Get
            ' On a hit, the stored instance comes back: after a first read of type 3 loads and
            ' stores it, a second read of type 3 returns that same TechImage without calling the
            ' loader.
            If m_images.ContainsKey(TechType) Then
                Return CType(m_images(TechType), TechImage)
            Else

                Dim img As System.Drawing.Image = Nothing
                ' Any exception from the loader is swallowed and leaves img as Nothing, so the
                ' lookup returns Nothing; such misses are not stored, so the load is tried again
                ' on the next read.
                Try

                    img = Utilities.GetTechnologyImage(CType(TechType, EspritConstants.espTechnologyType))

                Catch ex As Exception
                    ' do nothing
                End Try


                If img IsNot Nothing Then
                    Dim tech As New TechImage(img, TechType)
                    m_images.Add(TechType, tech)
                    Return tech
                Else
                    Return Nothing
                End If
            End If

        End Get
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' Redundante Aufrufe ermitteln

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag makes a repeated Dispose call a no-op instead of disposing the images a second
        ' time.
        If Not Me.disposedValue Then
            Dim img As TechImage
            Dim enumerator As System.Collections.IDictionaryEnumerator = m_images.GetEnumerator
            While enumerator.MoveNext

                img = CType(enumerator.Value, TechImage)
                ' Frees the image's resources and then drops the reference, so every cached
                ' TechImage keeps its entry but no longer has a usable image.
                img.Image.Dispose()
                img.Image = Nothing

            End While
        End If
        Me.disposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um die dispose-Methode richtig zu implementieren.
    ' Den folgenden Code nicht ändern; fügen Sie den Bereinigungscode in dispose ein (oben).
    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Diesen Code nicht ändern. Fügen Sie oben in dispose(ByVal disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

Class TechImage
    Friend Sub New(ByVal oImage As System.Drawing.Image, ByVal TechType As Integer)
        m_Image = oImage
        m_TechType = TechType
    End Sub

    Private m_TechType As Integer
    Friend Property TechType() As Integer
        Get
            Return m_TechType
        End Get
        Set(ByVal Value As Integer)
            m_TechType = Value

        End Set
    End Property

    Private m_Image As System.Drawing.Image
    Friend Property Image() As System.Drawing.Image
        Get
            Return m_Image
        End Get
        Set(ByVal Value As System.Drawing.Image)
            m_Image = Value

        End Set
    End Property
End Class
