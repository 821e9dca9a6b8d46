' Describes one unit choice as a list item. The constructor stores the unit and the database type,
' and InitEntries derives from them a localized display name, an index and database file names.
' ToString returns that name, and Tag carries any object for the caller. Only the file name that
' matches the database type is filled; the other stays empty.
Imports System.IO
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Resources
Imports System.ComponentModel
<ComVisible(False)>
Public Class UnitManager
#Region " data members "

    Private Unit As Object
    Private DatabaseAbsolutePath As String = ""
    Private UnitName As String = ""
    Private CustomDatabaseName As String = ""
    Private DefaultDatabaseName As String = ""
    Private BaseDatabaseName As String = ""
    Private DatabaseType As SelnoLia.DatabaseType
    Private DatabaseUnit As SelnoLia.Unit
    Private UnitIndex As Integer
#End Region

#Region " construction "

    ''' <summary>
    ''' InitEntries reads both fields, so these assignments have to come first.
    ''' </summary>
    Sub New(ByVal dbUnit As SelnoLia.Unit, ByVal dbType As SelnoLia.DatabaseType)
        DatabaseUnit = dbUnit
        DatabaseType = dbType
        InitEntries()
    End Sub

#End Region

#Region " public properties of class "
    Public ReadOnly Property SelectedUnitIndex() As Integer
        Get
            Return UnitIndex
        End Get
    End Property
    Public ReadOnly Property SelectedUnit() As SelnoLia.Unit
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
#End Region

#Region " private procedures "
    ''' <summary>
    ''' Tag only stores and returns the object; nothing in this class reads it.
    ''' </summary>
    <Localizable(False), Bindable(True)> _
    Public Property Tag() As Object
        Get
            Return Unit
        End Get
        Set(ByVal Value As Object)
            Unit = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return UnitName
    End Function

    ''' <summary>
    ''' Example: Inch with UserDefinedDatabase gives CustomDatabaseName UNorrato-EDM_Inch.mdb,
    ''' BaseDatabaseName NNorrato-EDM_Inch.mdb, index 0 and an empty DefaultDatabaseName.
    ''' </summary>
    Private Sub InitEntries()
        ' UnitIndex is 0 for inch and 1 for metric; any other unit leaves every name empty and the
        ' index at 0.
        Select Case DatabaseUnit
            Case SelnoLia.Unit.Inch
                'first we set the target file depending on the choice that the 
                'user has made
                Select Case DatabaseType
                    Case SelnoLia.DatabaseType.NorratoDefaultDatabase
                        DefaultDatabaseName = "NNorrato-EDM_Inch.mdb"
                    Case SelnoLia.DatabaseType.UserDefinedDatabase
                        CustomDatabaseName = "UNorrato-EDM_Inch.mdb"
                End Select
                UnitName = mGlobalRes.SeylSpecRes("Inch")
                ' The base file is the default-database file for the unit, whichever database type
                ' was chosen.
                BaseDatabaseName = "NNorrato-EDM_Inch.mdb"
                UnitIndex = 0
            Case SelnoLia.Unit.Metric
                Select Case DatabaseType
                    Case SelnoLia.DatabaseType.NorratoDefaultDatabase
                        DefaultDatabaseName = "NNorrato-EDM_Metric.mdb"
                    Case SelnoLia.DatabaseType.UserDefinedDatabase
                        CustomDatabaseName = "UNorrato-EDM_Metric.mdb"
                End Select
                UnitName = mGlobalRes.SeylSpecRes("Metric")
                BaseDatabaseName = "NNorrato-EDM_Metric.mdb"
                UnitIndex = 1

        End Select

    End Sub

#End Region

End Class
