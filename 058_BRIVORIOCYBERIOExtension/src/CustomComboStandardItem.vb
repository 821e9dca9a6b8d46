' Wraps a speeds-and-feeds standard as a combo item. The icon key and styling show whether it is
' in the current document, and the tooltip is built from its name.
Imports System.Text
Imports BRIVORIO.KBMDAL

Friend Class CustomComboStandardItem
    Inherits CustomComboItemBase

#Region "Constructor"
    Public Sub New(ByRef std As Collections.SpeedsFeeds.Standard, Optional ByVal IsInDocument As Boolean = False)
        Name = std.Name
        Standard = std
        Dim oCYBERIOColors As New KBMDAL.CYBERIOSettings.Colors
        If IsInDocument = True Then
            ImageKey = "Database"
        Else
            ImageKey = "NoDatabase"
        End If
        ' Only a standard missing from the document whose Id is not Guid.Empty is drawn in italic
        ' in the MissingData colour.
        If IsInDocument = False Then

            If std.Id.Equals(Guid.Empty) = False Then

                ForeColor = oCYBERIOColors.MissingData
                FontStyle = Drawing.FontStyle.Italic
            End If
        End If
    End Sub
#End Region

#Region "Properties"
    Public Property Standard() As Collections.SpeedsFeeds.Standard
        Get
            Return Me.m_Standard
        End Get
        Set(ByVal value As Collections.SpeedsFeeds.Standard)
            Me.m_Standard = value
        End Set
    End Property
    Private m_Standard As Collections.SpeedsFeeds.Standard


    ''' <summary>
    ''' Rebuilt on each read; the Id line and its following blank line are added only in debug mode.
    ''' </summary>
    Public ReadOnly Property ToolTipText() As String
        Get
            Dim ToolTip As New StringBuilder
            Dim mySettings As New KBMDAL.CYBERIOSettings.DataBase


            If mySettings.DebugMode = True Then
                ToolTip.AppendLine("Id: " & Standard.Id.ToString)
                ToolTip.AppendLine()
            End If
            ToolTip.AppendLine("Name: " & Standard.Name)
            Return ToolTip.ToString
        End Get
    End Property
    Private m_ToolTip As String
#End Region
End Class
