Imports System.Data.OleDb
Imports System.Data.SqlClient


    
