' Holds four Boolean switches, with standard code on and the other three off unless the
' four-argument constructor sets them. Settings.GetDebugInfo fills the three NC code flags from
' stored settings, and SaveDebugInfo copies those three back.
Namespace Managers
Public Class DebugInfo

    Private _standerdNCCode As Boolean = True
    Private _longNCCode As Boolean = False
    Private _extendedNCCode As Boolean = False

    ''' <summary>
    ''' Settings neither fills nor reads CutterLocation, so this flag only lives as long as the
    ''' instance that holds it.
    ''' </summary>
    Private _cutterLocation As Boolean = False

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Takes the flags in field order. The parameterless constructor keeps the field defaults
    ''' instead.
    ''' </summary>
    Public Sub New(ByVal standardNc As Boolean, ByVal longNc As Boolean, _
                        ByVal extendedNc As Boolean, ByVal cutterLocation As Boolean)
        _standerdNCCode = standardNc
        _longNCCode = longNc
        _extendedNCCode = extendedNc
        _cutterLocation = cutterLocation
    End Sub

    Public Property StandardNCCode() As Boolean
        Get
            Return _standerdNCCode
        End Get
        Set(ByVal value As Boolean)
            _standerdNCCode = Value
        End Set
    End Property

    Public Property LongNCCode() As Boolean
        Get
            Return _longNCCode
        End Get
        Set(ByVal value As Boolean)
            _longNCCode = Value
        End Set
    End Property

    Public Property ExtendedNCCode() As Boolean
        Get
            Return _extendedNCCode
        End Get
        Set(ByVal value As Boolean)
            _extendedNCCode = Value
        End Set
    End Property

    Public Property CutterLocation() As Boolean
        Get
            Return _cutterLocation
        End Get
        Set(ByVal value As Boolean)
            _cutterLocation = value
        End Set
    End Property


End Class
End Namespace
