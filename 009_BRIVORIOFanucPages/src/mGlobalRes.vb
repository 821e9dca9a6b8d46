''' <summary>
''' The part's localized strings (Resources.resx, embedded as BRIVORIO.Fanuc_Pages.Resources), in the
''' language the host's settings name.
''' </summary>
Friend Module mGlobalRes
    Public SeylSpecRes As New IxriRia.ResourceHelper(IxriRia.ResourceHelper.CultureSource.CurrentBrivorioCulture, "Resources")
End Module
