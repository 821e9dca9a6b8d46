' Holds one speed and feed row: the ids of the part material group, operation, cutter material and
' standard it belongs to, plus inch and metric cut depth and tool diameter. It also holds speed
' and feed with their metric counterparts, unit power and a note. Each property pairs a private
' field with a setter that calls SetModifiedState only when the value differs. Both public
' constructors leave the object in the Added state. The class is marked Serializable, so any field
' added to it must be of a serializable type.
Imports System

Namespace Collections.SpeedsFeeds

	<Serializable()> _
	Public Class SpeedFeedData
		Inherits DataObjectBase


		''' <summary>
		''' Always throws, so only the public constructors create instances.
		''' </summary>
		Friend Sub New(ByVal BindingListAddNew As Boolean)
			Throw New Exception(My.Resources.String3)
		End Sub

		''' <summary>
		''' Starts with a fresh Guid id and every other field at its default (zero, Guid.Empty or
		''' Nothing), in the Added state.
		''' </summary>
		Public Sub New()
			Me.m_Id = Guid.NewGuid
			MyBase.State = DataObjectBase.ObjectState.Added
		End Sub

		''' <summary>
		''' Assigns the fields directly instead of going through the setters. The 2000-character
		''' Note limit isn't checked here, no SetModifiedState call is made, and the object ends in
		''' the Added state.
		''' </summary>
		Public Sub New(ByVal Id As Guid, ByVal PartMaterialGroupId As Guid, ByVal OperationId As Guid, ByVal CutterMaterialId As Guid, ByVal CutDepthInch As Double, ByVal CutDepthMetric As Double, ByVal ToolDiameterInch As Double, ByVal ToolDiameterMetric As Double, ByVal Speed As Integer, ByVal Feed As Double, ByVal UnitPower As Integer, ByVal Note As String, ByVal StandardId As Guid, ByVal SpeedMetric As Integer, ByVal FeedMetric As Double)
			Me.m_Id = Id
			Me.m_PartMaterialGroupId = PartMaterialGroupId
			Me.m_OperationId = OperationId
			Me.m_CutterMaterialId = CutterMaterialId
			Me.m_CutDepthInch = CutDepthInch
			Me.m_CutDepthMetric = CutDepthMetric
			Me.m_ToolDiameterInch = ToolDiameterInch
			Me.m_ToolDiameterMetric = ToolDiameterMetric
			Me.m_Speed = Speed
			Me.m_Feed = Feed
			' The Integer argument widens into the Double field, so 3 is stored as 3.0.
			Me.m_UnitPower = UnitPower
			Me.m_Note = Note
			Me.m_StandardId = StandardId
			Me.m_SpeedMetric = SpeedMetric
			Me.m_FeedMetric = FeedMetric
			MyBase.State = DataObjectBase.ObjectState.Added
		End Sub

		Private m_FeedMetric As Double
		Public Property FeedMetric() As Double
			Get
				Return Me.m_FeedMetric
			End Get
			Set(ByVal value As Double)
				' The comparison is exact, so a value that differs only in its last digit still
				' counts as a change and marks the object modified.
				If Me.m_FeedMetric <> value Then
					Me.m_FeedMetric = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_SpeedMetric As Integer
		''' <summary>
		''' Whole numbers only, like Speed, while the feed values are Double.
		''' </summary>
		Public Property SpeedMetric() As Integer
			Get
				Return Me.m_SpeedMetric
			End Get
			Set(ByVal value As Integer)
				If Me.m_SpeedMetric <> value Then
					Me.m_SpeedMetric = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_UnitPower As Double
		''' <summary>
		''' Stored as Double although the constructor accepts an Integer, so only this setter can
		''' give it a fractional value.
		''' </summary>
		Public Property UnitPower() As Double
			Get
				Return Me.m_UnitPower
			End Get
			Set(ByVal value As Double)
				If Me.m_UnitPower <> value Then
					Me.m_UnitPower = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_Feed As Double
		Public Property Feed() As Double
			Get
				Return Me.m_Feed
			End Get
			Set(ByVal value As Double)
				If Me.m_Feed <> value Then
					Me.m_Feed = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_Speed As Integer
		Public Property Speed() As Integer
			Get
				Return Me.m_Speed
			End Get
			Set(ByVal value As Integer)
				If Me.m_Speed <> value Then
					Me.m_Speed = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_ToolDiameterMetric As Double
		Public Property ToolDiameterMetric() As Double
			Get
				Return Me.m_ToolDiameterMetric
			End Get
			Set(ByVal value As Double)
				If Me.m_ToolDiameterMetric <> value Then
					Me.m_ToolDiameterMetric = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_ToolDiameterInch As Double
		Public Property ToolDiameterInch() As Double
			Get
				Return Me.m_ToolDiameterInch
			End Get
			Set(ByVal value As Double)
				If Me.m_ToolDiameterInch <> value Then
					Me.m_ToolDiameterInch = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_CutDepthMetric As Double
		Public Property CutDepthMetric() As Double
			Get
				Return Me.m_CutDepthMetric
			End Get
			Set(ByVal value As Double)
				If Me.m_CutDepthMetric <> value Then
					Me.m_CutDepthMetric = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_CutDepthInch As Double
		Public Property CutDepthInch() As Double
			Get
				Return Me.m_CutDepthInch
			End Get
			Set(ByVal value As Double)
				If Me.m_CutDepthInch <> value Then
					Me.m_CutDepthInch = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_CutterMaterialId As Guid
		Public Property CutterMaterialId() As Guid
			Get
				Return Me.m_CutterMaterialId
			End Get
			Set(ByVal value As Guid)
				If Me.m_CutterMaterialId <> value Then
					Me.m_CutterMaterialId = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_OperationId As Guid
		Public Property OperationId() As Guid
			Get
				Return Me.m_OperationId
			End Get
			Set(ByVal value As Guid)
				If Me.m_OperationId <> value Then
					Me.m_OperationId = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_PartMaterialGroupId As Guid
		Public Property PartMaterialGroupId() As Guid
			Get
				Return Me.m_PartMaterialGroupId
			End Get
			Set(ByVal value As Guid)
				If Me.m_PartMaterialGroupId <> value Then
					Me.m_PartMaterialGroupId = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_StandardId As Guid
		Public Property StandardId() As Guid
			Get
				Return Me.m_StandardId
			End Get
			Set(ByVal value As Guid)
				If Me.m_StandardId <> value Then
					Me.m_StandardId = value
					SetModifiedState()
				End If
			End Set
		End Property
		Private m_Note As String

		Public Property Note() As String
			Get
				' The getter turns a Nothing or empty note into a single space and stores it
				' without calling SetModifiedState. A note built as Nothing therefore reads back
				' as " ", and setting " " afterwards doesn't mark the object modified.
				If Me.m_Note Is Nothing Then
					Me.m_Note = " "
				End If
				If Me.m_Note = String.Empty Then
					Me.m_Note = " "
				End If
				If Me.m_Note = "" Then
					Me.m_Note = " "
				End If
				Return Me.m_Note
			End Get
			Set(ByVal value As String)
				' A note longer than 2000 characters raises an error before the field changes. A
				' Nothing value throws at Length.
				If value.Length > 2000 Then
					ThrowInvalidStringLengthError("Note", 2000)
				End If
				' VB string comparison treats Nothing and "" as equal, so setting "" while the
				' field still holds Nothing doesn't mark the object modified.
				If Me.m_Note <> value Then
					Me.m_Note = value
					SetModifiedState()
				End If
			End Set
		End Property

		Private m_Id As Guid
		Public Property Id() As Guid
			Get
				Return Me.m_Id
			End Get
			Set(ByVal value As Guid)
				If Me.m_Id <> value Then
					Me.m_Id = value
					SetModifiedState()
				End If
			End Set
		End Property
	End Class
End Namespace
