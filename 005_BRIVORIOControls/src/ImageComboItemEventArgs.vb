''' <summary>
''' Event data carrying the clicked ImageComboItem from the viewer, through the host, to the combo
''' box, which matches it to its Items by Value.
''' </summary>
Public Class ImageComboItemEventArgs
    Inherits EventArgs
    Private m_ParameterEnumItem As ImageComboItem
    Public ReadOnly Property ParameterEnumItem() As ImageComboItem
        Get
            Return m_ParameterEnumItem
        End Get
    End Property
    Public Sub New(ByVal PMI As ImageComboItem)
        MyBase.New()
        Me.m_ParameterEnumItem = PMI

    End Sub
End Class
