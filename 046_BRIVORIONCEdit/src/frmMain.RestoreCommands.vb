' Restores the saved toolbar and dock layouts, first deleting both saved files when the product
' version's fourth part differs from the value stored in settings.
Option Strict Off
Option Explicit On

Imports System.IO
Imports EspritConstants
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win
Imports ActiproSoftware.SyntaxEditor
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTabControl

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Private Methods"

    Private Sub RestoreCommands()

        Dim sCommandDefaultsFile As String = Utilities.GetCommandDefaultsFile()
        Dim sTreeDefaultsFile As String = Utilities.GetTreeDefaultsFile()

        Dim majorVersion As Integer

        Dim sVersion As String = Application.ProductVersion
        Dim sVer As String() = Split(Application.ProductVersion, ".")
        Try
            majorVersion = CInt(sVer(3))
        Catch ex As Exception

        End Try
        ' Each delete has its own Try, so one failure doesn't block the other.
        If majorVersion <> Globals.Settings.MajorVersion Then
            Try
                If File.Exists(sCommandDefaultsFile) Then
                    File.Delete(sCommandDefaultsFile)
                End If
            Catch ex As Exception

            End Try
            Try
                If File.Exists(sTreeDefaultsFile) Then
                    File.Delete(sTreeDefaultsFile)
                End If
            Catch ex As Exception

            End Try
        End If

        ' Separate Try blocks let a missing or unreadable file fail alone.
        Try
            If File.Exists(sCommandDefaultsFile) Then
                UltraToolbarsManager1.LoadFromBinary(sCommandDefaultsFile)
            End If
        Catch ex As Exception

        End Try
        Try
            If File.Exists(sTreeDefaultsFile) Then
                UltraDockManager1.LoadFromBinary(sTreeDefaultsFile)
            End If
        Catch ex As Exception

        End Try
        ' Storing the value keeps the files on the next start with the same version.
        Globals.Settings.MajorVersion = majorVersion
        ' Called after both loads.
        SetMenuStrings()

    End Sub


#End Region


End Class
