' Adds a handler to the cutting-cycle table of the typed dataset for its row-changing event; the
' handler's body is empty.
Namespace DataSets.CuttingTools
  Partial Public Class dsCuttingTools

    Partial Class tblESPCuttingCycleDataTable

      Private Sub tblESPCuttingCycleDataTable_tblESPCuttingCycleRowChanging(ByVal sender As Object, ByVal e As tblESPCuttingCycleRowChangeEvent) Handles Me.tblESPCuttingCycleRowChanging

      End Sub

    End Class

  End Class
End Namespace
