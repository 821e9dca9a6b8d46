' Describes either the default or a user-defined database by a resource text and an index. The
' constructor fixes both, and DatabaseText and ToString return the same text, so the object shows
' that text wherever it is converted to a string.
Imports BRIVORIO.MiteTor.IxriRia
Imports System.Runtime.InteropServices

<ComVisible(False)>
Public Class DatabaseManager
    Private Database As Object
    Private DatabaseAbsolutePath As String = ""
    Private DatabaseName As String = ""
    Private CustomText As String = ""
    Private DefaultText As String = ""
    Private DatabaseIndex As Integer = 0
    Private DbType As DordatraEnums.DatabaseType


    Public Sub New(ByVal DbType As DordatraEnums.DatabaseType)
        ' Any type other than the default database takes the custom text and index 1.
        If DbType = DordatraEnums.DatabaseType.DordatraDefaultDatabase Then 'Set default text (Default, Custom)
            DefaultText = My.Resources.DefaultText
            DatabaseIndex = 0
            DbType = DordatraEnums.DatabaseType.DordatraDefaultDatabase

        Else
            DefaultText = My.Resources.CustomText
            DatabaseIndex = 1
            DbType = DordatraEnums.DatabaseType.UserDefinedDatabase
        End If
    End Sub

    Public ReadOnly Property DatabaseText() As String
        Get
            Return Me.DefaultText
        End Get
    End Property

    Public ReadOnly Property Index() As String
        Get
            Return Me.DatabaseIndex
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Me.DefaultText
    End Function

End Class
