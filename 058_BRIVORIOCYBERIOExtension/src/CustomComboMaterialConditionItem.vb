' Wraps a speeds-and-feeds material condition as a combo item. The icon key and styling show
' whether it is in the current document, and the tooltip is built from its name.
Imports System.Text
Imports BRIVORIO.KBMDAL

Friend Class CustomComboMaterialConditionItem
    Inherits CustomComboItemBase

#Region "Constructor"
    Public Sub New(ByRef mc As Collections.SpeedsFeeds.MaterialCondition, Optional ByVal IsInDocument As Boolean = False)
        Name = mc.Name
        MaterialCondition = mc
        Dim oCYBERIOColors As New KBMDAL.CYBERIOSettings.Colors
        If IsInDocument = True Then
            ImageKey = "Database"
        Else
            ImageKey = "NoDatabase"
        End If
        ' Greyed italic styling is applied only to a condition missing from the document whose Id
        ' is not Guid.Empty; one with an empty Id keeps the default colours and just the
        ' NoDatabase icon.
        If IsInDocument = False Then

            If mc.Id.Equals(Guid.Empty) = False Then

                ForeColor = oCYBERIOColors.MissingData
                FontStyle = Drawing.FontStyle.Italic
            End If
        End If
    End Sub
#End Region

#Region "Properties"
    Public Property MaterialCondition() As Collections.SpeedsFeeds.MaterialCondition
        Get
            Return Me.m_MaterialCondition
        End Get
        Set(ByVal value As Collections.SpeedsFeeds.MaterialCondition)
            Me.m_MaterialCondition = value
        End Set
    End Property
    Private m_MaterialCondition As Collections.SpeedsFeeds.MaterialCondition


    ''' <summary>
    ''' Built afresh on each read; the Id and a blank line precede the name only when debug mode is
    ''' on.
    ''' </summary>
    Public ReadOnly Property ToolTipText() As String
        Get
            Dim ToolTip As New StringBuilder
            Dim mySettings As New KBMDAL.CYBERIOSettings.DataBase


            If mySettings.DebugMode = True Then
                ToolTip.AppendLine("Id: " & MaterialCondition.Id.ToString)
                ToolTip.AppendLine()
            End If
            ToolTip.AppendLine("Name: " & MaterialCondition.Name)
            Return ToolTip.ToString
        End Get
    End Property
    Private m_ToolTip As String
#End Region

End Class
