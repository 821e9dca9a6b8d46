' Declares the designer half of a Windows Forms user control for part features, holding
' processing, filter and paste-value state and releasing designer-created components on disposal.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.CYBERIOSettings

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PartsFeatures
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Component Generator events and declarations"

    Private m_IsProcessing As Boolean
    Private m_RunningThreads As Integer
    Private m_DisposeAfterThread As Boolean

    Private m_CYBERIOSettings As CYBERIOPartFeaturesProcessesManager


#End Region


#Region "Contructor Destructor"

    Private m_FeatureTypePasteValues As List(Of PasteValue)

    Private m_UnitFilter As UnitFilter
    Private m_ViewFilter As ViewFilter
    Private m_TypeFilter As TypeFilter

    Friend FeatureTypes_IgnorePopulate As Boolean
    Private m_binrename As Boolean
#End Region

#Region "Properties"

#End Region

    Private m_InUpdate As Boolean

    Private m_bAfterImport As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose and only when the designer created a
        ' container; during finalization they are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs last in every case, so the control's own resources are freed after
        ' its components.
        MyBase.Dispose(disposing)
    End Sub

End Class
