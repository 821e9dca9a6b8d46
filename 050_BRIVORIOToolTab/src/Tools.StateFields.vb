''' <summary>
''' The list's state: a refresh in progress (no add events), the tool images, and the station
''' placeholders held back during a batch delete.
''' </summary>
Partial Public Class Tools

    Private m_InRefresh As Boolean
    Private m_images As ImageList
    Private m_SuspendRefreshturretsStations As Boolean

End Class
