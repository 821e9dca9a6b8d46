' Wraps a combo box as the editor for one enumerated Technology parameter, picked by CLCode.
' InitializeControl must be given a Technology before the control is used. It loads the
' parameter's current value into the combo, clears that parameter's Expression and fills the label
' from its caption. An unknown CLCode shows an error instead. After that, each non-empty selection
' change writes the chosen item's Value back into the same Technology item and raises
' OnValueChanged, passing the item inside a ParamEnumValueEventArgs.
Option Explicit On

Imports ValvaFen

Public Class ESPRITParameterEnum
    Dim m_Tech As Technology

    Friend Event OnValueChanged(ByVal Sender As System.Object, ByVal e As ParamEnumValueEventArgs)

    Public Sub InitializeControl(ByRef Tech As Technology)
        ' The latest Technology passed is kept for write-back, and the combo is re-initialised
        ' with each one.
        m_Tech = Tech
        CustomParameterCombo1.InitializeControl(Tech)
        ' If the code is missing, the combo is still initialised but gets no value, and no
        ' Expression is cleared.
        If Tech.HasClCode(CLCode) Then
            SetValue(Tech.Item(CStr(CLCode)).Value)
            Tech.Item(CStr(CLCode)).Expression = ""
        Else
            Utilities.ShowError("Invalid CLCode" & vbCrLf & vbCrLf & ParameterName & " CLCode " & CLCode)
        End If
        ' SetCaption runs after m_Tech is assigned, so the label can be filled here even when
        ' CLCode was set earlier at design time.
        SetCaption()
    End Sub
    Friend Sub SetValue(ByVal Val As Integer)
        CustomParameterCombo1.SetValue(Val)
    End Sub
    Friend Function GetValue() As Integer
        ' This reads the combo's current value. It is not re-read from the Technology.
        Return CustomParameterCombo1.GetValue.Value
    End Function
    Friend Function GetText() As String
        Return CustomParameterCombo1.Text
    End Function
    <System.ComponentModel.Category("CustomProperties")> Public Property ShowIcons() As Boolean
        Get
            Return CustomParameterCombo1.Showicons
        End Get
        Set(ByVal Value As Boolean)
            CustomParameterCombo1.Showicons = Value
        End Set
    End Property
    <System.ComponentModel.Category("CustomProperties")> Public Property CaptionWidth() As Integer
        Get
            Return PanelName.Width
        End Get
        Set(ByVal Value As Integer)
            PanelName.Width = Value
        End Set
    End Property
    <System.ComponentModel.Category("CustomProperties")> Public Property ToolTipText() As String
        Get
            Return CustomParameterCombo1.ToolTipText
        End Get
        Set(ByVal Value As String)
            CustomParameterCombo1.ToolTipText = Value
        End Set
    End Property
    Dim m_ToolTipText As String
    <System.ComponentModel.Category("CustomProperties")> Public Property ParameterName() As String
        Get
            Return m_ParameterName
        End Get
        Set(ByVal Value As String)
            m_ParameterName = Value
        End Set
    End Property
    Dim m_ParameterName As String
    <System.ComponentModel.Category("CustomProperties")> Public Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
        Set(ByVal Value As Integer)
            ' Setting CLCode before InitializeControl only stores it. SetCaption does nothing
            ' while m_Tech is Nothing, so the label is filled later by InitializeControl.
            m_CLCode = Value
            CustomParameterCombo1.CLCode = m_CLCode
            SetCaption()
        End Set
    End Property
    ''' <summary>
    ''' Only the text after the last "|" of the parameter caption is shown, so "Milling|Feed|Mode"
    ''' shows "Mode". A caption with no "|" is shown whole. A code not in the Technology leaves the
    ''' label unchanged.
    ''' </summary>
    Private Sub SetCaption()
        If Not m_Tech Is Nothing Then
            If m_Tech.HasClCode(CLCode) Then
                Dim Temp As String = m_Tech.Item(CStr(CLCode)).Caption
                If InStrRev(Temp, "|") <> 0 Then
                    Temp = Mid(Temp, InStrRev(Temp, "|") + 1)
                End If
                LabelName.Text = Temp
            End If
        End If
    End Sub
    Dim m_CLCode As Integer
    Dim m_MirrorCLCode As Integer = -1
    ''' <summary>
    ''' Every resize forces the height back to 23, so only the width can change. Any exception
    ''' raised by that assignment is discarded.
    ''' </summary>
    Private Sub ParameterEnum_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Me.Height = 23
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CustomParameterCombo1_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles CustomParameterCombo1.SelectedValueChanged
        ' A cleared selection writes nothing and raises no event. The write-back uses the
        ' Technology stored by InitializeControl.
        If Not CustomParameterCombo1.SelectedItem Is Nothing Then
            m_Tech.Item(CStr(CLCode)).Value = CType(CustomParameterCombo1.SelectedItem, CustomParameterItem).Value
            RaiseEvent OnValueChanged(Me, New ParamEnumValueEventArgs(CustomParameterCombo1.SelectedItem))
        End If
    End Sub
End Class
''' <summary>
''' Carries the item that was selected to OnValueChanged handlers.
''' </summary>
Class ParamEnumValueEventArgs
    Inherits System.EventArgs
    Dim m_CustomParameterItem As CustomParameterItem
    Friend Sub New(ByVal CPI As CustomParameterItem)
        m_CustomParameterItem = CPI
    End Sub
    Public Property CustomParameterItem() As CustomParameterItem
        Get
            Return m_CustomParameterItem
        End Get
        Set(ByVal Value As CustomParameterItem)
            m_CustomParameterItem = Value
        End Set
    End Property
End Class
