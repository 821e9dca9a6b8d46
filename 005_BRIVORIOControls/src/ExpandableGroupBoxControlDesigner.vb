Imports System.ComponentModel
Imports System.Windows.Forms.Design

<Serializable()> Friend Class ExpandableGroupBoxControlDesigner : Inherits ControlDesigner

    Public Overrides Sub Initialize(ByVal comp As System.ComponentModel.IComponent)
        ' Always call base designer first:
        MyBase.Initialize(comp)

        ' Now add our nested controls to the NewControl's controls collection
        Dim newControl As ExpandableGroupBox = DirectCast(comp, ExpandableGroupBox)
        ' The name must match the public ControlsPanel property so controls dropped onto the panel
        ' are serialised through it.
        EnableDesignMode(newControl.ExpandableGroupBoxPanel1, "ControlsPanel")

    End Sub

End Class
