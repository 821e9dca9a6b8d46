' Wraps a speeds-and-feeds material class as a combo item. The icon and styling mark whether it is
' in the current document, and the tooltip is built from its name.
Imports System.Text
Imports BRIVORIO.KBMDAL

Friend Class CustomComboMaterialClassItem
    Inherits CustomComboItemBase

#Region "Constructor"
    Public Sub New(ByRef mc As Collections.SpeedsFeeds.MaterialClass, Optional ByVal IsInDocument As Boolean = False)
        Name = mc.Name
        MaterialClass = mc
        Dim oCYBERIOColors As New KBMDAL.CYBERIOSettings.Colors
        If IsInDocument = True Then
            ImageKey = "Database"
        Else
            ImageKey = "NoDatabase"
        End If
        ' The italic MissingData styling applies only when the class is absent from the document
        ' and has a non-empty Id; a Guid.Empty Id keeps the default colours.
        If IsInDocument = False Then

            If mc.Id.Equals(Guid.Empty) = False Then

                ForeColor = oCYBERIOColors.MissingData
                FontStyle = Drawing.FontStyle.Italic
            End If
        End If
    End Sub
#End Region

#Region "Properties"
    Public Property MaterialClass() As Collections.SpeedsFeeds.MaterialClass
        Get
            Return Me.m_MaterialClass
        End Get
        Set(ByVal value As Collections.SpeedsFeeds.MaterialClass)
            Me.m_MaterialClass = value
        End Set
    End Property
    Private m_MaterialClass As Collections.SpeedsFeeds.MaterialClass


    ''' <summary>
    ''' Rebuilt on each read: the Id line and a blank line come first only in debug mode, followed
    ''' by the name.
    ''' </summary>
    Public ReadOnly Property ToolTipText() As String
        Get
            Dim ToolTip As New StringBuilder
            Dim mySettings As New KBMDAL.CYBERIOSettings.DataBase


            If mySettings.DebugMode = True Then
                ToolTip.AppendLine("Id: " & MaterialClass.Id.ToString)
                ToolTip.AppendLine()
            End If
            ToolTip.AppendLine("Name: " & MaterialClass.Name)
            Return ToolTip.ToString
        End Get
    End Property
    Private m_ToolTip As String
#End Region

End Class
