' Plain data holders describe machining sequences and their cuts, wire and workpiece material,
' with no logic beyond storage and display text. A SequenceData owns a BindingList of
' CutSettingData rows, and each row can point to a WireData. Sequence keeps its own BindingList of
' CutSetting items alongside a label, id and height. The BindingList type comes from
' System.ComponentModel and raises ListChanged when items are added or removed, so anything bound
' to these lists sees edits. The ToString overrides on SequenceData, WireData and
' WorkpieceMaterial supply the text produced wherever these objects are turned into strings.
Imports System.ComponentModel

Namespace Data

    ''' <summary>
    ''' One cut within a sequence: its position, technology, height range, wire, roughness and
    ''' accuracy, all freely settable with no range or consistency checks.
    ''' </summary>
    Public Class CutSettingData
        ''' <summary>
        ''' Order starts at 0 until a caller assigns a position; the other fields keep their type
        ''' defaults (0, Nothing).
        ''' </summary>
        Dim mOrder As Integer = 0
        Dim mNumber As Integer
        Dim mTechno As String
        Dim mHMin As Double
        Dim mHMax As Double
        ''' <summary>
        ''' Holds a reference to a shared WireData, so several cuts may point to the same wire
        ''' object and see each other's changes to it.
        ''' </summary>
        Dim mWire As WireData
        Dim mRa As Double
        Dim mAccuracy As Double

        Public Property Order As Integer
            Get
                Return mOrder
            End Get
            Set(value As Integer)
                mOrder = value
            End Set
        End Property

        Public Property Number As Integer
            Get
                Return mNumber
            End Get
            Set(value As Integer)
                mNumber = value
            End Set
        End Property

        Public Property Techno As String
            Get
                Return mTechno
            End Get
            Set(value As String)
                mTechno = value
            End Set
        End Property

        Public Property Hmin As Double
            Get
                Return mHMin
            End Get
            Set(value As Double)
                mHMin = value
            End Set
        End Property

        Public Property Hmax As Double
            Get
                Return mHMax
            End Get
            Set(value As Double)
                mHMax = value
            End Set
        End Property

        Public Property Wire As WireData
            Get
                Return mWire
            End Get
            Set(value As WireData)
                mWire = value
            End Set
        End Property

        Public Property Ra As Double
            Get
                Return mRa
            End Get
            Set(value As Double)
                mRa = value
            End Set
        End Property

        Public Property Accuracy As Double
            Get
                Return mAccuracy
            End Get
            Set(value As Double)
                mAccuracy = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A labelled list of cuts with an id and a height, separate from SequenceData and using
    ''' CutSetting rather than CutSettingData.
    ''' </summary>
    Public Class Sequence
        Dim mLabel As String = ""
        ''' <summary>
        ''' A public field rather than a property, so callers can replace the whole list, not just
        ''' edit its contents.
        ''' </summary>
        Public CutList As BindingList(Of CutSetting)
        Dim mId As Integer

        Public Property Label As String
            Get
                Return mLabel
            End Get
            Set(value As String)
                mLabel = value
            End Set
        End Property

        Public Property Id As Integer
            Get
                Return mId
            End Get
            Set(value As Integer)
                mId = value
            End Set
        End Property

        Dim mHeight As Double


        Public Property Height As Double
            Get
                Return mHeight
            End Get
            Set(value As Double)
                mHeight = value
            End Set
        End Property


        ''' <summary>
        ''' Creates the list up front so a new Sequence has an empty, non-Nothing CutList that can
        ''' be added to straight away.
        ''' </summary>
        Public Sub New()
            CutList = New BindingList(Of CutSetting)
        End Sub
    End Class

    ''' <summary>
    ''' The cut list for one sequence, together with its name, label, id, target roughness,
    ''' accuracy, material and wire name.
    ''' </summary>
    Public Class SequenceData

        ''' <summary>
        ''' Name starts as an empty string, while Label and WireName start as Nothing until set.
        ''' </summary>
        Private mName As String = ""
        Private mLabel As String
        Private mId As Integer
        Private mRa As Double
        Private mAccuracy As Double = 0

        Private mWorkpieceMaterial As WorkpieceMaterial
        Private mWireName As String

        ''' <summary>
        ''' Public field created by both constructors, so a fresh instance always begins with an
        ''' empty list.
        ''' </summary>
        Public cutList As BindingList(Of CutSettingData)
        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                mName = value
            End Set
        End Property

        Public Property Label As String
            Get
                Return mLabel
            End Get
            Set(value As String)
                mLabel = value
            End Set
        End Property


        Public Property id As Integer
            Get
                Return mId
            End Get
            Set(value As Integer)
                mId = value
            End Set
        End Property


        Public Property Ra As Double
            Get
                Return mRa
            End Get
            Set(value As Double)
                mRa = value
            End Set
        End Property

        Public Property Accuracy As Double
            Get
                Return mAccuracy
            End Get
            Set(value As Double)
                mAccuracy = value
            End Set
        End Property

        Public Property WorkpieceMaterial As WorkpieceMaterial
            Get
                Return mWorkpieceMaterial
            End Get
            Set(value As WorkpieceMaterial)
                mWorkpieceMaterial = value
            End Set
        End Property

        Public Property WireName As String
            Get
                Return mWireName
            End Get
            Set(value As String)
                mWireName = value
            End Set
        End Property

        Public Sub New()
            cutList = New BindingList(Of CutSettingData)

        End Sub

        ''' <summary>
        ''' Fills label, id, roughness, accuracy and material in one step; Name stays "" and
        ''' WireName stays Nothing.
        ''' </summary>
        Public Sub New(ByVal label As String, ByVal id As Integer, ra As Double, accuracy As Double, ByVal workpieceMat As WorkpieceMaterial)
            cutList = New BindingList(Of CutSettingData)
            mLabel = label
            mId = id
            mRa = ra
            mAccuracy = accuracy
            mWorkpieceMaterial = workpieceMat
        End Sub

        ''' <summary>
        ''' Displays the label, so a sequence appears under its Label rather than its Name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return mLabel
        End Function

    End Class

    ''' <summary>
    ''' A wire described by name, code and diameter.
    ''' </summary>
    Public Class WireData

        Private mName As String
        Private mCode As String

        Private mDiameter As Double
        Private mCaption As String

        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                mName = value
            End Set
        End Property

        Public Property Code As String
            Get
                Return mCode
            End Get
            Set(value As String)
                mCode = value
            End Set
        End Property

        Public Property Diameter As Double
            Get
                Return mDiameter
            End Get
            Set(value As Double)
                mDiameter = value
            End Set
        End Property

        ''' <summary>
        ''' The code arrives as an Integer but is stored as text via CStr, so a code of 25 becomes
        ''' "25" and reads back through Code as a string.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal code As Integer, ByVal diameter As Double)
            mName = name
            mCode = CStr(code)
            mDiameter = diameter
        End Sub

        ''' <summary>
        ''' Leaves every field at its default so properties can be assigned one by one afterwards.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Displays only the name, not the code or diameter.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return mName
        End Function

    End Class

    ''' <summary>
    ''' A workpiece material identified by a short code kept in Name.
    ''' </summary>
    Public Class WorkpieceMaterial

        Private mName As String
        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            mName = name
        End Sub

        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                mName = value
            End Set
        End Property

        ''' <summary>
        ''' Turns a one-letter code into "code = description", so "C" gives "C = Copper"; any value
        ''' not listed is returned unchanged.
        ''' </summary>
        Public Overrides Function ToString() As String

            Select Case mName

                Case "A"
                    Return mName + " = Steel"

                Case "C"
                    Return mName + " = Copper"

                Case "D"
                    Return mName + " = PCD"

                Case "F"
                    Return mName + " = Graphite"

                Case "L"
                    Return mName + " = Alluminium"

                Case "T"
                    Return mName + " = Titanium"

                Case "W"
                    Return mName + " = Hard Metal"

                ' Codes outside the list, longer names included, fall through here and are shown
                ' exactly as stored.
                Case Else
                    Return mName

            End Select


        End Function

    End Class

End Namespace
