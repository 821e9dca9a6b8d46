' Represents a database choice as a list item. The constructor picks a localized label and an
' index: 0 for the default database and 1 for any other type. ToString returns that label, so a
' combo box displays it.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Resources
<ComVisible(False)>
Public Class DatabaseManager
#Region " data members "

    'declaration of variable for database
    Private Database As Object
    Private DatabaseAbsolutePath As String = ""
    Private DatabaseName As String = ""
    Private CustomText As String = ""
    Private DefaultText As String = ""
    Dim DatabaseIndex As Integer = 0
    Private CurrentDbType As SelnoLia.DatabaseType

#End Region

#Region " construction "

    Sub New(ByVal DbType As SelnoLia.DatabaseType)
        If DbType = SelnoLia.DatabaseType.NorratoDefaultDatabase Then
            DefaultText = mGlobalRes.SeylSpecRes("DefaultText")
            DatabaseIndex = 0
            DbType = SelnoLia.DatabaseType.NorratoDefaultDatabase
        Else
            ' Any value other than the default type ends up here, including values other than
            ' UserDefinedDatabase.
            DefaultText = mGlobalRes.SeylSpecRes("CustomText")
            DatabaseIndex = 1
            DbType = SelnoLia.DatabaseType.UserDefinedDatabase
        End If

    End Sub

#End Region

#Region " public properties of class "


#End Region

    Public ReadOnly Property DatabaseText() As String
        Get
            Return DefaultText
        End Get
    End Property

    ''' <summary>
    ''' Index is declared String, so the integer 0 or 1 comes back as the text "0" or "1".
    ''' </summary>
    Public ReadOnly Property Index() As String
        Get
            Return DatabaseIndex
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return DefaultText
    End Function
End Class
