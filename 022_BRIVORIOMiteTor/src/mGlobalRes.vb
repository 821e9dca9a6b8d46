' Holds the shared culture mCi used for number parsing, plus a resource helper.
Imports System.Globalization
Imports BRIVORIO.MiteTor.IxriRia

Module mGlobalRes

    Public mCi As CultureInfo

    Public SeylSpecRes As ResourceHelper = New ResourceHelper(ResourceHelper.CultureSource.CurrentEspritCulture, "Resources")

End Module
