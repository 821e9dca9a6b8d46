''' <summary>
''' The second piece of FeaturesItems: the process manager's own selection set (m_SS), which
''' holds the listed features, and its filling from the document's group.
''' </summary>
Partial Public Class FeaturesItems

    ''' <summary>
    ''' Name of the selection set the process manager keeps in the document.
    ''' </summary>
    Private Const SelectionSetName As String = "ProcessManager"

    Private m_SS As Esprit.SelectionSet
    ''' <summary>
    ''' While True, features picked into or removed from m_SS follow into the list, and m_SS is
    ''' made active again whenever the document's active set is cleared.
    ''' </summary>
    Private m_MonitorGroupEvents As Boolean

    ''' <summary>
    ''' Lists the features of the document's group again: m_SS is emptied and filled with the
    ''' group's features, the list follows it, and m_SS becomes the active selection set so
    ''' further picks land in it.
    ''' </summary>
    Friend Sub RefreshFeaturesFromGroup()
        Dim espDoc As Esprit.Document = AddInApp.espApplication.Document
        UnhookEvents()
        doc = espDoc
        If m_SS Is Nothing Then
            m_SS = espDoc.SelectionSets.Add(SelectionSetName)
            m_SS.DigitizeMask = GetDigitizemask()
        End If
        m_SS.RemoveAll()
        List.Clear()

        Dim features As New List(Of Object)
        Dim G As Esprit.Group = espDoc.Group
        If G IsNot Nothing Then
            For I As Integer = 1 To G.Count
                If IsValidFeature(G.Item(I)) Then features.Add(G.Item(I))
            Next
        End If

        If m_MonitorGroupEvents Then
            AddHandler m_SS.OnAdd, AddressOf ss_OnAdd
            AddHandler m_SS.OnRemove, AddressOf ss_OnRemove
            AddHandler doc.OnActiveSelectionSetChanged, AddressOf doc_OnActiveSelectionSetChanged
        End If
        Dim Objects As System.Array = features.ToArray()
        If Objects.Length > 0 Then
            m_SS.Add(Objects, Nothing)
            If Not m_MonitorGroupEvents Then ss_OnAdd(Objects, Nothing)
        End If
        espDoc.ActiveSelectionSet = m_SS
    End Sub

    ''' <summary>
    ''' Stops following the document; the list keeps what it holds.
    ''' </summary>
    Friend Sub UnhookEvents()
        If m_SS IsNot Nothing Then
            RemoveHandler m_SS.OnAdd, AddressOf ss_OnAdd
            RemoveHandler m_SS.OnRemove, AddressOf ss_OnRemove
        End If
        If doc IsNot Nothing Then
            RemoveHandler doc.OnActiveSelectionSetChanged, AddressOf doc_OnActiveSelectionSetChanged
        End If
    End Sub

End Class
