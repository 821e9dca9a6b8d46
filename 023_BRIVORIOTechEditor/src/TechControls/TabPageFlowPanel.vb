' Batches setup of the panel by suspending layout and window painting in BeginInit and resuming
' both in EndInit, so calls must come in pairs.
Imports BRIVORIO.TechEditor.IxriRia

Namespace TechControls
    Partial Public Class TabPageFlowPanel
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            ' In design mode nothing is suspended, yet EndInit still resumes both.
            If Me.DesignMode Then Exit Sub
            Me.SuspendLayout()
            WinApi.SuspendPainting(Me.Handle)
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ' False skips an immediate layout pass when layout resumes.
            Me.ResumeLayout(False)
            WinApi.ResumePainting(Me.Handle)
        End Sub
    End Class
End Namespace
