' Reads a hierarchy of data items from an IDalvoViaDatabase, picking the query by comparing the
' generic type T with each known item type at run time. Most child types are looked up by the id
' of their parent, for example Workpiece by machine id and WireMaterial by workpiece id, down to
' Cut by cut-setting id, so callers walk the tree one level at a time. Results are converted to
' IEnumerable(Of T) with CType, which relies on the branch having already matched T to the element
' type of the query.
Namespace Repositories

''' <summary>
''' T is limited to DataItem so the lookups can read Description on any element; the _database used
''' throughout is held by DalvoViaBaseRepository, which receives it from this constructor.
''' </summary>
Public Class DalvoViaRepository(Of T As DataItem)
    Inherits DalvoViaBaseRepository(Of T)

#Region "Constructor"

    Public Sub New(database As Database.IDalvoViaDatabase)
        MyBase.New(database)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Supports Machine only: machines are fetched with Guid.Empty as the database id, so the
    ''' result never depends on caller input; any other T throws InvalidOperationException.
    ''' </summary>
    Public Overrides Function GetAllItems() As IEnumerable(Of T)

        Dim dataType As Type = GetType(T)

        If dataType Is GetType(Machine) Then
            Return CType(_database.GetMachinesByDatabaseId(Guid.Empty), IEnumerable(Of T))
        Else
            Throw New InvalidOperationException("Unable to retrieve Data Items for the specified type")
        End If

    End Function

#End Region

    ''' <summary>
    ''' Returns the children of parentId for the type T; for Machine, parentId is ignored and
    ''' Guid.Empty is passed, as in GetAllItems. A T with no branch throws InvalidOperationException
    ''' rather than returning an empty sequence.
    ''' </summary>
    Public Overrides Function GetByParentId(ByVal parentId As System.Guid) As System.Collections.Generic.IEnumerable(Of T)
        Dim dataType As Type = GetType(T)

        If dataType Is GetType(Machine) Then
            Return CType(_database.GetMachinesByDatabaseId(Guid.Empty), IEnumerable(Of T))
        ElseIf dataType Is GetType(Workpiece) Then
            Return CType(_database.GetWorkpiecesByMachineId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(WireMaterial) Then
            Return CType(_database.GetWireMaterialsByWorkpieceId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(WireDiameter) Then
            Return CType(_database.GetWireDiametersByWireMaterialId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(PieceHeight) Then
            Return CType(_database.GetPieceHeightsByWireId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(Tolerance) Then
            Return CType(_database.GetTolerancesByPieceHeightId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(TechnologyPriority) Then
            Return CType(_database.GetTechnologyPrioritiesByToleranceId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(TaperAngle) Then
            Return CType(_database.GetTaperAnglesByTechnologyPriorityId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(SandBlast) Then
            ' SandBlast is keyed by a Variocut id and Variocut (below) by a TaperAngle id, so in
            ' the hierarchy Variocut sits above SandBlast even though its branch comes later here.
            Return CType(_database.GetSandBlastsByVariocutId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(NozzleType) Then
            Return CType(_database.GetNozzleTypesBySandBlastId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(Variocut) Then
            Return CType(_database.GetVariocutsByTaperAngleId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(FormTolerance) Then
            Return CType(_database.GetFormTolerancesByNozzleTypeId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(CutItem) Then
            ' CutItem rows are the cut settings, fetched by form tolerance id; Cut rows are then
            ' fetched by a cut-setting id.
            Return CType(_database.GetCutSettingsByFormToleranceId(parentId), IEnumerable(Of T))
        ElseIf dataType Is GetType(Cut) Then
            Return CType(_database.GetCutsByCutSettingId(parentId), IEnumerable(Of T))
        Else
            Throw New InvalidOperationException("Unable to retrieve Data Items for the specified type")
        End If

    End Function

    ''' <summary>
    ''' Finds the child of parentId whose Description equals data, ignoring case, and returns
    ''' Nothing when none matches; WireMaterial, CutItem and Cut use their own rules, and a T with
    ''' no branch here, such as WireDiameter, falls through to Nothing instead of throwing.
    ''' </summary>
    Public Overrides Function GetFirstByParentId(ByVal data As String, ByVal parentId As System.Guid) As T
        Dim dataType As Type = GetType(T)

        If dataType Is GetType(Machine) Then
            ' ToList runs the query once before the filter; as in GetByParentId, Machine ignores
            ' parentId and passes Guid.Empty.
            Dim machines As IEnumerable(Of T) = CType(_database.GetMachinesByDatabaseId(Guid.Empty).ToList(), IEnumerable(Of T))
            If machines Is Nothing Then
                Return Nothing
            End If
            Return machines.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(Workpiece) Then
            Dim workPieces As IEnumerable(Of T) = CType(_database.GetWorkpiecesByMachineId(parentId).ToList(), IEnumerable(Of T))
            If workPieces Is Nothing Then
                Return Nothing
            End If
            Return workPieces.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(WireMaterial) Then
            Dim wiremater As IEnumerable(Of T) = CType(_database.GetWireMaterialsByWorkpieceId(parentId), IEnumerable(Of T))
            If wiremater Is Nothing Then
                Return Nothing
            End If
            ' Casting to WireMaterial exposes Wire1, Wire2 and the diameters that T lacks; the
            ' match is turned back into T through CObj, and no match stays Nothing.
            Dim list As IEnumerable(Of WireMaterial) = wiremater.Cast(Of WireMaterial)().ToList()
            ' A semicolon-separated key such as "A;B;0.25;0.30" selects by Wire1 "A", Wire2 "B",
            ' WireDiameter1 0.25 and WireDiameter2 0.30, comparing text ignoring case and
            ' diameters exactly; such a key must have at least four fields, while data without a
            ' semicolon falls back to a Description match.
            Dim s() As String = data.Split(New Char() {";"c}, StringSplitOptions.None)
            If System.Linq.Enumerable.Count(s) > 1 Then
                Dim wiredi1 As Double = 0.0
                Dim wiredi2 As Double = 0.0

                ' TryParse uses the current culture and leaves 0.0 when a field is not a number,
                ' so an unparsable diameter only matches items whose diameter is 0.
                Double.TryParse(s(2), wiredi1)
                Double.TryParse(s(3), wiredi2)

                Return DirectCast(CObj(list.Where(Function(p) p.Wire1.Equals(s(0), StringComparison.OrdinalIgnoreCase) AndAlso _
                                  p.Wire2.Equals(s(1), StringComparison.OrdinalIgnoreCase) AndAlso _
                                  p.WireDiameter1.Equals(wiredi1) AndAlso _
                                  p.WireDiameter2.Equals(wiredi2)).FirstOrDefault()), T)
            End If
            Return DirectCast(CObj(list.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()), T)
        ElseIf dataType Is GetType(PieceHeight) Then
            Dim pieceHeights As IEnumerable(Of T) = CType(_database.GetPieceHeightsByWireId(parentId).ToList(), IEnumerable(Of T))
            If pieceHeights Is Nothing Then
                Return Nothing
            End If
            Return pieceHeights.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(Tolerance) Then
            Dim tolerances As IEnumerable(Of T) = CType(_database.GetTolerancesByPieceHeightId(parentId).ToList(), IEnumerable(Of T))
            If tolerances Is Nothing Then
                Return Nothing
            End If
            Return tolerances.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(TechnologyPriority) Then
            Dim technolProrities As IEnumerable(Of T) = CType(_database.GetTechnologyPrioritiesByToleranceId(parentId).ToList(), IEnumerable(Of T))
            If technolProrities Is Nothing Then
                Return Nothing
            End If
            Return technolProrities.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(TaperAngle) Then
            Dim taperAngles As IEnumerable(Of T) = CType(_database.GetTaperAnglesByTechnologyPriorityId(parentId).ToList(), IEnumerable(Of T))
            If taperAngles Is Nothing Then
                Return Nothing
            End If
            Return taperAngles.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(SandBlast) Then
            Dim sandBlasts As IEnumerable(Of T) = CType(_database.GetSandBlastsByVariocutId(parentId).ToList(), IEnumerable(Of T))
            If sandBlasts Is Nothing Then
                Return Nothing
            End If
            Return sandBlasts.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(NozzleType) Then
            Dim nozzleTypes As IEnumerable(Of T) = CType(_database.GetNozzleTypesBySandBlastId(parentId).ToList(), IEnumerable(Of T))
            If nozzleTypes Is Nothing Then
                Return Nothing
            End If
            Return nozzleTypes.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(Variocut) Then
            Dim variocuts As IEnumerable(Of T) = CType(_database.GetVariocutsByTaperAngleId(parentId).ToList(), IEnumerable(Of T))
            If variocuts Is Nothing Then
                Return Nothing
            End If
            Return variocuts.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(FormTolerance) Then
            Dim formTolerances As IEnumerable(Of T) = CType(_database.GetFormTolerancesByNozzleTypeId(parentId).ToList(), IEnumerable(Of T))
            If formTolerances Is Nothing Then
                Return Nothing
            End If
            Return formTolerances.Where(Function(p) p.Description.Equals(data, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
        ElseIf dataType Is GetType(CutItem) Then
            Dim cutSettings As IEnumerable(Of T) = CType(_database.GetCutSettingsByFormToleranceId(parentId).ToList(), IEnumerable(Of T))
            If cutSettings Is Nothing Then
                Return Nothing
            End If
            ' Unlike the other branches, data is not compared and First is used, so an empty
            ' cut-setting list throws InvalidOperationException instead of returning Nothing.
            Return cutSettings.First()
        ElseIf dataType Is GetType(Cut) Then
            ' For Cut, data is ignored and the first cut of the query result is returned.
            Return CType(_database.GetCutsByCutSettingId(parentId), IEnumerable(Of T)).FirstOrDefault()
        End If

        ' Reached only for a T with no branch above, e.g. WireDiameter.
        Return Nothing

    End Function

    ''' <summary>
    ''' Only CutItem can be fetched by a list of ids; every other T throws NotImplementedException.
    ''' </summary>
    Public Overrides Function GetItemsById(ByVal ids As System.Collections.Generic.IList(Of Guid)) As System.Collections.Generic.IEnumerable(Of T)
        Dim dataType As Type = GetType(T)

        If dataType Is GetType(CutItem) Then
            Return CType(_database.GetCutSettingsById(ids), IEnumerable(Of T))
        End If

        Throw New NotImplementedException("GetItemsById")
    End Function

    ''' <summary>
    ''' Writes are not supported: Insert and Delete both throw NotImplementedException for every T.
    ''' </summary>
    Public Overrides Function Insert(ByVal entities As System.Collections.Generic.IList(Of T)) As Boolean
        Throw New NotImplementedException
    End Function

    Public Overrides Function Delete(ByVal entities As System.Collections.Generic.IList(Of T)) As Boolean
        Throw New NotImplementedException
    End Function

End Class

End Namespace
