' Holds a name, caption and value, and ToString returns Caption, so converting the item to text
' shows the caption while Name and Value travel with it.
Namespace Entities
Public Class DataBaseData
	Private mName As String
	Public Property Name() As String
		Get
			Return mName
		End Get
		Set(ByVal value As String)
			mName = value
		End Set
	End Property

	Private mCaption As String
	Public Property Caption() As String
		Get
			Return mCaption
		End Get
		Set(ByVal value As String)
			mCaption = value
		End Set
	End Property

	Private mValue As String
	Public Property Value() As String
		Get
			Return mValue
		End Get
		Set(ByVal value As String)
			mValue = value
		End Set
	End Property
	Public Overrides Function ToString() As String
		Return Caption
	End Function
	Public Sub New(name As String, caption As String, value As String)
		mName = name
		mValue = value
		mCaption = caption
	End Sub

	''' <summary>
	''' Leaves all three fields as Nothing, so ToString returns Nothing until Caption is set.
	''' </summary>
	Public Sub New()

	End Sub
End Class
End Namespace
