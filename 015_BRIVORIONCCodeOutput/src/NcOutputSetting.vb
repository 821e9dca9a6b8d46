' Keeps the NC output extension's user settings: dialog sizes and position, grid column widths,
' three NC code flags and the saved output list. Settings hands itself to RegistrySettings.Load
' and Save under a current-user key. The constructor loads at once, while the Save... methods
' other than Save only change memory. Outputs and column widths are held as delimited strings,
' which the Load... methods parse back into an NCOutputs list and a Hashtable.
Imports BRIVORIO.NCCodeOutput.IxriRia
Imports BRIVORIO.NCCodeOutput.Managers

''' <summary>
''' ExitCode mirrors NcOutputEventArgs.DlgExitCode. NcType numbers the three NC code kinds that
''' Settings and DebugInfo hold as separate flags.
''' </summary>
Public Class Enums
    Public Enum ExitCode
        OK = 1
        Cancel = 0
    End Enum
    Public Enum NcType
        StandardNc = 1
        LongNC = 2
        ExtendedNC = 3
    End Enum
End Class

Class Settings
    ''' <summary>
    ''' Each bound starts at -1. LoadLocation and LoadSimpleSize return whatever these fields hold
    ''' after loading.
    ''' </summary>
    Public Width As Integer = -1
    Public Height As Integer = -1
    Public Top As Integer = -1
    Public Left As Integer = -1
    Public DefaultExtension As Object = "nc"
    Public AdvWidth As Integer
    Public AdvHeight As Integer
    Private _loaded As Boolean = False
    ''' <summary>
    ''' The serialized output list holds one "[post;post],folder,name,extension" record per item,
    ''' each ended by "|". SaveNCOutputItems builds it and LoadNCOutputs parses it.
    ''' </summary>
    Private _ncOutputs As String


    Private _standerdNCCode As Boolean = True
    Private _longNCCode As Boolean = False
    Private _extendedNCCode As Boolean = False


    Public Property RecentNCOutputs() As String
        Get
            Return _ncOutputs
        End Get
        Set(ByVal value As String)
            _ncOutputs = value
        End Set
    End Property

    Public Property StandardNCCode() As Boolean
        Get
            Return _standerdNCCode
        End Get
        Set(ByVal value As Boolean)
            _standerdNCCode = Value
        End Set
    End Property

    Public Property LongNCCode() As Boolean
        Get
            Return _longNCCode
        End Get
        Set(ByVal value As Boolean)
            _longNCCode = Value
        End Set
    End Property

    Public Property ExtendedNCCode() As Boolean
        Get
            Return _extendedNCCode
        End Get
        Set(ByVal value As Boolean)
            _extendedNCCode = Value
        End Set
    End Property

    Private _columnInfo As String = String.Empty
    Public Property ColumnInfo() As String
        Get
            Return _columnInfo
        End Get
        Set(ByVal value As String)
            Me._columnInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh list whose items have no parent link, so edits to them do not raise the
    ''' returned list's ItemModified. Enabled is not stored, so every item comes back True.
    ''' </summary>
    Public Function LoadNCOutputs() As Managers.NCOutputs
        Dim list As New NCOutputs
        ' The constructor already calls Reload, so on a constructed instance this guard does not
        ' load again. Call Reload to re-read stored values.
        If Not _loaded Then
            Me.Reload()
        End If
        If Not String.IsNullOrEmpty(_ncOutputs) Then
            Dim str() As String = _ncOutputs.Split(New Char() {Convert.ToChar("|")}, StringSplitOptions.RemoveEmptyEntries)
            Dim s, px As String
            Dim pa() As String
            If str.Length > 0 Then
                For Each s In str
                    ' The split drops empty fields, so a record needs four non-empty parts. For
                    ' example, "[a.pst;b.pst],out,part,nc" gives posts a.pst and b.pst, folder
                    ' out, name part and extension nc.
                    Dim data() As String = s.Split(New Char() {Convert.ToChar(",")}, StringSplitOptions.RemoveEmptyEntries)
                    If data.Length >= 4 Then
                        Dim itm As New NcOutputItem
                        If Not String.IsNullOrEmpty(data(0)) AndAlso data(0).Trim.StartsWith("[") Then
                            ' Trims spaces and both brackets, so "[]" leaves nothing to split and
                            ' the item keeps no posts.
                            px = data(0).Trim(" []".ToCharArray())
                            pa = px.Split(New Char() {Convert.ToChar(";")}, StringSplitOptions.RemoveEmptyEntries)
                            If data.Length > 0 Then
                                For Each i As String In pa
                                    itm.PostsList.Add(i)
                                Next
                            End If
                        End If
                        itm.NcFileFolder = data(1)
                        itm.NcFileName = data(2)
                        itm.NcFileExtension = data(3)
                        list.Add(itm)
                    End If
                Next
            End If
        End If
        Return list
    End Function

    Public Function GetDebugInfo() As DebugInfo
        If Not _loaded Then
            Me.Reload()
        End If
        ' Copies only the three NC code flags, so CutterLocation stays at its False default.
        Dim debugInfo As New DebugInfo
        debugInfo.StandardNCCode = _standerdNCCode
        debugInfo.LongNCCode = _longNCCode
        debugInfo.ExtendedNCCode = _extendedNCCode
        Return debugInfo
    End Function

    ''' <summary>
    ''' Ignores Nothing and does not read CutterLocation. Nothing is persisted until Save is called.
    ''' </summary>
    Public Sub SaveDebugInfo(ByVal debugInfoParam As DebugInfo)
        If debugInfoParam IsNot Nothing Then
            _standerdNCCode = debugInfoParam.StandardNCCode
            _longNCCode = debugInfoParam.LongNCCode
            _extendedNCCode = debugInfoParam.ExtendedNCCode
        End If
    End Sub


    Public Sub SaveOutputDialog(ByVal widthVal As Integer, ByVal heightVal As Integer)
        Width = widthVal
        Height = heightVal
    End Sub

    Public Sub SaveAdvancedDialog(ByVal widthVal As Integer, ByVal heightVal As Integer)
        AdvWidth = widthVal
        AdvHeight = heightVal
    End Sub

    Public Function LoadAdvancedSize() As Size
        If Not _loaded Then
            Me.Reload()
        End If
        Dim sz As New Size
        With sz
            .Width = AdvWidth
            .Height = AdvHeight
        End With
        Return sz
    End Function

    Public Function LoadLocation() As Drawing.Point
        If Not _loaded Then
            Me.Reload()
        End If
        Dim p As New Drawing.Point
        With p
            .X = Left
            .Y = Top
        End With
        Return p
    End Function


    Public Function LoadSimpleSize() As Size
        If Not _loaded Then
            Me.Reload()
        End If
        Dim sz As New Size
        With sz
            .Width = Width
            .Height = Height
        End With
        Return sz
    End Function


    ''' <summary>
    ''' Rebuilds the text from scratch, writing each key as "key|value,". For example, a Name key
    ''' with value 120 stores "Name|120,". Keys are read as String, and a Nothing or empty table
    ''' leaves the text empty.
    ''' </summary>
    Public Sub SaveColumnInfo(ByVal htSize As Hashtable)
        Me._columnInfo = String.Empty
        Dim h As String
        If htSize IsNot Nothing Then
            If htSize.Count > 0 Then
                For Each h In htSize.Keys
                    Me._columnInfo += h & "|" & htSize(h) & ","
                Next
            End If
        End If
    End Sub

    Public Function LoadColumnInfo() As Hashtable
        Dim ht As New Hashtable

        If Not _loaded Then
            Me.Reload()
        End If

        ' Splits records on commas and each key from its value on "|", converting the value with
        ' CInt. A repeated key keeps its last value.
        Dim data() As String = Me.ColumnInfo.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
        If data IsNot Nothing AndAlso data.Length > 0 Then
            For Each s In data
                Dim elm() As String = s.ToString.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                If elm.Length > 0 Then
                    If Not ht.Contains(elm(0)) Then
                        ht.Add(elm(0), CInt(elm(1)))
                    Else
                        ht(elm(0)) = CInt(elm(1))
                    End If
                End If
            Next
        End If
        Return ht
    End Function

    Public Sub SaveNCOutputItems(ByVal pc As NCOutputs)
        ' Rebuilds the string from scratch. Nothing or an empty list leaves it empty, and Enabled
        ' is never written.
        Me._ncOutputs = String.Empty
        If pc IsNot Nothing AndAlso pc.Count > 0 Then
            For Each item As NcOutputItem In pc
                Dim pp_list As String = String.Empty
                If item.PostsList.Count > 0 Then
                    Dim pa(item.PostsList.Count - 1) As String
                    item.PostsList.CopyTo(pa, 0)
                    pp_list = String.Join(";", pa)
                    pp_list = "[" & pp_list & "]"
                Else
                    ' Writes "[]" when there are no posts, so folder, name and extension stay the
                    ' second to fourth fields that LoadNCOutputs reads by position.
                    pp_list = "[]"
                End If

                pp_list &= "," & item.NcFileFolder
                pp_list &= "," & item.NcFileName
                pp_list &= "," & item.NcFileExtension

                Me._ncOutputs &= pp_list & "|"
            Next
        End If
    End Sub

    Public Sub New()
        Reset()
        Me.Reload()
    End Sub

    ''' <summary>
    ''' Clears only the output list. Sizes, flags and column info keep their values.
    ''' </summary>
    Public Sub Reset()
        _ncOutputs = ""
    End Sub
    ''' <summary>
    ''' Clears the output list before loading, then sets _loaded so the Load... methods stop calling
    ''' this.
    ''' </summary>
    Public Sub Reload()
        Reset()
        Dim rs As New RegistrySettings
        rs.Load(RegistrySettings.RootNode.CurrentUser, _
                "Software\CallaNia\esprit\ExtensionSettings\ESPRIT.NCCodeOutput", Me)
        _loaded = True
    End Sub

    Public Sub Save()
        Dim rs As New RegistrySettings
        rs.Save(RegistrySettings.RootNode.CurrentUser, _
                "Software\CallaNia\esprit\ExtensionSettings\ESPRIT.NCCodeOutput", Me)
    End Sub

End Class

''' <summary>
''' Holds a dialog's width, height, top and left, each -1 until it is set.
''' </summary>
Class DialogSettingInfo
    Private _width As Integer = -1
    Private _height As Integer = -1
    Private _top As Integer = -1
    Private _left As Integer = -1
    Public Sub New()

    End Sub
    Public Property Width() As Integer
        Get
            Return _width
        End Get
        Set(ByVal value As Integer)
            _width = value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal value As Integer)
            _height = value
        End Set
    End Property
    Public Property Top() As Integer
        Get
            Return _top
        End Get
        Set(ByVal value As Integer)
            _top = value
        End Set
    End Property
    Public Property Left() As Integer
        Get
            Return _left
        End Get
        Set(ByVal value As Integer)
            _left = value
        End Set
    End Property
End Class
