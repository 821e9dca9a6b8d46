' Builds an ordered list of TechnologyCategory objects and maps cutting cycles onto them. Each
' constructor picks which categories to add, and in what order, through GetCategoryBydbCategory.
' It then calls SettechList, which loads every cutting cycle once and keys each cycle Id to the
' list entry whose CategoryID equals that cycle's Category. GetCategoryByTechnologyType answers
' the same question for one technology type at a time: it queries cycles on demand and caches hits
' in a second table. Lookups return the instances held in the list, so callers that use IndexOf or
' Contains must compare against those instances.
Imports DbConst = BRIVORIO.KBMDAL.Database.DataBaseConstants
Namespace TechnologyUtilities
Public Class TechnologyCategories
    Inherits CollectionBase
    ''' <summary>
    ''' Cycle Id to TechnologyCategory map, built once by SettechList and handed out as-is by
    ''' TechList; it stays Nothing until a constructor finishes.
    ''' </summary>
    Private m_TechList As Hashtable

    ''' <summary>
    ''' Passes OperationsOnly as False, so every category allowed by the license path below is kept.
    ''' </summary>
    Public Sub New(ByVal CheckSecurity As Boolean)
        Me.New(False, CheckSecurity)
    End Sub
    ''' <summary>
    ''' OperationsOnly drops the tool, technology-insert and Obsolete categories. CheckSecurity
    ''' decides whether each machining category is gated by a license feature or added
    ''' unconditionally. The list order produced here is the order Item indexes and lookups scan.
    ''' </summary>
    Public Sub New(ByVal OperationsOnly As Boolean, ByVal CheckSecurity As Boolean)
        Dim isDordatra As Boolean = False
        Try
            isDordatra = EspritSetupInfo.OEMInstall = EspritSetupInfo.InstallType.Dordatra
        Catch ex As Exception

        End Try

        ' When this is True, MillingTool, TurningTool, every TechnologyInsert category and
        ' Obsolete are skipped in both branches below, with the exception of the
        ' SolidMillTechnologyInsert line in the unlicensed branch.
        Dim InsertOnly As Boolean = OperationsOnly
        ' Each machining category is checked with the feature number equal to the CategoryID it
        ' receives. For example, SolidMillMold gets ID 58 and is checked with FeatureValid(58).
        If CheckSecurity Then
            If Not InsertOnly Then
                ' The tool categories carry no license check; only OperationsOnly controls them.
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.MillingTool))
            End If

            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.TurningTool))
            End If

            If ESPRITLicense.FeatureValid(58, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillMold))
            End If
            If ESPRITLicense.FeatureValid(59, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillMold5x))
            End If
            If ESPRITLicense.FeatureValid(60, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTurnMold))
            End If
            If ESPRITLicense.FeatureValid(61, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTurnMold5x))
            End If
            If ESPRITLicense.FeatureValid(7, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillFreeForm))
            End If

            If ESPRITLicense.FeatureValid(6, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTraditional))
            End If

            If ESPRITLicense.FeatureValid(8, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillProduction))
            End If

            ' Checks feature 6 again, the same feature as SolidMillTraditional, so the mill insert
            ' category only ever appears next to it.
            If ESPRITLicense.FeatureValid(6, False) Then
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTechnologyInsert))
                End If
            End If


            If ESPRITLicense.FeatureValid(11, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidTurnTraditional))
            End If

            If ESPRITLicense.FeatureValid(12, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTurnTraditional))
            End If

            If ESPRITLicense.FeatureValid(13, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTurnProduction))
            End If

            ' Reuses feature 11 from SolidTurnTraditional, so the turn insert category follows the
            ' same license as the traditional turn category.
            If ESPRITLicense.FeatureValid(11, False) Then
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidTurnTechnologyInsert))
                End If
            End If

            ' Feature 4 matches the generic wire CategoryID, but it gates every wire brand in this
            ' block. Each brand is added directly before its insert category, for example Lorvalor
            ' 43 then 143.
            If ESPRITLicense.FeatureValid(4, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireSelvotro))
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireSelvotroTechnologyInsert))
                End If
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireMitsubishi))
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireMitsubishiTechnologyInsert))
                End If
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireNorrato))
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireNorratoTechnologyInsert))
                End If
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireLorvalor))
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireLorvalorTechnologyInsert))
                End If
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireFanuc))
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireFanucTechnologyInsert))
                End If

                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireDordatra))
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireDordatraTechnologyInsert))
                End If

                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireGeneric))
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireGenericTechnologyInsert))
                End If
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireTalvevio))
                If Not InsertOnly Then
                    Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireTalvevioTechnologyInsert))
                End If
            End If
            ' Platinum (5) and RotaryWork (63) have their own features and are not covered by the
            ' wire feature 4.
            If ESPRITLicense.FeatureValid(5, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWirePlatinum))
            End If

            If ESPRITLicense.FeatureValid(63, False) Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireRotaryWork))
            End If

            ' Obsolete is added last, so it sits at the end of the list whenever it is present.
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.Obsolete))
            End If
            ' Must run after the final Add because it scans Me; since m_TechList is built only
            ' once, anything added afterwards would never be mapped.
            SettechList()
        Else
            ' Without the security check, every mill, turn and wire category is added in a fixed
            ' order. MillingTool and TurningTool never appear in this branch.
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillMold))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillMold5x))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTurnMold))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTurnMold5x))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillFreeForm))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTraditional))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillProduction))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTechnologyInsert))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidTurnTraditional))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTurnTraditional))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidMillTurnProduction))
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidTurnTechnologyInsert))
            End If

            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireSelvotro))
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireSelvotroTechnologyInsert))
            End If
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireMitsubishi))
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireMitsubishiTechnologyInsert))
            End If
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireNorrato))
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireNorratoTechnologyInsert))
            End If
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireLorvalor))
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireLorvalorTechnologyInsert))
            End If
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireFanuc))
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireFanucTechnologyInsert))
            End If
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireDordatra))
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireDordatraTechnologyInsert))
            End If

            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireGeneric))
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireGenericTechnologyInsert))
            End If
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireTalvevio))
            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireTalvevioTechnologyInsert))
            End If
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWirePlatinum))
            Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.SolidWireRotaryWork))

            If Not InsertOnly Then
                Me.Add(GetCategoryBydbCategory(DbConst.dbTechCategory.Obsolete))
            End If
            SettechList()
        End If
    End Sub
    ''' <summary>
    ''' Loads all cutting cycles and, for each one, stores the first list entry whose CategoryID
    ''' equals the cycle's Category. A cycle with Category 43 is mapped only if the Lorvalor
    ''' category was added. Cycles whose category is absent are left out of the table. The Nothing
    ''' check makes later calls do nothing.
    ''' </summary>
    Private Sub SettechList()
        If m_TechList Is Nothing Then
            m_TechList = New Hashtable
            Dim technologies As New KBMDAL.Collections.Constants.espCuttingCycles
            technologies.Fill()
            Dim technology As KBMDAL.Collections.Constants.espCuttingCycle
            For Each technology In technologies
                For Each cat As TechnologyCategory In Me
                    If cat.CategoryID = technology.Category Then
                        ' Exit For keeps only the first matching category; Hashtable.Add would
                        ' throw if two cycles shared the same Id.
                        m_TechList.Add(technology.Id, cat)
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds categories in array order with no license or OperationsOnly filtering. A value repeated
    ''' in the array gives duplicate entries, and the lookups then match the first one.
    ''' </summary>
    Public Sub New(ByVal dbTechCategory As DbConst.dbTechCategory())
        For Each category As DbConst.dbTechCategory In dbTechCategory
            Me.Add(GetCategoryBydbCategory(category))
        Next
        SettechList()
    End Sub

    ''' <summary>returns a Hastable containing matching (cutting cycle ID, TechnoligyCategory object)</summary>
    Public ReadOnly Property TechList() As Hashtable
        Get
            Return m_TechList
        End Get
    End Property

    ''' <summary>
    ''' Returns a new object on every call. Each CategoryID is the value cutting cycles store in
    ''' Category, for example SolidMillMold gives 58. Wire-brand insert IDs are the brand ID plus
    ''' 100, for example Lorvalor 43 and 143. Unknown values give Nothing.
    ''' </summary>
    Public Function GetCategoryBydbCategory(ByVal dbCategory As DbConst.dbTechCategory) As TechnologyCategory
        Select Case dbCategory
            Case DbConst.dbTechCategory.SolidMillMold
                Return New TechnologyCategory(58, Globals.Strings("String63"))
            Case DbConst.dbTechCategory.SolidMillMold5x
                Return New TechnologyCategory(59, Globals.Strings("String64"))
            Case DbConst.dbTechCategory.SolidMillTurnMold
                Return New TechnologyCategory(60, Globals.Strings("String65"))
            Case DbConst.dbTechCategory.SolidMillTurnMold5x
                Return New TechnologyCategory(61, Globals.Strings("String66"))
            Case DbConst.dbTechCategory.SolidWirePlatinum
                Return New TechnologyCategory(5, Globals.Strings("String33"))
            Case DbConst.dbTechCategory.MillingTool
                Return New TechnologyCategory(102, Globals.Strings("String34"))
            Case DbConst.dbTechCategory.SolidMillFreeForm
                Return New TechnologyCategory(7, Globals.Strings("String35"))
            Case DbConst.dbTechCategory.SolidMillProduction
                Return New TechnologyCategory(8, Globals.Strings("String36"))
            Case DbConst.dbTechCategory.SolidMillTechnologyInsert
                Return New TechnologyCategory(101, Globals.Strings("String37"))
            Case DbConst.dbTechCategory.SolidMillTraditional
                Return New TechnologyCategory(6, Globals.Strings("String38"))
            Case DbConst.dbTechCategory.SolidTurnTraditional
                Return New TechnologyCategory(11, Globals.Strings("String39"))
            Case DbConst.dbTechCategory.SolidMillTurnTraditional
                Return New TechnologyCategory(12, Globals.Strings("String40"))
            Case DbConst.dbTechCategory.SolidMillTurnProduction
                Return New TechnologyCategory(13, Globals.Strings("String41"))
            Case DbConst.dbTechCategory.SolidTurnTechnologyInsert
                Return New TechnologyCategory(111, Globals.Strings("String42"))
            Case DbConst.dbTechCategory.SolidWireLorvalor
                Return New TechnologyCategory(43, Globals.Strings("String43"))
            Case DbConst.dbTechCategory.SolidWireLorvalorTechnologyInsert
                Return New TechnologyCategory(143, Globals.Strings("String44"))
            Case DbConst.dbTechCategory.SolidWireFanuc
                Return New TechnologyCategory(44, Globals.Strings("String45"))
            Case DbConst.dbTechCategory.SolidWireFanucTechnologyInsert
                Return New TechnologyCategory(144, Globals.Strings("String46"))
            Case DbConst.dbTechCategory.SolidWireGeneric
                Return New TechnologyCategory(4, Globals.Strings("String47"))
            Case DbConst.dbTechCategory.SolidWireGenericTechnologyInsert
                Return New TechnologyCategory(104, Globals.Strings("String48"))
            Case DbConst.dbTechCategory.SolidWireSelvotro
                Return New TechnologyCategory(48, Globals.Strings("String49"))
            Case DbConst.dbTechCategory.SolidWireSelvotroTechnologyInsert
                Return New TechnologyCategory(148, Globals.Strings("String50"))
            Case DbConst.dbTechCategory.SolidWireMitsubishi
                Return New TechnologyCategory(49, Globals.Strings("String51"))
            Case DbConst.dbTechCategory.SolidWireMitsubishiTechnologyInsert
                Return New TechnologyCategory(149, Globals.Strings("String52"))
            Case DbConst.dbTechCategory.SolidWireNorrato
                Return New TechnologyCategory(51, Globals.Strings("String58"))
            Case DbConst.dbTechCategory.SolidWireDordatra
                Return New TechnologyCategory(50, Globals.Strings("String53"))
            Case DbConst.dbTechCategory.SolidWireDordatraTechnologyInsert
                Return New TechnologyCategory(150, Globals.Strings("String54"))
            Case DbConst.dbTechCategory.SolidWireNorratoTechnologyInsert
                Return New TechnologyCategory(151, Globals.Strings("String57"))
            Case DbConst.dbTechCategory.TurningTool
                Return New TechnologyCategory(103, Globals.Strings("String55"))
            Case DbConst.dbTechCategory.SolidWireTalvevio
                Return New TechnologyCategory(41, Globals.Strings("String61"))
            Case DbConst.dbTechCategory.SolidWireTalvevioTechnologyInsert
                Return New TechnologyCategory(141, Globals.Strings("String62"))
            Case DbConst.dbTechCategory.SolidWireRotaryWork
                Return New TechnologyCategory(63, Globals.Strings("String67"))
            Case DbConst.dbTechCategory.Obsolete
                ' 5000 lies outside the ranges used by the machining and tool IDs, and no license
                ' feature in the constructors checks it.
                Return New TechnologyCategory(5000, Globals.Strings("String56"))
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Cache for GetCategoryByTechnologyType, kept separate from m_TechList and created on first
    ''' use; it holds only the technology types that found a category.
    ''' </summary>
    Private mhash As Hashtable = Nothing
    ''' <summary>
    ''' Answers from mhash when possible; otherwise it loads the cycles for TechType and matches the
    ''' first one's Category against this list. Results are the same instances held by the
    ''' collection.
    ''' </summary>
    Public Function GetCategoryByTechnologyType(ByVal TechType As Integer) As TechnologyCategory
        Dim category As TechnologyCategory = Nothing
        If mhash Is Nothing Then
            mhash = New Hashtable
        End If
        If mhash.ContainsKey(TechType) Then
            Return mhash(TechType)
        End If

        Dim technologies As New KBMDAL.Collections.Constants.espCuttingCycles
        ' Fill with a TechType argument loads only the cycles for that type, unlike the
        ' parameterless Fill in SettechList.
        technologies.Fill(TechType)
        If technologies.Count > 0 Then
            ' Only the first returned cycle decides the category; any further rows are ignored.
            Dim technology As KBMDAL.Collections.Constants.espCuttingCycle = technologies(0)
            For Each cat As TechnologyCategory In Me
                If cat.CategoryID = technology.Category Then
                    mhash.Add(TechType, cat)
                    category = cat
                    Exit For
                End If
            Next
            ' Returns Nothing when no category matches, without caching, so a later call for the
            ' same type queries cycles again.
            Return category
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Casts the stored entry back to TechnologyCategory. An index outside 0 to Count - 1 throws
    ''' from the underlying list.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As TechnologyCategory
        Get
            Return CType(List.Item(index), TechnologyCategory)
        End Get
    End Property

    ''' <summary>
    ''' Private, so only the constructors can fill the collection; the returned value is the new
    ''' entry's index.
    ''' </summary>
    Private Overloads Function Add(ByVal value As TechnologyCategory) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' TechnologyCategory does not override Equals, so this compares references. An object just
    ''' built by GetCategoryBydbCategory gives -1, even when an entry with the same ID and text
    ''' exists.
    ''' </summary>
    Public Overloads Function IndexOf(ByVal value As TechnologyCategory) As Integer
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' Uses the same reference comparison as IndexOf, so pass an instance taken from Item or from
    ''' one of the lookups.
    ''' </summary>
    Public Overloads Function Contains(ByVal value As TechnologyCategory) As Boolean
        Return (List.Contains(value))
    End Function

    Private Function GetTechnologyCategory(ByVal TechnologyType As Integer) As Integer
        Dim parameters(0) As System.Data.SqlClient.SqlParameter
        parameters(0) = New System.Data.SqlClient.SqlParameter("@Id", TechnologyType)
        Dim o As Object = Nothing
        Try
            o = Database.DataBaseUtilities.ExecuteSql( _
                                                        BRIVORIO.KBMDAL. _
                                                        SQLProcedures.espCuttingCycle.GetById(), _
                                                CommandType.Text, _
                                                Database.DataBaseUtilities.SQLType.ExecuteQuery, _
                                                parameters)
        Catch ex As Exception

        End Try
        If o Is Nothing Then
            Return -1
        End If
        Dim dt As DataTable = Nothing
        Try
            dt = CType(o, DataTable)
        Catch ex As Exception

        End Try
        If dt Is Nothing Then
            Return -1
        End If

        Dim dr As DataRow = Nothing
        Try
            dr = dt.Rows(0)
        Catch ex As Exception

        End Try
        If dr Is Nothing Then
            Return -1
        End If

        Dim retVal As Integer = CType(dr("_TechType"), Integer)
        dt.Dispose()
        Return retVal


    End Function

End Class

''' <summary>
''' Pairs a numeric category ID with its display text. It holds no other state and performs no
''' validation.
''' </summary>
Public Class TechnologyCategory
    Private m_Category As String
    Private m_CategoryID As Integer

    Public Sub New(ByVal CategoryId As Integer, ByVal Category As String)
        m_Category = Category
        m_CategoryID = CategoryId
    End Sub

    Public Property Category() As String
        Get
            Return m_Category
        End Get
        Set(ByVal Value As String)
            m_Category = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing this on an instance already in a collection alters later
    ''' GetCategoryByTechnologyType matches, but it does not update the TechList map that was
    ''' already built.
    ''' </summary>
    Public Property CategoryID() As Integer
        Get
            Return m_CategoryID
        End Get
        Set(ByVal Value As Integer)
            m_CategoryID = Value
        End Set
    End Property

End Class
End Namespace
