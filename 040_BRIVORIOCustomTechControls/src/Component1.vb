' Sets up an owner-drawn combo that allows selection from its list only and lets items have
' different heights. Item measuring goes straight to the base class, and the MeasureItem handler
' adds nothing.
Option Strict On
Option Explicit On

Imports System.ComponentModel

Public Class Component1

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        ' Runs the parameterless constructor first, so the style settings are applied before the
        ' instance is added to the container.
        MyClass.New()
        If (Not container Is Nothing) Then
            container.Add(Me)
        End If
    End Sub

    Public Sub New()

        InitializeComponent()

        Me.DropDownStyle = ComboBoxStyle.DropDownList
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawVariable
    End Sub

    Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        MyBase.OnMeasureItem(e)

    End Sub

    Private Sub Component1_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles Me.MeasureItem

    End Sub
End Class
