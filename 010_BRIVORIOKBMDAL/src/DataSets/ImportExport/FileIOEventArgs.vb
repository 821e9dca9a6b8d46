' Event data for file steps, holding a FileInfo for the path and, for error events, the exception
' that occurred.
Option Strict Off
Option Explicit On

Imports System.IO
Namespace DataSets.ImportExport
Public Class FileIOEventArgs
    Inherits System.EventArgs

    ''' <summary>
    ''' Used by the progress events, where HasException is False.
    ''' </summary>
    Public Sub New(ByVal FileName As String)
        Me.New(FileName, Nothing)
    End Sub 'New

    Public Sub New(ByVal FileName As String, ByVal Ex As Exception)
        Try
            ' Errors building the FileInfo, for example from a Nothing or malformed path, are
            ' swallowed and leave FileInfo as Nothing, so handlers should check it before use.
            m_FileInfo = New FileInfo(FileName)
        Catch exFileInfo As Exception

        End Try

        m_Exception = Ex
    End Sub 'New

    Private m_FileInfo As FileInfo
    Public Property FileInfo() As FileInfo
        Get
            Return m_FileInfo
        End Get
        Set(ByVal Value As FileInfo)
            m_FileInfo = Value
        End Set
    End Property 'FileInfo

    Public ReadOnly Property HasException() As Boolean
        Get
            Return Not (Exception Is Nothing)
        End Get
    End Property 'HasException
    Private m_Exception As Exception

    Public Property Exception() As Exception
        Get
            Return m_Exception
        End Get
        Set(ByVal Value As Exception)
            m_Exception = Value
        End Set
    End Property 'Exception
End Class 'FileIOEventArgs
End Namespace
