''' <summary>
''' Loads a fixed set of images and three status icons from resources embedded in the executing
''' assembly, all at once in the constructor, and hands them out through read-only properties. Most
''' images come from .ico resources that LoadIconBitmap turns into bitmaps. GlyphInfo is read
''' directly from a PNG stream, and the three icons are kept as Icon objects. Each property returns
''' the one object this instance holds, so disposing a returned image affects every other user of
''' it. Dispose releases every loaded object and sets its field to Nothing, so after Dispose every
''' property returns Nothing.
''' </summary>
Public Class Images
    Implements IDisposable

#Region "Images"
    Private m_Collapse As Image
    Private m_Expand As Image
    Private m_Folder As Image
    Private m_ViewStandard As Image
    ''' <summary>
    ''' Typed as Bitmap because it is built directly from a PNG stream, while the other images are
    ''' the Image values that LoadIconBitmap returns.
    ''' </summary>
    Private m_GlyphInfo As Bitmap
    Private m_CuttingTools As Image
    Private m_Turret As Image
    Private m_Station As Image
    Private m_DatabaseSelect As Image
    Private m_GetToolFromDB As Image

    ''' <summary>
    ''' Each property below returns the stored reference itself, not a copy, and the constructor has
    ''' already set it.
    ''' </summary>
    Public ReadOnly Property Collapse() As Image
        Get
            Collapse = m_Collapse
        End Get
    End Property

    Public ReadOnly Property Expand() As Image
        Get
            Expand = m_Expand
        End Get
    End Property

    Public ReadOnly Property Folder() As Image
        Get
            Folder = m_Folder
        End Get
    End Property

    Public ReadOnly Property ViewStandard() As Image
        Get
            ViewStandard = m_ViewStandard
        End Get
    End Property

    Public ReadOnly Property GlyphInfo() As Bitmap
        Get
            GlyphInfo = m_GlyphInfo
        End Get
    End Property

    Public ReadOnly Property CuttingTools() As Image
        Get
            CuttingTools = m_CuttingTools
        End Get
    End Property

    Public ReadOnly Property Turret() As Image
        Get
            Turret = m_Turret
        End Get
    End Property

    Public ReadOnly Property Station() As Image
        Get
            Station = m_Station
        End Get
    End Property

    Public ReadOnly Property DatabaseSelect() As Image
        Get
            DatabaseSelect = m_DatabaseSelect
        End Get
    End Property

    Public ReadOnly Property GetToolFromDB() As Image
        Get
            GetToolFromDB = m_GetToolFromDB
        End Get
    End Property

#End Region

#Region "Icons"

    ''' <summary>
    ''' These three stay as Icon objects rather than being converted to bitmaps, so consumers that
    ''' need an Icon can use them directly.
    ''' </summary>
    Private m_Warning As Icon
    Private m_Information As Icon
    Private m_Error As System.Drawing.Icon
    Public ReadOnly Property Warning() As Icon
        Get
            Warning = m_Warning
        End Get
    End Property

    Public ReadOnly Property Information() As Icon
        Get
            Information = m_Information
        End Get
    End Property

    Public ReadOnly Property [Error]() As Icon
        Get
            [Error] = m_Error
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Every resource name must match the manifest name of the embedded file exactly, including its
    ''' namespace prefix. For an unknown name GetManifestResourceStream returns Nothing, the Icon or
    ''' Bitmap constructor then throws, and the whole Images constructor fails.
    ''' </summary>
    Public Sub New()
        m_Collapse = LoadIconBitmap("ESPRIT.TechEditor.CollapseChevron.ico")
        m_Expand = LoadIconBitmap("ESPRIT.TechEditor.ExpandChevron.ico")
        m_Folder = LoadIconBitmap("ESPRIT.TechEditor.Folder.ico")
        m_ViewStandard = LoadIconBitmap("ESPRIT.TechEditor.ViewStandard.ico")
        ' The stream is not wrapped in Using here, because a Bitmap created from a stream needs
        ' that stream for as long as the bitmap is alive.
        m_GlyphInfo = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ESPRIT.TechEditor.GlyphInfo.png"))
        m_CuttingTools = LoadIconBitmap("ESPRIT.TechEditor.CuttingTools.ico")
        m_Turret = LoadIconBitmap("ESPRIT.TechEditor.Turret.ico")
        m_Station = LoadIconBitmap("ESPRIT.TechEditor.Station.ico")
        m_DatabaseSelect = LoadIconBitmap("ESPRIT.TechEditor.DatabaseSelect.ico")
        m_GetToolFromDB = LoadIconBitmap("ESPRIT.TechEditor.GetToolFromDB.ico")

        ' The event-log icons are loaded as Icon objects, with no conversion to bitmaps.
        m_Error = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ESPRIT.TechEditor.eventlogError.ico"))
        m_Information = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ESPRIT.TechEditor.eventlogInfo.ico"))
        m_Warning = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ESPRIT.TechEditor.eventlogWarn.ico"))
    End Sub

    ''' <summary>
    ''' ToBitmap produces a bitmap that is independent of the icon, so the stream and the Icon can
    ''' both be disposed when the Using blocks end. A Return inside a Using still runs that
    ''' disposal.
    ''' </summary>
    Private Shared Function LoadIconBitmap(ByVal name As String) As Image
        Using stream As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(name)
            Using ico As New Icon(stream)
                Return ico.ToBitmap()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Guards the cleanup so that a second call to Dispose does not release the objects again.
    ''' </summary>
    Private disposedValue As Boolean = False        ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Each field is checked for Nothing and cleared after disposal, so a repeated or partly
        ' finished cleanup never touches an object that was already released. The order does not
        ' matter, because the objects do not depend on each other.
        If Not Me.disposedValue Then
            If Not m_GlyphInfo Is Nothing Then
                m_GlyphInfo.Dispose()
                m_GlyphInfo = Nothing
            End If
            If Not m_CuttingTools Is Nothing Then
                m_CuttingTools.Dispose()
                m_CuttingTools = Nothing
            End If
            If Not m_Station Is Nothing Then
                m_Station.Dispose()
                m_Station = Nothing
            End If
            If Not m_Turret Is Nothing Then
                m_Turret.Dispose()
                m_Turret = Nothing
            End If
            If Not m_DatabaseSelect Is Nothing Then
                m_DatabaseSelect.Dispose()
                m_DatabaseSelect = Nothing
            End If
            If Not m_GetToolFromDB Is Nothing Then
                m_GetToolFromDB.Dispose()
                m_GetToolFromDB = Nothing
            End If
            If Not m_Error Is Nothing Then
                m_Error.Dispose()
                m_Error = Nothing
            End If
            If Not m_Information Is Nothing Then
                m_Information.Dispose()
                m_Information = Nothing
            End If
            If Not m_Warning Is Nothing Then
                m_Warning.Dispose()
                m_Warning = Nothing
            End If
            If Not m_Folder Is Nothing Then
                m_Folder.Dispose()
                m_Folder = Nothing
            End If
            If Not m_ViewStandard Is Nothing Then
                m_ViewStandard.Dispose()
                m_ViewStandard = Nothing
            End If
            If Not m_Collapse Is Nothing Then
                m_Collapse.Dispose()
                m_Collapse = Nothing
            End If
            If Not m_Expand Is Nothing Then
                m_Expand.Dispose()
                m_Expand = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben unter Dispose(ByVal disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
        ' Tells the runtime that no finalization is needed for this instance, because its
        ' resources have just been released.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
