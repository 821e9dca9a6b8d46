''' <summary>
''' Holds the spool, speed and offset for one cut as strings. The three-argument constructor sets
''' all of them, while the empty constructor leaves each as Nothing until its property is set.
''' </summary>
Public Class QualityTargetCut

	Private _spool As String
	Private _speed As String
	Private _offset As String
	Public Sub New()

	End Sub

	Public Sub New(vspool As String, vspeed As String, voffset As String)
		_spool = vspool
		_speed = vspeed
		_offset = voffset
	End Sub

	Public Property Spool() As String
		Get
			Return _spool
		End Get
		Set(ByVal value As String)
			_spool = value
		End Set
	End Property

	Public Property Speed() As String
		Get
			Return _speed
		End Get
		Set(ByVal value As String)
			_speed = value
		End Set
	End Property

	Public Property Offset() As String
		Get
			Return _offset
		End Get
		Set(ByVal value As String)
			_offset = value
		End Set
	End Property

End Class
