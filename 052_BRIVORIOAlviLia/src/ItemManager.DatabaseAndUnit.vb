''' <summary>
''' Class DatabaseManager
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class DatabaseManager
    Private Database As Object
    Private DatabaseAbsolutePath As String = ""
    Private DatabaseName As String = ""
    Private CustomText As String = ""
    Private DefaultText As String = ""
    Private DatabaseIndex As Integer = 0
    Private DbType As FenriliaEnums.DatabaseType

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DatabaseManager" /> class.
    ''' </summary>
    ''' <param name="DbType">Type of the database.</param>
    Public Sub New(ByVal DbType As FenriliaEnums.DatabaseType)
        ' Any type other than the default database is treated as user-defined, with index 1 and
        ' the "CustomText" resource.
        If DbType = FenriliaEnums.DatabaseType.FenriliaDefaultDatabase Then
            DefaultText = mGlobalRes.SeylSpecRes("DefaultText")
            DatabaseIndex = 0
            DbType = FenriliaEnums.DatabaseType.FenriliaDefaultDatabase
        Else
            DefaultText = mGlobalRes.SeylSpecRes("CustomText")
            DatabaseIndex = 1
            DbType = FenriliaEnums.DatabaseType.UserDefinedDatabase
        End If
    End Sub

    ''' <summary>
    ''' Gets the database text.
    ''' </summary>
    ''' <value>The database text.</value>
    Public ReadOnly Property DatabaseText() As String
        Get
            ' The resource text is also what ToString returns, so list controls show it.
            Return DefaultText
        End Get
    End Property

    ''' <summary>
    ''' Gets the index.
    ''' </summary>
    ''' <value>The index.</value>
    Public ReadOnly Property Index() As String
        Get
            ' Index is typed String, so the integer comes back as "0" or "1".
            Return DatabaseIndex
        End Get
    End Property

    ''' <summary>
    ''' Returns a <see cref="System.String" /> that represents this instance.
    ''' </summary>
    ''' <returns>A <see cref="System.String" /> that represents this instance.</returns>
    Public Overrides Function ToString() As String
        Return DefaultText
    End Function
End Class
''' <summary>
''' Class UnitManager
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class UnitManager
    Private Unit As Object
    Private DatabaseAbsolutePath As String = ""
    Private UnitName As String = ""
    Private CustomDatabaseName As String = ""
    Private DefaultDatabaseName As String = ""
    Private BaseDatabaseName As String = ""
    Private DatabaseType As FenriliaEnums.DatabaseType
    Private DatabaseUnit As FenriliaEnums.Unit
    Private UnitIndex As Integer = 0

    ''' <summary>
    ''' Gets the index of the selected unit.
    ''' </summary>
    ''' <value>The index of the selected unit.</value>
    Public ReadOnly Property SelectedUnitIndex() As Integer
        Get
            Return UnitIndex
        End Get
    End Property
    ''' <summary>
    ''' Gets the selected unit.
    ''' </summary>
    ''' <value>The selected unit.</value>
    Public ReadOnly Property SelectedUnit() As FenriliaEnums.Unit
        Get
            Return DatabaseUnit
        End Get
    End Property

    ''' <summary>
    ''' Gets the name of the selected unit.
    ''' </summary>
    ''' <value>The name of the selected unit.</value>
    Public ReadOnly Property SelectedUnitName() As String
        Get
            Return UnitName
        End Get
    End Property

    ''' <summary>
    ''' Gets the name of the user database
    ''' </summary>
    ''' <value>The name of the user DB.</value>
    Public ReadOnly Property UnitCustomDatabaseName() As String
        Get
            Return CustomDatabaseName
        End Get
    End Property

    ''' <summary>
    ''' Gets the name of the internal default database.
    ''' </summary>
    ''' <value>Returns the name of the internal default database.</value>
    Public ReadOnly Property UnitBaseDatabaseName() As String
        Get
            Return BaseDatabaseName
        End Get
    End Property

    ''' <summary>
    ''' Gets the name of the default database.
    ''' </summary>
    ''' <value>The name of the default database.</value>
    Public ReadOnly Property UnitDefaultDatabaseName() As String
        Get
            Return DefaultDatabaseName
        End Get
    End Property

    ''' <summary>
    ''' Initializes a new instance of the <see cref="UnitManager" /> class.
    ''' </summary>
    ''' <param name="dbUnit">The database unit.</param>
    ''' <param name="dbType">Type of the database.</param>
    Public Sub New(ByVal dbUnit As FenriliaEnums.Unit, ByVal dbType As FenriliaEnums.DatabaseType)
        ' Both fields must be set before InitEntries, which reads them.
        DatabaseUnit = dbUnit
        DatabaseType = dbType
        InitEntries()
    End Sub

    ''' <summary>
    ''' Gets or sets the come object tag.
    ''' </summary>
    ''' <value>The come object tag.</value>
    <System.ComponentModel.Localizable(False)> _
    <System.ComponentModel.Bindable(True)> _
    Public Property Tag() As Object
        Get
            ' The class itself never reads Tag; it only carries a caller's object.
            Return Unit
        End Get
        Set(ByVal Value As Object)
            Unit = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a <see cref="System.String" /> that represents this instance.
    ''' </summary>
    ''' <returns>A <see cref="System.String" /> that represents this instance.</returns>
    Public Overrides Function ToString() As String
        Return UnitName
    End Function

    ''' <summary>
    ''' Inits the entries.
    ''' </summary>
    Private Sub InitEntries()
        ' Only the file name for the chosen database type is set; the other stays empty. Example:
        ' Metric with UserDefinedDatabase gives CustomDatabaseName "UFenrilia-EDM_Metric.mdb", an
        ' empty DefaultDatabaseName, and BaseDatabaseName "NFenrilia-EDM_Metric.mdb". An unlisted
        ' unit leaves every name empty and the index at 0.
        Select Case DatabaseUnit
            Case FenriliaEnums.Unit.Inch
                Select Case DatabaseType
                    Case FenriliaEnums.DatabaseType.FenriliaDefaultDatabase
                        DefaultDatabaseName = "NFenrilia-EDM_Inch.mdb"
                    Case FenriliaEnums.DatabaseType.UserDefinedDatabase
                        CustomDatabaseName = "UFenrilia-EDM_Inch.mdb"
                End Select
                UnitName = mGlobalRes.SeylSpecRes("Inch")
                BaseDatabaseName = "NFenrilia-EDM_Inch.mdb"
                ' UnitIndex equals the numeric value of the Unit member: 0, 1 or 2.
                UnitIndex = 0
            Case FenriliaEnums.Unit.Metric
                Select Case DatabaseType
                    Case FenriliaEnums.DatabaseType.FenriliaDefaultDatabase
                        DefaultDatabaseName = "NFenrilia-EDM_Metric.mdb"
                    Case FenriliaEnums.DatabaseType.UserDefinedDatabase
                        CustomDatabaseName = "UFenrilia-EDM_Metric.mdb"
                End Select
                UnitName = mGlobalRes.SeylSpecRes("Metric")
                BaseDatabaseName = "NFenrilia-EDM_Metric.mdb"
                UnitIndex = 1
            Case FenriliaEnums.Unit.MetricUSA
                Select Case DatabaseType
                    Case FenriliaEnums.DatabaseType.FenriliaDefaultDatabase
                        DefaultDatabaseName = "NFenrilia-EDM_Metric_USA.mdb"
                    Case FenriliaEnums.DatabaseType.UserDefinedDatabase
                        CustomDatabaseName = "UFenrilia-EDM_Metric_USA.mdb"
                End Select

                UnitName = mGlobalRes.SeylSpecRes("Metric_USA")
                BaseDatabaseName = "NFenrilia-EDM_Metric_USA.mdb"
                UnitIndex = 2
        End Select
    End Sub
End Class
