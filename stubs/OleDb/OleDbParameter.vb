' Stand-in for System.Data.OleDb.OleDbParameter, OleDbParameterCollection and OleDbType. Jet binds its
' ? markers by position and ignores the names, so the collection keeps the parameters in the order they
' were added and OleDbCommand hands their values to SQLite in that order.
Option Strict On
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        ''' <summary>
        ''' DbType stays Object whatever Value holds, where the real parameter infers it from the
        ''' value; OleDbType, Precision and Scale are not here.
        ''' </summary>
        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of OleDbParameter)

        Friend Sub New()
        End Sub

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim parameter As New OleDbParameter(parameterName, value)
            _items.Add(parameter)
            Return parameter
        End Function

        Public Overrides Function Add(value As Object) As Integer
            ' A Nothing value is added as it is, where the real collection throws
            ' ArgumentNullException.
            _items.Add(DirectCast(value, OleDbParameter))
            Return _items.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each value As Object In values
                Add(value)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return DirectCast(_items, ICollection).SyncRoot
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Dim index As Integer = IndexOf(parameterName)
            If index < 0 Then Throw New IndexOutOfRangeException(String.Format("An OleDbParameter with ParameterName '{0}' is not contained by this OleDbParameterCollection.", parameterName))
            Return _items(index)
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _items.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            _items.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            ' An unknown name gives ArgumentOutOfRangeException from the list, where the real
            ' collection throws IndexOutOfRangeException.
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _items(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _items(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub
    End Class

    ''' <summary>The OLE DB data type names; 022 checks a Jet DDL type name against them.</summary>
    Public Enum OleDbType
        ''' <summary>
        ''' Members take VB's default numbering from zero rather than the OLE DB type codes of the
        ''' real enum, so only the names match.
        ''' </summary>
        BigInt
        Binary
        [Boolean]
        BSTR
        [Char]
        Currency
        [Date]
        DBDate
        DBTime
        DBTimeStamp
        [Decimal]
        [Double]
        Empty
        [Error]
        Filetime
        Guid
        IDispatch
        [Integer]
        IUnknown
        LongVarBinary
        LongVarChar
        LongVarWChar
        Numeric
        PropVariant
        [Single]
        SmallInt
        TinyInt
        UnsignedBigInt
        UnsignedInt
        UnsignedSmallInt
        UnsignedTinyInt
        VarBinary
        VarChar
        [Variant]
        VarNumeric
        VarWChar
        WChar
    End Enum

End Namespace
