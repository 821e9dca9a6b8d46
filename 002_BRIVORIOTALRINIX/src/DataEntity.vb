' Holds one set of machining inputs as text. Each value sits in a public field and is mirrored by
' a property with a different name, so _MACH and machine, or _HEI and height, read and write the
' same storage. No property converts or checks its value, so diameters, heights and angles stay
' strings until a caller parses them. Cut entries collect in cutList, and one cutParameters object
' can be attached through CutParams.
Imports System.Collections.Generic

Public Class DataEntity
    ''' <summary>
    ''' These fields are Public, so code can bypass the properties below. Both routes reach the same
    ''' value, and every field starts as Nothing.
    ''' </summary>
    Public _MACH As String
    Public _MAT As String
    Public _HEI As String
    Public _MAF1 As String
    Public _DIF1 As String
    Public _MAF2 As String
    Public _DIF2 As String

    Public _RUG_RA As String
    Public _TF As String
    Public _PRIOR As String
    Public _CONIC As String
    Public _VARIO As String
    Public _PALL As String
    Public _HEAD As String

    ''' <summary>
    ''' The list is created with the object, so cutList starts empty rather than Nothing and callers
    ''' can add to it without any setup.
    ''' </summary>
    Public cutList As New List(Of cutData)()
    ''' <summary>
    ''' No instance is created here, so CutParams stays Nothing until a caller assigns one.
    ''' </summary>
    Public CutParams As cutParameters
    ''' <summary>
    ''' Every getter and setter passes the string straight through, so Nothing or empty text is kept
    ''' exactly as given.
    ''' </summary>
    Public Property machine() As String
        Get
            Return _MACH
        End Get
        Set(ByVal value As String)
            _MACH = value
        End Set
    End Property

    Public Property workpieceMaterial() As String
        Get
            Return _MAT
        End Get
        Set(ByVal value As String)
            _MAT = value
        End Set
    End Property

    Public Property height() As String
        Get
            Return _HEI
        End Get
        Set(ByVal value As String)
            _HEI = value
        End Set
    End Property

    Public Property WireMaterial1() As String
        Get
            Return _MAF1
        End Get
        Set(ByVal value As String)
            _MAF1 = value
        End Set
    End Property

    Public Property WireDiameter1() As String
        Get
            Return _DIF1
        End Get
        Set(ByVal value As String)
            _DIF1 = value
        End Set
    End Property


    Public Property WireMaterial2() As String
        Get
            Return _MAF2
        End Get
        Set(ByVal value As String)
            _MAF2 = value
        End Set
    End Property

    Public Property WireDiameter2() As String
        Get
            Return _DIF2
        End Get
        Set(ByVal value As String)
            _DIF2 = value
        End Set
    End Property

    Public Property Ra() As String
        Get
            Return _RUG_RA
        End Get
        Set(ByVal value As String)
            _RUG_RA = value
        End Set
    End Property

    Public Property formTolerance() As String
        Get
            Return _TF
        End Get
        Set(ByVal value As String)
            _TF = value
        End Set
    End Property


    Public Property technologyPriority() As String
        Get
            Return _PRIOR
        End Get
        Set(ByVal value As String)
            _PRIOR = value
        End Set
    End Property

    Public Property taperAngle() As String
        Get
            Return _CONIC
        End Get
        Set(ByVal value As String)
            _CONIC = value
        End Set
    End Property

    Public Property Variocut() As String
        Get
            Return _VARIO
        End Get
        Set(ByVal value As String)
            _VARIO = value
        End Set
    End Property

    Public Property sandBlast() As String
        Get
            Return _PALL
        End Get
        Set(ByVal value As String)
            _PALL = value
        End Set
    End Property

    Public Property nozzleType() As String
        Get
            Return _HEAD
        End Get
        Set(ByVal value As String)
            _HEAD = value
        End Set
    End Property

End Class
