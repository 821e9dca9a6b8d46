' Turns a unit and database type into database file names, a localized display name and an index,
' all computed once in the constructor and exposed read-only. ToString returns the display name so
' an instance can be listed directly in a control. Tag carries an arbitrary caller object
' unrelated to the unit settings.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
<ComVisible(False)>
Public Class UnitManager
    ''' <summary>
    ''' Only reachable through Tag; it has no connection to DatabaseUnit.
    ''' </summary>
    Private Unit As Object
    Private DatabaseAbsolutePath As String = ""
    Private UnitName As String = ""
    Private CustomDatabaseName As String = ""
    Private DefaultDatabaseName As String = ""
    Private BaseDatabaseName As String = ""
    Private DatabaseType As DordatraEnums.DatabaseType
    Private DatabaseUnit As DordatraEnums.Unit
    ''' <summary>
    ''' 0 for Inch and 1 for Metric; it stays 0 for any other enum value, because InitEntries has no
    ''' branch for one.
    ''' </summary>
    Private UnitIndex As Integer

    Public ReadOnly Property SelectedUnitIndex() As Integer
        Get
            Return UnitIndex
        End Get
    End Property

    Public ReadOnly Property SelectedUnit() As DordatraEnums.Unit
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

    Public Sub New(dbUnit As DordatraEnums.Unit, dbType As DordatraEnums.DatabaseType)
        DatabaseUnit = dbUnit
        DatabaseType = dbType
        InitEntries()
    End Sub

    <Bindable(True), Localizable(False)>
    Public Property Tag() As Object
        Get
            Return Unit
        End Get
        Set(value As Object)
            Unit = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return UnitName
    End Function

    ''' <summary>
    ''' Fills only one of the default or custom name, chosen by DatabaseType, and leaves the other
    ''' empty. The base name is always the standard file for the unit. For example, Metric with
    ''' UserDefinedDatabase gives custom "UDordatra-EDM_Metric.mdb", default "", base
    ''' "NDordatra-EDM_Metric.mdb" and index 1. A unit other than Inch or Metric leaves every name
    ''' empty.
    ''' </summary>
    Private Sub InitEntries()
        Select Case DatabaseUnit
            Case DordatraEnums.Unit.Inch
                Select Case DatabaseType
                    Case DordatraEnums.DatabaseType.DordatraDefaultDatabase
                        DefaultDatabaseName = "NDordatra-EDM_Inch.mdb"
                    Case DordatraEnums.DatabaseType.UserDefinedDatabase
                        CustomDatabaseName = "UDordatra-EDM_Inch.mdb"
                End Select
                ' The display name comes from localized resources, so it can differ by culture,
                ' while file names stay fixed.
                UnitName = My.Resources.Inch
                BaseDatabaseName = "NDordatra-EDM_Inch.mdb"
                UnitIndex = 0
            Case DordatraEnums.Unit.Metric
                Select Case DatabaseType
                    Case DordatraEnums.DatabaseType.DordatraDefaultDatabase
                        DefaultDatabaseName = "NDordatra-EDM_Metric.mdb"
                    Case DordatraEnums.DatabaseType.UserDefinedDatabase
                        CustomDatabaseName = "UDordatra-EDM_Metric.mdb"
                End Select
                UnitName = My.Resources.Metric
                BaseDatabaseName = "NDordatra-EDM_Metric.mdb"
                UnitIndex = 1
        End Select

    End Sub

End Class
