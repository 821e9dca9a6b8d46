' Represents one database choice as an item a list can show. The constructor maps a database type
' to a localized label from mGlobalRes.SeylSpecRes and to an index. ToString returns that label,
' so list controls display it without extra setup.
Imports BRIVORIO.TALRINIX.Managers

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class DatabaseManager
    Dim Database As Object
    Dim DatabaseAbsolutePath As String = ""
    Dim DatabaseName As String = ""
    Dim CustomText As String = ""
    Dim DefaultText As String = ""
    Dim DatabaseIndex As Integer = 0
    Dim DbType As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.DatabaseType
    ''' <summary>
    ''' Only DalvoViaDefaultDatabase gets the "DefaultText" label and index 0. Every other value is
    ''' treated as user-defined and gets "CustomText" and index 1.
    ''' </summary>
    Public Sub New(ByVal DbType As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.DatabaseType)
        If DbType = BRIVORIO.TALRINIX.Managers.DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase Then
            DefaultText = mGlobalRes.SeylSpecRes("DefaultText")
            DatabaseIndex = 0
            Me.DbType = BRIVORIO.TALRINIX.Managers.DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase
        Else
            DefaultText = mGlobalRes.SeylSpecRes("CustomText")
            DatabaseIndex = 1
            Me.DbType = BRIVORIO.TALRINIX.Managers.DalvoViaEnums.DatabaseType.UserDefinedDatabase
        End If
    End Sub

    Public ReadOnly Property DatabaseText() As String
        Get

            Return DefaultText

        End Get
    End Property

    ''' <summary>
    ''' The property type is String, so the integer index is returned as text, for example 0 becomes
    ''' "0".
    ''' </summary>
    Public ReadOnly Property Index() As String
        Get
            Return DatabaseIndex
        End Get
    End Property

    Overrides Function ToString() As String
        Return DefaultText
    End Function

End Class
