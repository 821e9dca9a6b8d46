' Saves and restores per-technology page layout: the active group name, the page width and the IDs
' of collapsed subgroups. SavePageState packs its arguments into a PageStateInfo and writes it
' with Utilities.SerializeObject. SetPageStateInfo reads it back and applies it to a TechInfo.
' Both find the file through GetFileName, so they must be given the same folder and technology
' type.
Imports System.IO

<Serializable()> _
Public Class PageStateInfo
    Private m_ActiveGroup As String
    Private m_Width As Integer = 400
    Private m_CollapsedSubGroups As List(Of String)

    Public Property ActiveGroup() As String
        Get
            Return m_ActiveGroup
        End Get
        Set(ByVal value As String)
            m_ActiveGroup = value
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return m_Width
        End Get
        Set(ByVal value As Integer)
            m_Width = value
        End Set
    End Property

    Public Property CollapsedSubGroups() As List(Of String)
        Get
            If m_CollapsedSubGroups Is Nothing Then m_CollapsedSubGroups = New List(Of String)
            Return m_CollapsedSubGroups
        End Get
        Set(ByVal value As List(Of String))
            m_CollapsedSubGroups = value
        End Set
    End Property

    Public Shared Function GetFileName(ByVal Folder As String, ByVal Techtype As EspritConstants.espTechnologyType) As String
        ' The enum name comes first, then its number, because & concatenates an enum's numeric
        ' value: a member named N with value 3 in folder F gives F\N_3_UserState.xml.
        Return Folder & "\" & Techtype.ToString & "_" & Techtype & "_UserState.xml"
    End Function

    Public Shared Sub SavePageState(ByVal Folder As String, ByVal TechType As EspritConstants.espTechnologyType, ByVal Activegroup As String, ByVal Width As Integer, ByVal CollapsedGroups As List(Of String))
        Dim FileName As String = GetFileName(Folder, TechType)
        Dim PageState As New PageStateInfo
        PageState.ActiveGroup = Activegroup
        PageState.Width = Width
        PageState.CollapsedSubGroups.Clear()
        PageState.CollapsedSubGroups = CollapsedGroups

        Try
            Utilities.SerializeObject(PageState, FileName)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Shared Sub SetPageStateInfo(ByVal Folder As String, ByRef TI As TechInfo)
        Dim FileName As String = GetFileName(Folder, TI.TechType)

        If Not File.Exists(FileName) Then Exit Sub
        Dim PageState As PageStateInfo = Nothing
        Try
            PageState = Utilities.DeSerializeObject(FileName, GetType(PageStateInfo))
        Catch ex As Exception
            'eat it
        End Try
        ' A missing file, or one that fails to deserialize, leaves TI unchanged, because the error
        ' is swallowed above.
        If PageState Is Nothing Then Exit Sub

        Dim gp As Group
        For Each gp In TI.Groups
            For Each sg As SubGroup In gp.SubGroups
                ' Every subgroup is reset: listed IDs collapse and all others expand. Reading
                ' sg.ID gives a subgroup that has no ID a fresh Guid, which no saved list
                ' contains.
                If PageState.CollapsedSubGroups.Contains(sg.ID.ToString) Then
                    sg.Expanded = False
                Else
                    sg.Expanded = True
                End If
            Next
        Next

        TI.Width = PageState.Width
        TI.ActiveGroup = PageState.ActiveGroup
    End Sub


End Class
