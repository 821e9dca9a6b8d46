' Serves bitmaps embedded in the executing assembly through one shared instance, decoding a fresh
' Image from the manifest resource stream on every property read. The instance is created when the
' type is first used and its constructor only records the assembly, so resources are looked up at
' read time by their full manifest names. Disposal releases the four variocut image fields,
' guarded so repeated calls do nothing more.
Imports System.Reflection

Public NotInheritable Class ResourceService
    Implements IDisposable

    Private Shared ReadOnly _instance As New ResourceService()
    Private _assem As Assembly
    Private _variocut0, _variocut1, _variocut2, _variocut3, _offsetCornerChamfer, _offsetCornerArc, _offsetCornerNone As Image


    Public Shared ReadOnly Property Instance() As ResourceService
        Get
            Return _instance
        End Get
    End Property

    Private Sub New()
        _assem = Assembly.GetExecutingAssembly()
    End Sub


    Public ReadOnly Property Variocut0() As Image
        Get
            Dim resource = _assem.GetManifestResourceNames()
            ' Each get returns a new Image that the caller owns and should dispose; the numbering
            ' is shifted, so Variocut0 loads bmpvariocut1.bmp up to Variocut3 loading
            ' bmpvariocut4.bmp. A misspelled resource name makes the stream Nothing and
            ' Image.FromStream throw.
            Return Image.FromStream(_assem.GetManifestResourceStream("ESPRIT.TALRINIX.bmpvariocut1.bmp"))
        End Get
    End Property

    Public ReadOnly Property Variocut1() As Image
        Get
            Return Image.FromStream(_assem.GetManifestResourceStream("ESPRIT.TALRINIX.bmpvariocut2.bmp"))
        End Get
    End Property

    Public ReadOnly Property Variocut2() As Image
        Get
            Return Image.FromStream(_assem.GetManifestResourceStream("ESPRIT.TALRINIX.bmpvariocut3.bmp"))
        End Get
    End Property

    Public ReadOnly Property Variocut3() As Image
        Get
            Return Image.FromStream(_assem.GetManifestResourceStream("ESPRIT.TALRINIX.bmpvariocut4.bmp"))
        End Get
    End Property

    Public ReadOnly Property OffsetCornerBlendArc() As Image
        Get
            Return Image.FromStream(_assem.GetManifestResourceStream("ESPRIT.TALRINIX.Arc.bmp"))
        End Get
    End Property

    Public ReadOnly Property OffsetCornerBlendChamfer() As Image
        Get
            Return Image.FromStream(_assem.GetManifestResourceStream("ESPRIT.TALRINIX.Chamfer.bmp"))
        End Get
    End Property

    Public ReadOnly Property OffsetCornerBlendNone() As Image
        Get
            Return Image.FromStream(_assem.GetManifestResourceStream("ESPRIT.TALRINIX.None.bmp"))
        End Get
    End Property

#Region "IDisposable Members"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' disposedValue is set after the first call, so DisposeImages runs at most once through
    ''' Dispose; the disposing flag is not consulted.
    ''' </summary>
    Protected Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            DisposeImages()
        End If
        Me.disposedValue = True
    End Sub


    Public Sub DisposeImages()
        If _variocut0 IsNot Nothing Then
            _variocut0.Dispose()
        End If
        If _variocut1 IsNot Nothing Then
            _variocut1.Dispose()
        End If
        If _variocut2 IsNot Nothing Then
            _variocut2.Dispose()
        End If
        If _variocut3 IsNot Nothing Then
            _variocut3.Dispose()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
