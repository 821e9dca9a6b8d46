' Builds and owns the add-in's images at construction: one ToolImage per technology type that the
' technology utility reports as a tool, plus seven named icons read from resources embedded in
' this assembly. Callers look up a tool picture by technology type through Item, or read the fixed
' icons through the read-only properties. AddInApplication creates this object lazily on first use
' and disposes it, and Dispose here frees every bitmap it made.
Option Explicit On
Option Strict On
Option Compare Binary

Public Class AppImages
    Inherits List(Of ToolImage)
    Implements IDisposable
    ''' <summary>
    ''' Fixed icons filled by LoadResourceBitmap in New; any of them can still be Nothing, which is
    ''' why Dispose checks each one.
    ''' </summary>
    Private m_DatabaseLinkGood As Image
    Private m_FolderOpen As Image
    Private m_FolderClosed As Image
    Private m_DatabaseLinkBad As Image
    Private m_DatabaseNoLink As Image
    Private m_turret As Image
    Private m_Station As Image

    ''' <summary>
    ''' Walks every value of espTechnologyType and skips those IsTool rejects, so list order follows
    ''' the enum's value order and non-tool types get no entry.
    ''' </summary>
    Friend Sub New()
        Dim TechUtil As ValvaFen.TechnologyUtility = New ValvaFen.TechnologyUtilityClass
        For Each toolType As EspritConstants.espTechnologyType In System.Enum.GetValues(GetType(EspritConstants.espTechnologyType))
            If TechUtil.IsTool(toolType) Then
                Me.Add(New ToolImage(GetToolImage(toolType), toolType))
            End If
        Next
        ' The seven loads share one Try, so the first resource that fails to load stops the rest:
        ' icons loaded before it are kept, later ones stay Nothing, and the exception is dropped.
        Try
            m_DatabaseNoLink = LoadResourceBitmap("ESPRIT.ToolTab.nodatabaselink.ico")
            m_DatabaseLinkBad = LoadResourceBitmap("ESPRIT.ToolTab.databaselinkbad.ico")
            m_DatabaseLinkGood = LoadResourceBitmap("ESPRIT.ToolTab.databaselinkgood.ico")
            m_Station = LoadResourceBitmap("ESPRIT.ToolTab.station.ico")
            m_turret = LoadResourceBitmap("ESPRIT.ToolTab.turret.ico")
            m_FolderOpen = LoadResourceBitmap("ESPRIT.ToolTab.folderopen.ico")
            m_FolderClosed = LoadResourceBitmap("ESPRIT.ToolTab.folderclosed.ico")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Asks the utility for the 16-pixel icon of the given type and turns the returned picture
    ''' handle into a .NET Icon, then copies it into a Bitmap.
    ''' </summary>
    Private Function GetToolImage(ByVal TechType As EspritConstants.espTechnologyType) As Image
        Dim TechUtil As ValvaFen.TechnologyUtility = New ValvaFen.TechnologyUtilityClass
        'get the pic form the utility
        Dim pciDisp As stdole.IPictureDisp = TechUtil.Icon(TechType, False, 16)
        ' A picture without a 32-bit handle (a 64-bit host) gets a blank image.
        If pciDisp.Handle = 0 Then Return New Bitmap(16, 16)
        'get the icon from the handle
        Dim icn As Icon = Icon.FromHandle(New IntPtr(pciDisp.Handle))
        'release the utility
        TechUtil = Nothing
        'return the icon as bitmap
        Return icn.ToBitmap
    End Function

    ''' <summary>
    ''' Opens the named manifest resource in this assembly and copies the icon into a new Bitmap;
    ''' the stream and Icon are disposed on return, while the bitmap lives on. A name that is not
    ''' found makes the Icon construction throw.
    ''' </summary>
    Private Shared Function LoadResourceBitmap(ByVal resourceName As String) As Image
        Using s As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(resourceName)
            Using icn As New Icon(s)
                Return icn.ToBitmap
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Linear search returning the first entry with a matching type, or Nothing for a type that was
    ''' not added (for example one IsTool rejected).
    ''' </summary>
    Public Overloads Function Item(ByVal TechType As EspritConstants.espTechnologyType) As ToolImage
        For Each img As ToolImage In Me
            If img.TechnologyType = TechType Then
                Return img
            End If
        Next
        Return Nothing
    End Function
#Region " Properties "
    Public ReadOnly Property DatabaseLinkGood() As Image
        Get
            Return m_DatabaseLinkGood
        End Get
    End Property
    Public ReadOnly Property FolderOpen() As Image
        Get
            Return m_FolderOpen
        End Get
    End Property
    Public ReadOnly Property FolderClosed() As Image
        Get
            Return m_FolderClosed
        End Get
    End Property
    Public ReadOnly Property DatabaseLinkBad() As Image
        Get
            Return m_DatabaseLinkBad
        End Get
    End Property
    Public ReadOnly Property DatabaseNoLink() As Image
        Get
            Return m_DatabaseNoLink
        End Get
    End Property
    Public ReadOnly Property Turret() As Image
        Get
            Return m_turret
        End Get
    End Property
    Public ReadOnly Property Station() As Image
        Get
            Return m_Station
        End Get
    End Property
#End Region
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Disposes each list image and each fixed icon that loaded; the flag set below makes later
        ' calls do nothing. Entries are not removed, so their images must not be used after this.
        If Not Me.disposedValue Then
            For Each img As ToolImage In Me
                img.Image.Dispose()
            Next
            If m_DatabaseNoLink IsNot Nothing Then m_DatabaseNoLink.Dispose()
            If m_DatabaseLinkBad IsNot Nothing Then m_DatabaseLinkBad.Dispose()
            If m_DatabaseLinkGood IsNot Nothing Then m_DatabaseLinkGood.Dispose()
            If m_Station IsNot Nothing Then m_Station.Dispose()
            If m_turret IsNot Nothing Then m_turret.Dispose()
            If m_FolderOpen IsNot Nothing Then m_FolderOpen.Dispose()
            If m_FolderClosed IsNot Nothing Then m_FolderClosed.Dispose()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' Pairs an image with the technology type it was made for; both are set once in the constructor.
''' </summary>
Public Class ToolImage
    Private m_Image As Image
    Private m_TechnologyType As EspritConstants.espTechnologyType
    Public Sub New(ByVal im As Image, ByVal TechType As EspritConstants.espTechnologyType)
        MyBase.New()
        m_Image = im
        m_TechnologyType = TechType
    End Sub

    Public ReadOnly Property Image() As Image
        Get
            Return m_Image
        End Get
    End Property

    Public ReadOnly Property TechnologyType() As EspritConstants.espTechnologyType
        Get
            Return m_TechnologyType
        End Get
    End Property
End Class
