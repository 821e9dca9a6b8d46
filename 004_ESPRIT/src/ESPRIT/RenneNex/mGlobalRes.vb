' Module-level culture slot plus a resource helper for the Resources set.
Namespace ESPRIT.RenneNex
  Friend Module mGlobalRes
    Public mCi As Globalization.CultureInfo
    Public SeylSpecRes As New IxriRia.ResourceHelper(IxriRia.ResourceHelper.CultureSource.CurrentBrivorioCulture, "Resources")
  End Module
End Namespace
