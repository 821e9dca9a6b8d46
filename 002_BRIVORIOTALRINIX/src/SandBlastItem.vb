''' <summary>
''' Pairs a value with its caption, both set by the constructor. There is no ToString override, so
''' converting it to text gives the type name, not the caption.
''' </summary>
Public Class SandBlastItem
	Public Sub New(sbValue As String, sbCaption As String)
		_sbValue = sbValue
		_sbCaption = sbCaption
	End Sub

	Private _sbValue As String
	Public Property sbValue() As String
		Get
			Return _sbValue
		End Get
		Set(ByVal value As String)
			_sbValue = value
		End Set
	End Property
	Private _sbCaption As String
	Public Property sbCaption() As String
		Get
			Return _sbCaption
		End Get
		Set(ByVal value As String)
			_sbCaption = value
		End Set
	End Property
End Class
