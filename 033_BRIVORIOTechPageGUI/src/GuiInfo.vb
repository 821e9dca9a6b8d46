''' <summary>
''' Value key made of a group name, a subgroup name and an integer code, compared as a unit.
''' Equality ignores case in both names but requires an exact code match. The hash is built from the
''' same lowercased text, so equal keys hash alike and work as dictionary or hash set keys.
''' </summary>
Public Class GuiInfo
    Dim m_Group As String = ""
    Dim m_SubGroup As String = ""
    Dim m_CLCode As Integer
    Public Sub New(ByVal Group As String, ByVal SubGroup As String, ByVal CLCode As Integer)
        m_Group = Group
        m_SubGroup = SubGroup
        m_CLCode = CLCode
    End Sub
    Public Property Group() As String
        Get
            Return m_Group
        End Get
        Set(ByVal Value As String)
            m_Group = Value
        End Set
    End Property
    Public Property SubGroup() As String
        Get
            Return m_SubGroup
        End Get
        Set(ByVal Value As String)
            m_SubGroup = Value
        End Set
    End Property
    Public Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
        Set(ByVal Value As Integer)
            m_CLCode = Value
        End Set
    End Property
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim g As GuiInfo
        g = TryCast(obj, GuiInfo)
        If g Is Nothing Then Return False
        If Not LCase(Me.Group).Equals(LCase(g.Group)) Then Return False
        If Not LCase(Me.SubGroup).Equals(LCase(g.SubGroup)) Then Return False
        If Not Me.CLCode.Equals(g.CLCode) Then Return False
        Return True
    End Function
    Public Overrides Function GetHashCode() As Integer
        ' For example, ("Main", "Sub", 5) and ("MAIN", "sub", 5) both hash the string "main,sub,5"
        ' and compare equal.
        Return (LCase(Me.Group) & "," & LCase(Me.SubGroup) & "," & Me.CLCode.ToString).GetHashCode()
    End Function
    Public Overrides Function ToString() As String
        ' Keeps the original casing, unlike the hash key.
        Return Me.Group & "," & Me.SubGroup & "," & Me.CLCode.ToString
    End Function
End Class
