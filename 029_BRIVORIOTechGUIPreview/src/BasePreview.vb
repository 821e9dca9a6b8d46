' Draws preview geometry into the open Esprit document and removes it again. Subclasses override
' Preview to work out the objects to show, then call ClearPreview to drop the previous set and
' PlotObjects to display the new one. The list last passed to PlotObjects is kept in PlotGeo, and
' ClearPreview looks up the visual attribute of each of its objects to remove it. Disposing clears
' the preview once.
Imports System.Drawing
Imports Esprit
Imports EspritConstants
Imports ValvaFen

Public MustInherit Class BasePreview
    Implements IDisposable

    Sub New(ByRef App As Esprit.Application)
        m_app = App
    End Sub

    Private m_app As Esprit.Application
    Public ReadOnly Property espApp As Esprit.Application
        Get
            Return m_app
        End Get
    End Property
    Private m_PlotGeo As List(Of Object)
    Private Property PlotGeo As List(Of Object)
        Get
            Return m_PlotGeo
        End Get
        Set(ByVal value As List(Of Object))
            m_PlotGeo = value
        End Set
    End Property
    ''' <summary>
    ''' Does nothing here; subclasses override it to read the technology and redraw.
    ''' </summary>
    Public Overridable Sub Preview(ByRef Tech As Technology, ByVal CLCode As Integer)


    End Sub
    Public Sub ClearPreview()
        If Not ISDoc() Then Exit Sub
        ' Nothing has been plotted yet, so there is nothing to remove.
        If PlotGeo Is Nothing Then Exit Sub
        For Each item In PlotGeo
            ' A failed lookup or removal for one object is swallowed, so the remaining objects are
            ' still removed.
            Try
                Dim vatt As VisualAttribute = espApp.Document.VisualAttributes.Find(item)
                If Not vatt Is Nothing Then
                    m_app.Document.VisualAttributes.Remove(vatt)
                End If
            Catch ex As Exception
            End Try

        Next


    End Sub
    Public Sub PlotObjects(ByVal Objs As List(Of Object))
        If Not ISDoc() Then Exit Sub
        ' Kept so a later ClearPreview can find these same objects. Call ClearPreview before this,
        ' because the previous list is replaced here and its attributes could no longer be found.
        PlotGeo = Objs
        For Each Item In PlotGeo
            ' Made through its interface, as the other parts make it: the coclass itself is COM's.
            Dim VA As VisualAttribute = New VisualAttribute()
            VA.Object = Item
            ' Every preview object is drawn as a thin, plain black line; ToOle gives the OLE color
            ' integer that the attribute's Color takes.
            VA.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)
            VA.LineType = espLineType.espLinePlain
            VA.LineWeight = espLineWeight.espLineWeight0
            m_app.Document.VisualAttributes.Add(VA)
        Next
        ' Redraws the document windows so the newly added attributes appear.
        m_app.Document.InvalidateWindows()

    End Sub
    Public Function ISDoc() As Boolean
        If Me.m_app Is Nothing Then Return False
        If Me.m_app.Document Is Nothing Then Return False
        Return True

    End Function
    Private disposedValue As Boolean = False        ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Guard so that repeated Dispose calls clear the preview only once.
        If Not Me.disposedValue Then
            Me.ClearPreview()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(ByVal disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
