' Widens ComboBox dropdowns to fit their items, and keeps the entries and selections used by the
' database dialog. UnitManager turns a unit and a database type into database file names, a
' localized display name and a list position; its ToString returns that name, so a ComboBox can
' show it. DBParams is the COM-creatable store for the user's choices. Callers Add a name, or a
' name and an ID, for each Table value, and set the unit and database type. GetParams then returns
' the stored names in Table order.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Module ComboboxExtensions
	' some global extensions to the combobox class
	' to autosize the dropdownbox after some items have
	' been added or deleted..

	Public Sub AutoSizeDropDownWidth(ByVal sender As ComboBox)
		' With no items the dropdown falls back to the control's own width, which also undoes any
		' earlier widening.
		If sender.Items.Count = 0 Then
			sender.DropDownWidth = sender.Width
			Return
		End If
		' Items are copied to a plain array, then each is measured as its ToString text in the
		' control's font.
		Dim strArray(sender.Items.Count - 1) As Object
		sender.Items.CopyTo(strArray, 0)
		' The Graphics from CreateGraphics is disposed by the Using block once measuring ends.
		Using g As System.Drawing.Graphics = sender.CreateGraphics()
			' Starting from the current width means the dropdown only grows here. With
			' DropDownWidth 120 and items measuring 95 and 140, it becomes 140. If every item
			' measures under 120, it stays 120.
			Dim maxWidth As Integer = sender.DropDownWidth
			For Each sWord In strArray
				' MeasureString gives a fractional width, which is converted to Integer here.
				Dim temp As Integer = g.MeasureString(sWord.ToString(), sender.Font).Width
				If temp > maxWidth Then
					maxWidth = temp
				End If
			Next
			If maxWidth > sender.DropDownWidth Then
				sender.DropDownWidth = maxWidth
			End If
		End Using
	End Sub
End Module
''' <summary>
''' Entry for a unit selection list. All its values are fixed once by the constructor, so a
''' different unit or database type needs a new instance.
''' </summary>
<ComVisible(False)> _
Public Class UnitManager
	''' <summary>
	''' Holds whatever the caller stores through Tag; the class itself never reads it.
	''' </summary>
	Private Unit As Object
	Private DatabaseAbsolutePath As String = ""
	Private UnitName As String = ""
	Private CustomDatabaseName As String = ""
	Private DefaultDatabaseName As String = ""
	Private BaseDatabaseName As String = ""
    Private DatabaseType As SelvotroEnums.DatabaseType
    Private DatabaseUnit As SelvotroEnums.Unit
	Private UnitIndex As Integer
    Public ReadOnly Property SelectedUnitIndex() As Integer
        Get
            Return UnitIndex
        End Get
    End Property
    Public ReadOnly Property SelectedUnit() As SelvotroEnums.Unit
        Get
            Return DatabaseUnit
        End Get
    End Property
    Public ReadOnly Property SelectedUnitName() As String
        Get
            Return UnitName
        End Get
    End Property
    Public ReadOnly Property UnitCustomDatabaseName() As String
        Get
            Return CustomDatabaseName
        End Get
    End Property
    Public ReadOnly Property UnitBaseDatabaseName() As String
        Get
            Return BaseDatabaseName
        End Get
    End Property
    Public ReadOnly Property UnitDefaultDatabaseName() As String
        Get
            Return DefaultDatabaseName
        End Get
    End Property
    Public Sub New(ByVal dbUnit As SelvotroEnums.Unit, ByVal dbType As SelvotroEnums.DatabaseType)
        DatabaseUnit = dbUnit
        DatabaseType = dbType
        InitEntries()
    End Sub
    <Localizable(False), Bindable(True)> _
    Public Property Tag() As Object
        Get
            Return Unit
        End Get
        Set(ByVal value As Object)
            Unit = value
        End Set
    End Property
    Public Overrides Function ToString() As String
        Return UnitName
    End Function
    Private Sub InitEntries()
        ' Only the name matching the database type is set, and the other of DefaultDatabaseName
        ' and CustomDatabaseName stays empty. BaseDatabaseName is set for either type. UnitIndex
        ' is 0 for inch and 1 for metric.
        Select Case DatabaseUnit
            Case SelvotroEnums.Unit.Inch
                Select Case DatabaseType
                    Case SelvotroEnums.DatabaseType.SelvotroDefaultDatabase
                        DefaultDatabaseName = "NSelvotro-Inch.mdb"
                    Case SelvotroEnums.DatabaseType.UserDefinedDatabase
                        CustomDatabaseName = "USelvotro-Inch.mdb"
                End Select
                UnitName = mGlobalRes.SeylSpecRes("Inch")
                BaseDatabaseName = "NSelvotro-Inch.mdb"
                UnitIndex = 0
            Case SelvotroEnums.Unit.Metric
                Select Case DatabaseType
                    Case SelvotroEnums.DatabaseType.SelvotroDefaultDatabase
                        DefaultDatabaseName = "NSelvotro-Metric.mdb"
                    Case SelvotroEnums.DatabaseType.UserDefinedDatabase
                        CustomDatabaseName = "USelvotro-Metric.mdb"
                End Select
                UnitName = mGlobalRes.SeylSpecRes("Metric")
                BaseDatabaseName = "NSelvotro-Metric.mdb"
                UnitIndex = 1
        End Select
    End Sub
End Class
''' <summary>
''' ht maps each Table value, used as an Integer key, to an item name, and htID maps the same key to
''' its ID. Add, Remove, Clear and the constructor change both tables together.
''' </summary>
<ProgId("VallaNix.DBParams")> _
<Guid("26DE2137-66DD-47b1-AE44-B8D47A960C59")> _
<ClassInterface(ClassInterfaceType.None)> _
Public Class DBParams
    Implements BRIVORIO.VallaNix.IDBParams
    Private ht As Hashtable
    Private htID As New Hashtable
    Private htUnit As New Hashtable
    Private htDatabase As New Hashtable
    ''' <summary>
    ''' Both start at the first enum members, Inch and the default database, and the constructor
    ''' sets those same values again.
    ''' </summary>
    Public myUnit As SelvotroEnums.Unit = Nothing
    Public myDatabase As SelvotroEnums.DatabaseType = Nothing
    Public ReadOnly Property DatabaseType() As SelvotroEnums.DatabaseType Implements BRIVORIO.VallaNix.IDBParams.DatabaseType
        Get
            Return myDatabase
        End Get
    End Property
    Public ReadOnly Property UnitType() As SelvotroEnums.Unit Implements BRIVORIO.VallaNix.IDBParams.UnitType
        Get
            Return myUnit
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when the table has no entry, as a Hashtable indexer gives Nothing for a
    ''' missing key.
    ''' </summary>
    Public ReadOnly Property ItemsName(ByVal pType As SelvotroEnums.Table) As <MarshalAs(UnmanagedType.BStr)> String Implements BRIVORIO.VallaNix.IDBParams.ItemsName
        Get
            Dim i As Integer = pType
            Dim s As String = ht.Item(i)
            Return (s)
        End Get
    End Property
    Public ReadOnly Property ItemsID(ByVal pType As SelvotroEnums.Table) As <MarshalAs(UnmanagedType.BStr)> String Implements BRIVORIO.VallaNix.IDBParams.ItemsID
        Get
            Dim i As Integer = pType
            Dim s As String = htID.Item(i)
            Return (s)
        End Get
    End Property
	Public Sub New()
		ht = New Hashtable
		htID = New Hashtable
		myUnit = SelvotroEnums.Unit.Inch
		myDatabase = SelvotroEnums.DatabaseType.SelvotroDefaultDatabase
	End Sub
    ''' <summary>
    ''' The COM overload stores a name only. It sets the ID to an empty string, which also
    ''' overwrites an ID stored earlier for that table.
    ''' </summary>
    Public Sub Add(ByVal pType As SelvotroEnums.Table, <MarshalAs(UnmanagedType.BStr)> ByVal ItemValue As String) Implements BRIVORIO.VallaNix.IDBParams.Add
        Dim i As Integer = pType
        If ht.Contains(i) Then
            ht.Item(i) = ItemValue
            htID.Item(i) = ""
        Else
            ht.Add(i, ItemValue)
            htID.Add(i, "")
        End If
    End Sub
	Public Sub Add(ByVal pType As SelvotroEnums.Table, ByVal ItemValueName As String, ByVal ItemValueID As String)
		Dim i As Integer = pType
		If ht.Contains(i) Then
			ht.Item(i) = ItemValueName
			htID.Item(i) = ItemValueID
		Else
			ht.Add(i, ItemValueName)
			htID.Add(i, ItemValueID)
		End If
	End Sub
	''' <summary>
	''' These overloads ignore the table argument and only replace the unit or the database type; ht
	''' and htID are untouched.
	''' </summary>
	Public Sub Add(ByVal pType As SelvotroEnums.Table, ByVal pType2 As SelvotroEnums.Unit)
		myUnit = pType2
	End Sub
	Public Sub Add(ByVal pType As SelvotroEnums.Table, ByVal pType2 As SelvotroEnums.DatabaseType)
		myDatabase = pType2
	End Sub
    Public Sub Remove(ByVal pType As SelvotroEnums.Table) Implements BRIVORIO.VallaNix.IDBParams.Remove
		Dim i As Integer = pType
        If ht.Contains(i) Then
            ht.Remove(i)
            htID.Remove(i)
        End If
    End Sub
    Public Sub Clear() Implements BRIVORIO.VallaNix.IDBParams.Clear
        ht.Clear()
        htID.Clear()
    End Sub
    ''' <summary>
    ''' The result holds names only, one per stored table, with no gaps. With Machines and Angle
    ''' stored, it has two items, not six.
    ''' </summary>
    Public Function GetParams() As System.Collections.Generic.List(Of String) Implements BRIVORIO.VallaNix.IDBParams.GetParams
        Dim param As New System.Collections.Generic.List(Of String)
        If ht.Count = 0 Then
            'user did not select any input
        Else
            ' The stored keys are read in ascending order, i.e. Table order.
            Dim keys As New System.Collections.Generic.List(Of Integer)
            ' Keys are copied into a list first because Hashtable enumeration order is not
            ' defined.
            For Each k As Integer In ht.Keys
                keys.Add(k)
            Next
            keys.Sort()
            For Each i As Integer In keys
                param.Add(ht.Item(i))
            Next
        End If
        Return param
    End Function
    ''' <summary>
    ''' Returns the internal table itself, so changes made through it alter later GetParams results;
    ''' htID is left as it was.
    ''' </summary>
    Public Function GetParamsHashTable() As Hashtable Implements BRIVORIO.VallaNix.IDBParams.GetParamsHashTable
        Return ht
    End Function
    Public Function GetUnit() As SelvotroEnums.Unit Implements BRIVORIO.VallaNix.IDBParams.GetUnit
        Return myUnit
    End Function
    Public Function GetDatabaseType() As SelvotroEnums.DatabaseType Implements BRIVORIO.VallaNix.IDBParams.GetDatabaseType
        Return myDatabase
    End Function
    Private Function OrderParams() As System.Collections.Generic.List(Of String)
        Dim sl As New System.Collections.Generic.List(Of String)
        'if more parameters will be added, we are going to order them here
        Return sl
    End Function

End Class
