' Shares a culture field and the ResourceHelper that other files use for localized strings.
Imports System.Globalization
Friend Module mGlobalRes
    Public mCi As CultureInfo
    Public SeylSpecRes As New ResourceHelper(ResourceHelper.CultureSource.CurrentBrivorioCulture, "Resources")
End Module
