' Loads and saves the three security tables of a typed dataset through table adapters that are
' created on first use. All three adapters share one SQL connection, which is fetched once per
' dataset instance. FillAll clears the dataset, then loads applications, rights and users.
' UpdateAll writes changes back in four passes across the three adapters, with user rows split
' around the parent tables.
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.Database

Namespace DataSets.Security
Partial Public Class dsSecurity

    ''' <summary>
    ''' Cached connection handed to every table adapter; stays Nothing until SharedSqlConnection is
    ''' first read.
    ''' </summary>
    Private m_Connection As SqlConnection

    Public Sub FillAll(ByVal AcceptChangesDuringFill As Boolean) Implements IDataSet.FillAll
        ' Clearing first means a repeated call does not keep rows from the previous load alongside
        ' the new ones.
        Me.Clear()

        With tblApplicationsDataAdapter
            ' When False, filled rows stay in the Added state, so a later UpdateAll would try to
            ' insert them again.
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(tblApplication)
        End With

        With tblRightsDataAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(tblDatabaseRights)
        End With

        With tblUsersDataAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(tblDatabaseUsers)
        End With

    End Sub
    ''' <summary>
    ''' Deleted user rows are sent first, then parents are written, so new applications and rights reach
    ''' the database before the user rows that point at them. With ContinueUpdateOnError, a failing row
    ''' gets a row error and the rest are still sent.
    ''' </summary>
    Public Sub UpdateAll(ByVal AcceptChangesDuringUpdate As Boolean, ByVal ContinueUpdateOnError As Boolean) Implements IDataSet.UpdateAll

        With tblUsersDataAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            ' An empty filter and sort with DataViewRowState.Deleted picks only deleted user rows,
            ' so the final pass does not send them a second time.
            .Update(tblDatabaseUsers.Select("", "", DataViewRowState.Deleted))
        End With

        With tblApplicationsDataAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(tblApplication)
        End With

        With tblRightsDataAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(tblDatabaseRights)
        End With

        With tblUsersDataAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            ' Deleted user rows were sent in the first pass, and unchanged rows are left out of
            ' this array.
            .Update(tblDatabaseUsers.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent))
        End With

    End Sub

    Private ReadOnly Property SharedSqlConnection() As SqlConnection
        Get
            ' The connection is fetched on first use only, so every adapter built afterwards
            ' receives this same object.
            If (m_Connection Is Nothing) Then
                m_Connection = DataConnection.SQLConnection()
            End If

            Return m_Connection

        End Get
    End Property


#Region " TableAdabters"

#Region "Fields"

    Private m_tblApplicationsTableAdapter As tblApplicationsTableAdapter
    Private m_tblUsersTableAdapter As tblUsersTableAdapter
    Private m_tblRightsTableAdapter As tblRightsTableAdapter

#End Region

#Region "Properties"

    Public ReadOnly Property tblApplicationsDataAdapter() As tblApplicationsTableAdapter
        Get
            If (m_tblApplicationsTableAdapter Is Nothing) Then
                ' Built with the shared connection, so fills and updates through this adapter use
                ' the same connection as the other two.
                m_tblApplicationsTableAdapter = New tblApplicationsTableAdapter(SharedSqlConnection)
            End If

            Return m_tblApplicationsTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblUsersDataAdapter() As tblUsersTableAdapter
        Get
            If (m_tblUsersTableAdapter Is Nothing) Then
                m_tblUsersTableAdapter = New tblUsersTableAdapter(SharedSqlConnection)
            End If

            Return m_tblUsersTableAdapter
        End Get
    End Property


    Public ReadOnly Property tblRightsDataAdapter() As tblRightsTableAdapter
        Get
            If (m_tblRightsTableAdapter Is Nothing) Then
                m_tblRightsTableAdapter = New tblRightsTableAdapter(SharedSqlConnection)
            End If

            Return m_tblRightsTableAdapter
        End Get
    End Property

#End Region

#End Region

End Class
End Namespace
