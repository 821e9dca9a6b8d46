' Holds program-wide shared state that callers reach without the module name: a resource helper, a
' culture, the main OLE DB connection and a transaction.
Imports BRIVORIO.TALRINIX.IxriRia
Imports System.Globalization
Imports System.Data.OleDb

<HideModuleName()>
Module mGlobalRes
    'Only take the brivorio resources to translate until the real page translation is called
    Public SeylSpecRes As New ResourceHelper(ResourceHelper.CultureSource.CurrentEspritCulture, "Resources")
    Public mCi As CultureInfo
    Public Property MainDatabaseConnection As OleDbConnection
        Get
            Return mMainDatabaseConnection
        End Get
        Set(value As OleDbConnection)
            ' Assigning a new connection closes and disposes the previous one first, so code still
            ' holding the old object cannot use it afterwards; assigning Nothing just releases it.
            If mMainDatabaseConnection IsNot Nothing Then
                If mMainDatabaseConnection.State = ConnectionState.Open Then
                    mMainDatabaseConnection.Close()
                End If
                mMainDatabaseConnection.Dispose()
            End If
            mMainDatabaseConnection = value
        End Set
    End Property
    Private mMainDatabaseConnection As OleDbConnection
    Public mGlobalTransaction As OleDbTransaction
End Module
