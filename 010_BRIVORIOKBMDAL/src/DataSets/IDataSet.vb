' Declares a data set that fills all its tables and writes back all changes, with the flags it
' passes on.
Imports System
Imports System.Data.SqlClient
Imports System.Transactions
Imports BRIVORIO.KBMDAL.Collections

Namespace DataSets

    Public Interface IDataSet

        Sub FillAll(ByVal AcceptChangesDuringFill As Boolean)

        Sub UpdateAll(ByVal AcceptChangesDuringUpdate As Boolean, _
            ByVal ContinueUpdateOnError As Boolean)

    End Interface

End Namespace
