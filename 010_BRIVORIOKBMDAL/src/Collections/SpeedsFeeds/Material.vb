' Holds one material record (id, name, an integer user flag and a standard id) as an object
' tracked through the DataObjectBase state. The constructor marks it Added. Each setter calls
' SetModifiedState only when the value actually changes, so assigning the same value again never
' marks it modified.
Namespace Collections.SpeedsFeeds
	Public Class Material
		Inherits DataObjectBase

		Private m_StandardId As System.Guid
		Private m_UserFlag As Integer
		Private m_Name As String
		Private m_Id As System.Guid

		''' <summary>
		''' Always throws, so instances come only from the public constructor.
		''' </summary>
		Friend Sub New(ByVal BindingListAddNew As Boolean)
			Throw New Exception(My.Resources.String3)
		End Sub

		Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal UserFlag As Integer, ByVal StandardId As Guid)
			m_Name = Name
			m_Id = Id
			m_UserFlag = UserFlag
			m_StandardId = StandardId
			MyBase.State = DataObjectBase.ObjectState.Added
		End Sub

		Public Property StandardId() As Guid
			Get
				Return m_StandardId
			End Get
			Set(ByVal value As Guid)
				If Not (m_StandardId = value) Then
					m_StandardId = value
					SetModifiedState()
				End If
			End Set
		End Property

		Public Property UserFlag() As Integer
			Get
				Return m_UserFlag
			End Get
			Set(ByVal value As Integer)
				If Not (m_UserFlag = value) Then
					m_UserFlag = value
					SetModifiedState()
				End If
			End Set
		End Property

		Public Property Name() As String
			Get
				Return m_Name
			End Get
			Set(ByVal value As String)
				' The length check comes first, so a 501-character name throws and the field stays
				' unchanged. A Nothing value throws at Length.
				If value.Length > 500 Then ThrowInvalidStringLengthError(My.Resources.String10, 500)
				If Not (m_Name = value) Then
					m_Name = value
					SetModifiedState()
				End If
			End Set
		End Property

		Public Property Id() As Guid
			Get
				Return m_Id
			End Get
			Set(ByVal value As Guid)
				If Not (m_Id = value) Then
					m_Id = value
					SetModifiedState()
				End If
			End Set
		End Property

		Public Overrides Function ToString() As String
			' Converting the object to text shows its name.
			Return Name
		End Function
	End Class
End Namespace
