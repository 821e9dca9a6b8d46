' Defines small item objects that each carry one selectable value, most of them with a Guid Id and
' a Description. WireItem and WorkpieceItem stand alone and join their two values with " | " in
' ToString. The other classes derive from DataItem, whose ToString returns Description and whose
' Properties dictionary is created on first read. Subclasses add an Index, a typed ItemValue or,
' in WireMaterial, a pair of wires from which both ToString and Description build their text. Id
' and Properties are marked Browsable(False), so property grids do not show them.
Imports System.ComponentModel
Imports System.Data
Imports BRIVORIO.TALRINIX.Managers

Public Class WireItem
	''' <summary>
	''' Public fields that back the properties below; the constructor fills them through those
	''' properties.
	''' </summary>
	Public mWireMaterial As String = ""
	Public mWireDiameter As Double = 0

	Public Sub New(wm As String, dVal As Double)
		WireMaterial = wm
		WireDiameter = dVal
	End Sub
	Public Property WireMaterial() As String
		Get
			Return mWireMaterial
		End Get
		Set(value As String)
			mWireMaterial = value
		End Set
	End Property

	Public Property WireDiameter() As Double
		Get
			Return mWireDiameter
		End Get
		Set(value As Double)
			mWireDiameter = value
		End Set
	End Property

	Public Overrides Function ToString() As String
		' Joins material and diameter. For example, material A and diameter 0.25 give "A | "
		' followed by 0.25 as formatted with mGlobalRes.mCi.
		Return WireMaterial + " | " + WireDiameter.ToString(mGlobalRes.mCi)
	End Function
End Class

Public Class WorkpieceItem
	Public mWorkpieceMaterial As String = ""

	Public mWorkpieceValue As String = ""

	Public Sub New(wm As String, dVal As String)
		WorkpieceMaterial = wm
		WorkpieceValue = dVal
	End Sub
	Public Property WorkpieceMaterial() As String
		Get
			Return mWorkpieceMaterial
		End Get
		Set
			mWorkpieceMaterial = Value
		End Set
	End Property

	Public Property WorkpieceValue() As String
		Get
			Return mWorkpieceValue
		End Get
		Set
			mWorkpieceValue = Value
		End Set
	End Property

	Public Overrides Function ToString() As String
		' WorkpieceValue is a String, so ToString returns it unchanged. The value must not be
		' Nothing, or this call throws NullReferenceException.
		Return WorkpieceMaterial + " | " + WorkpieceValue.ToString()
	End Function
End Class

Public MustInherit Class DataItem
    Private _id As Guid
    Private _description As String
    Private _properties As Dictionary(Of String, Object)

    <Browsable(False)> _
    Public Property Id() As Guid
        Get
            Return _id
        End Get
        Set(value As Guid)
            _id = value
        End Set
    End Property

    Public Overridable Property Description() As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property Properties() As Dictionary(Of String, Object)
        Get
            ' Creates the dictionary on first read, so the getter never returns Nothing. Even
            ' after the setter stores Nothing, the next read supplies a new empty dictionary.
            If _properties Is Nothing Then
                _properties = New Dictionary(Of String, Object)()
            End If
            Return _properties
        End Get
        Set(value As Dictionary(Of String, Object))
            _properties = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Returns Description as it is, which is Nothing until it is set.
        Return Description
    End Function
End Class

Public Class DatabaseItem
	Inherits DataItem

	Private _index As Integer = 0
	Public Property Index() As Integer
		Get
			Return _index
		End Get
		Set(ByVal value As Integer)
			_index = value
		End Set
	End Property

	Private _database As DalvoViaEnums.DatabaseType
	Public Property DatabaseType() As DalvoViaEnums.DatabaseType
		Get
			Return _database
		End Get
		Set(ByVal value As DalvoViaEnums.DatabaseType)
			_database = value
		End Set
	End Property

	Public ReadOnly Property IsUserDatabase() As Boolean
		Get
			' True only for DatabaseType.UserDefinedDatabase; every other value gives False.
			Return _database = DalvoViaEnums.DatabaseType.UserDefinedDatabase
		End Get
	End Property
End Class

Public Class ControlItem
	Inherits DataItem
	Private _index As Integer = 0
	Public Property Index() As Integer
		Get
			Return _index
		End Get
		Set(ByVal value As Integer)
			_index = value
		End Set
	End Property

	Public ReadOnly Property IsOldVision() As Boolean
		Get
			' True only when Index is 0. Index starts at 0, so a new ControlItem reports True
			' until Index is changed.
			Return _index = 0
		End Get
	End Property
End Class

Public Class SourceItem
	Inherits DataItem
	Private _index As Integer = 0
	Public Property Index() As Integer
		Get
			Return _index
		End Get
		Set(ByVal value As Integer)
			_index = value
		End Set
	End Property
	Private _technologyType As DalvoViaEnums.UpdateType
	Public Property TechnologyType() As DalvoViaEnums.UpdateType
		Get
			Return _technologyType
		End Get
		Set(ByVal value As DalvoViaEnums.UpdateType)
			_technologyType = value
		End Set
	End Property

End Class

Public Class ModeItem
	Inherits DataItem
	Private _index As Integer = 0
	Public Property Index() As Integer
		Get
			Return _index
		End Get
		Set(ByVal value As Integer)
			_index = value
		End Set
	End Property

	Private _modeType As DalvoViaEnums.VisionSettingsMode
	Public Property ModeType() As DalvoViaEnums.VisionSettingsMode
		Get
			Return _modeType
		End Get
		Set(ByVal value As DalvoViaEnums.VisionSettingsMode)
			_modeType = value
		End Set
	End Property

	Public Function IsRequestMode() As Boolean
		' Uses the same test as ControlItem.IsOldVision, but as a function. Index 0 gives True,
		' which is what a new ModeItem returns.
		Return Index = 0
	End Function

End Class

Public Class Machine
    Inherits DataItem
    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(value As Integer)
            val = value
        End Set
    End Property

    Private _version As String
    Public Property Version() As String
        Get
            Return _version
        End Get
        Set(value As String)
            _version = value
        End Set
    End Property
End Class

Public Class Workpiece
    Inherits DataItem
    Private _itemValue As String
    Public Property ItemValue() As String
        Get
            Return _itemValue
        End Get
        Set(value As String)
            _itemValue = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Shows Description and ItemValue: Description A and ItemValue B give "A | B".
        Return String.Format("{0} | {1}", Description, _itemValue)
    End Function

End Class

Public Class WireMaterial
    Inherits DataItem

    Private _wireName1 As String
    Private _wireName2 As String
    Private _wirediameter1 As Double
    Private _wirediameter2 As Double
    ''' <summary>
    ''' Starts as True, so ToString and Description give the coded detail form unless ShowDetails is
    ''' cleared.
    ''' </summary>
    Private _showDetails As Boolean = True
    Public Property Wire1() As String
        Get
            Return _wireName1
        End Get
        Set(value As String)
            _wireName1 = value
        End Set
    End Property
    Public Property Wire2() As String
        Get
            Return _wireName2
        End Get
        Set(value As String)
            _wireName2 = value
        End Set
    End Property
    Public Property WireDiameter1() As Double
        Get
            Return _wirediameter1
        End Get
        Set(value As Double)
            _wirediameter1 = value
        End Set
    End Property
    Public Property WireDiameter2() As Double
        Get
            Return _wirediameter2
        End Get
        Set(value As Double)
            _wirediameter2 = value
        End Set
    End Property

    Public Property ShowDetails() As Boolean
        Get
            Return _showDetails
        End Get
        Set(value As Boolean)
            _showDetails = value
        End Set
    End Property

    ''' <summary>
    ''' Reading Description returns ToString, while writing it replaces the first wire name. Setting
    ''' "X" reads back "X" when ShowDetails is False, but reads back the wire code for X plus the
    ''' first diameter when it is True.
    ''' </summary>
    Public Overrides Property Description() As String
        Get
            Return ToString()
        End Get
        Set(value As String)
            _wireName1 = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        If _showDetails Then
            ' Two decimals, with grouping by the current culture. Under a culture that uses a
            ' point, 0.25 gives "0.25" and 1234.5 gives "1,234.50".
            Dim FormatStr As String = "##,#0.00"
            ' A second wire name switches to the two-wire form "code1 d1;code2 d2". An empty or
            ' Nothing second name leaves only the first pair.
            If Not String.IsNullOrEmpty(_wireName2) Then
                Return String.Format("{0} {1};{2} {3}", _
                                     DataHelpers.GetWireCode(_wireName1), _
                                     _wirediameter1.ToString(FormatStr), _
                                     DataHelpers.GetWireCode(_wireName2), _
                                     _wirediameter2.ToString(FormatStr))
            Else

                Return String.Format("{0} {1}", DataHelpers.GetWireCode(_wireName1), _wirediameter1.ToString(FormatStr))
            End If
        Else
            ' Without details, the raw first wire name is returned rather than its code.
            Return _wireName1
        End If


    End Function
End Class

''' <summary>
''' Adds nothing to DataItem, so it carries only Id, Description and Properties.
''' </summary>
Public Class WireDiameter
    Inherits DataItem
End Class
''' <summary>
''' PieceHeight, Tolerance and TaperAngle hold a Double ItemValue, while TechnologyPriority,
''' Variocut and SandBlast below hold an Integer one. None of these six overrides ToString, so each
''' shows its Description.
''' </summary>
Public Class PieceHeight
    Inherits DataItem
    Private val As Double
    Public Property ItemValue() As Double
        Get
            Return val
        End Get
        Set(value As Double)
            val = value
        End Set
    End Property
End Class

Public Class Tolerance
    Inherits DataItem
    Private val As Double
    Public Property ItemValue() As Double
        Get
            Return val
        End Get
        Set(value As Double)
            val = value
        End Set
    End Property
End Class

Public Class TechnologyPriority
    Inherits DataItem

    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(value As Integer)
            val = value
        End Set
    End Property
End Class

Public Class TaperAngle
    Inherits DataItem
    Private val As Double
    Public Property ItemValue() As Double
        Get
            Return val
        End Get
        Set(value As Double)
            val = value
        End Set
    End Property

End Class

Public Class Variocut
    Inherits DataItem
    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(value As Integer)
            val = value
        End Set
    End Property
End Class

Public Class SandBlast
	Inherits DataItem
	Private val As Integer
	Public Property ItemValue() As Integer
		Get
			Return val
		End Get
		Set(value As Integer)
			val = value
		End Set
	End Property

End Class
