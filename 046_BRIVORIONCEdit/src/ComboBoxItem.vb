
''' <summary>
''' Pairs a display name with an integer Id; ToString returns the name, so a control that displays
''' items through ToString shows the name while the Id stays attached.
''' </summary>
Public Class ComboBoxItem

	Private m_Name As String, m_ID As Integer

	Public Sub New(ByVal Name As String, ByVal Id As Integer)
		m_Name = Name
		m_ID = Id
	End Sub

	Public Property Name() As String
		Get
			Return m_Name
		End Get
		Set
			m_Name = Value
		End Set
	End Property

	Public Property Id() As Integer
		Get
			Return m_ID
		End Get
		Set
			m_ID = Value
		End Set
	End Property

	Public Overrides Function ToString() As String
		Return Name
	End Function
End Class
