Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel

Namespace DataSets

    Public Interface ITableAdapter

        Sub InitializeAdapter()
        Sub SetCommands(ByVal SelectCommandText As String)
        '''<summary>
        ''' Fills a DataTable.
        ''' </summary>
        ''' <returns>The number of rows successfully added to the DataTable or, for UPDATE and DELETE statements, the number of rows changed.</returns>
        ''' <param name="dataTable">The DataTable to fill.</param>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Fill, True)> _
        Function Fill(ByVal dataTable As System.Data.DataTable) As Integer
        Property ClearBeforeFill As Boolean

        Property TableName As String

        ''' <summary>
        ''' Exposes the underlying SqlDataAdapter so callers can reach its commands and settings.
        ''' </summary>
        ReadOnly Property Adapter As SqlClient.SqlDataAdapter

    End Interface

End Namespace
