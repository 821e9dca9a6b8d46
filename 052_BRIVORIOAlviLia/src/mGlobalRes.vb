' Shares one resource helper for localized text lookups across this assembly.
Imports BRIVORIO.AlviLia.IxriRia
Friend Module mGlobalRes
Public SeylSpecRes As New ResourceHelper(ResourceHelper.CultureSource.CurrentBrivorioCulture, "Resources")
End Module
