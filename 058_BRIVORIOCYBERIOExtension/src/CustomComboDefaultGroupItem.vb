' Wraps a default technology group as a combo item. Its icon key and styling show whether the
' group is in the current document, and its tooltip text is built on demand.
Imports System.Text
Imports BRIVORIO.KBMDAL

Friend Class CustomComboDefaultGroupItem
    Inherits CustomComboItemBase

#Region "Constructor"
    Public Sub New(ByRef dg As Collections.DefaultTechnology.DefaultTechGroup, Optional ByVal IsInDocument As Boolean = False)
        Name = dg.Name
        DefaultTechGroup = dg
        Dim oCYBERIOColors As New KBMDAL.CYBERIOSettings.Colors
        If IsInDocument = True Then
            ImageKey = "Database"
        Else
            ImageKey = "NoDatabase"
        End If
        ' Only a group that is absent from the document and has a non-empty Id gets the
        ' MissingData colour in italic; a Guid.Empty Id keeps the default look with the NoDatabase
        ' icon.
        If IsInDocument = False Then

            If dg.Id.Equals(Guid.Empty) = False Then

                ForeColor = oCYBERIOColors.MissingData
                FontStyle = Drawing.FontStyle.Italic
            End If
        End If
    End Sub
#End Region

#Region "Properties"
    Public Property DefaultTechGroup() As Collections.DefaultTechnology.DefaultTechGroup
        Get
            Return Me.m_DefaultTechGroup
        End Get
        Set(ByVal value As Collections.DefaultTechnology.DefaultTechGroup)
            Me.m_DefaultTechGroup = value
        End Set
    End Property
    Private m_DefaultTechGroup As Collections.DefaultTechnology.DefaultTechGroup


    ''' <summary>
    ''' Rebuilt on every read: the Id line appears only in debug mode, and Name and Description are
    ''' separated by a blank line.
    ''' </summary>
    Public ReadOnly Property ToolTipText() As String
        Get
            Dim ToolTip As New StringBuilder
            Dim mySettings As New KBMDAL.CYBERIOSettings.DataBase


            If mySettings.DebugMode = True Then
                ToolTip.AppendLine("Id: " & DefaultTechGroup.Id.ToString)
                ToolTip.AppendLine()
            End If
            ToolTip.AppendLine("Name: " & DefaultTechGroup.Name)
            ToolTip.AppendLine()
            ToolTip.AppendLine("Description: " & DefaultTechGroup.Description)
            Return ToolTip.ToString
        End Get
    End Property
    Private m_ToolTip As String
#End Region
End Class
