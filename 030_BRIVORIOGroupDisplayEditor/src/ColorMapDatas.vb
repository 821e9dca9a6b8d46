' Keeps the editable list of color-map entries as a BindingList that supports sorting.
' ApplySortCore sorts the inner list in place with ColorMapDataComparer and records property and
' direction so the base class can report the sort. GetColorMap turns the entries, in their current
' order, into the Esprit COLORVALUEPAIR array. Dispose disposes every entry's swatch bitmap but
' leaves the entries in the list.
Imports System.ComponentModel

Public Class ColorMapDatas
    Inherits BindingList(Of ColorMapData)
    Implements IDisposable

#Region "Fields"
    Private m_IsSorted As Boolean = False
    Private m_SortDirection As ComponentModel.ListSortDirection
    Private m_SortProperty As PropertyDescriptor
#End Region

#Region "Method"
    Public Function GetColorMap() As Esprit.COLORVALUEPAIR()
        Dim Colors As New List(Of Esprit.COLORVALUEPAIR)
        For Each ColorData As ColorMapData In Me
            Dim colorPair As New Esprit.COLORVALUEPAIR
            colorPair.Curvature = ColorData.Curvature
            ' ToWin32 packs red into the low byte, then green, then blue, and drops alpha. So
            ' Color.Red becomes 255 and Color.Blue becomes 16711680.
            colorPair.Color = CUInt(ColorTranslator.ToWin32(ColorData.GetColor))
            Colors.Add(colorPair)
        Next
        Return Colors.ToArray
    End Function
#End Region

#Region "Properties"
    Protected Overrides ReadOnly Property IsSortedCore As Boolean
        Get
            Return m_IsSorted
        End Get
    End Property

    Protected Overrides ReadOnly Property SortDirectionCore As ComponentModel.ListSortDirection
        Get
            Return m_SortDirection
        End Get
    End Property

    Protected Overrides ReadOnly Property SortPropertyCore As System.ComponentModel.PropertyDescriptor
        Get
            Return m_SortProperty
        End Get
    End Property

    Protected Overrides ReadOnly Property SupportsSortingCore As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

#Region "Sub"
    Protected Overrides Sub ApplySortCore(ByVal [property] As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
        ' Only property types implementing IComparable get reordered. Any other type leaves the
        ' order unchanged but is still recorded as sorted.
        If Not [property].PropertyType.GetInterface("IComparable") Is Nothing Then
            ' Items is the list behind the binding, so sorting it raises no per-item change
            ' events. ResetBindings afterwards makes bound controls reload the whole list.
            Dim l As List(Of ColorMapData) = Me.Items
            Dim mdc As New ColorMapDataComparer([property], direction)
            l.Sort(mdc)
        End If

        m_IsSorted = True
        m_SortProperty = [property]
        m_SortDirection = direction
        Me.ResetBindings()
    End Sub
    Private disposedValue As Boolean = False        ' So we can detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            'dispose for every Datas (if needed)
            Dim Datas As ColorMapData
            For Each Datas In Me
                'in case of bitmap
                Datas.Image.Dispose()
            Next
        End If
        Me.disposedValue = True
    End Sub
#Region " IDisposable Support "

    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
