' Wraps a part type as a combo item. The icon and styling show whether it is in the current
' document, and the tooltip lists its name and description.
Imports System.Text
Imports BRIVORIO.KBMDAL

Friend Class CustomComboPartTypeItem
    Inherits CustomComboItemBase

#Region "Constructor"
    Public Sub New(ByRef pt As Collections.PartsFeaturesProcesses.PartType, Optional ByVal IsInDocument As Boolean = False)
        Name = pt.Name
        PartType = pt
        Dim oCYBERIOColors As New KBMDAL.CYBERIOSettings.Colors
        ' Reloads the colour settings before MissingData is read below; the other item types in
        ' this document read it without reloading.
        oCYBERIOColors.Reload()
        If IsInDocument = True Then
            ImageKey = "Database"
        Else
            ImageKey = "NoDatabase"
        End If
        ' Italic MissingData styling is used only for a part type absent from the document with a
        ' non-empty Id; a Guid.Empty Id keeps the default look.
        If IsInDocument = False Then

            If pt.Id.Equals(Guid.Empty) = False Then

                ForeColor = oCYBERIOColors.MissingData
                FontStyle = Drawing.FontStyle.Italic
            End If
        End If
    End Sub
#End Region

#Region "Properties"
    Public Property PartType() As Collections.PartsFeaturesProcesses.PartType
        Get
            Return Me.m_Parttype
        End Get
        Set(ByVal value As Collections.PartsFeaturesProcesses.PartType)
            Me.m_Parttype = value
        End Set
    End Property
    Private m_Parttype As Collections.PartsFeaturesProcesses.PartType


    ''' <summary>
    ''' Rebuilt on every read: the Id appears only in debug mode, and Name and Description are
    ''' separated by a blank line.
    ''' </summary>
    Public ReadOnly Property ToolTipText() As String
        Get
            Dim ToolTip As New StringBuilder
            Dim mySettings As New KBMDAL.CYBERIOSettings.DataBase


            If mySettings.DebugMode = True Then
                ToolTip.AppendLine("Id: " & PartType.Id.ToString)
                ToolTip.AppendLine()
            End If
            ToolTip.AppendLine("Name: " & PartType.Name)
            ToolTip.AppendLine()
            ToolTip.AppendLine("Description: " & PartType.Description)
            Return ToolTip.ToString
        End Get
    End Property
    Private m_ToolTip As String
#End Region
End Class
