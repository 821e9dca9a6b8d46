''' <summary>
''' Runs a configurable rebuild of the open document: an optional tool clean-up command, an optional
''' feature reprocessing pass, and an optional rebuild of its operations. Rebuild drives this fixed
''' sequence, with each step gated by its own flag in the shared settings object, and hands the
''' operation pass to RebuildOps. The two events fire immediately before and after that operation
''' pass.
''' </summary>
Friend Class RebuildProcessor

    Friend Event BeforeOperationRebuild(ByVal Sender As Object, ByVal e As EventArgs)
    Friend Event AfterOperationRebuild(ByVal Sender As Object, ByVal e As EventArgs)

    Private m_RebuildSettings As KBMDAL.CYBERIOSettings.Rebuild
    Friend Sub New()
        m_RebuildSettings = New KBMDAL.CYBERIOSettings.Rebuild
    End Sub

    Friend Sub Rebuild()
        ' Settings are reloaded before any flag is read, so each call acts on their current
        ' values.
        m_RebuildSettings.Reload()

        If m_RebuildSettings.RefreshLinkedTools Then
            Connect.AddInApp.espApplication.RunCommand("CMD_ToolTab_CleanUpKBTools")
        End If

        If m_RebuildSettings.RebuildFeaturesFromCYBERIO Then
            If m_RebuildSettings.ProcessSelectedOnly Then
                Connect.AddInApp.FeatureManager.ProcessSelectedFeatures(True)
            Else
                Connect.AddInApp.FeatureManager.ProcessAllFeatures(True)
            End If

        End If

        If m_RebuildSettings.RebuildOperations Then
            ' Both events fire only when the operation pass runs, and they bracket nothing else.
            RaiseEvent BeforeOperationRebuild(Me, EventArgs.Empty)
            RebuildOps()
            RaiseEvent AfterOperationRebuild(Me, EventArgs.Empty)
        End If

    End Sub
    Private Sub RebuildOps()
        Dim espOpe As Esprit.Operation
        Dim opeKey As String
        Dim espOpes As Esprit.Operations

        m_RebuildSettings.Reload()

        espOpes = Connect.AddInApp.espApplication.Document.Operations
        For Each espOpe In espOpes
            ' to avoid keeping a reference to a suppressed Op that we can not interact with we just ignore them.
            If Not espOpe.Suppress Then
                opeKey = espOpe.Key
                ' A failure on one operation is reported in a message box, and the loop then moves
                ' on to the next operation.
                Try
                    If m_RebuildSettings.ProcessSelectedOnly Then
                        ' In selected-only mode, an operation whose Grouped flag is clear leaves
                        ' the Try without being rebuilt.
                        If Not espOpe.Grouped Then Exit Try
                        If Not espOpe.Suppress Then espOpe.Rebuild()
                    Else
                        If Not espOpe.Suppress Then espOpe.Rebuild()
                    End If

                Catch ex As Exception
                    MessageBox.Show(My.Resources.Resources.String24 & " - (" & My.Resources.Resources.String25 & "-" & espOpe.Key & ")" & espOpe.Name & vbNewLine & vbNewLine & My.Resources.Resources.String26 & ex.Message, Connect.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            espOpe = Nothing
        Next
        espOpe = Nothing
        espOpes = Nothing
    End Sub
End Class
