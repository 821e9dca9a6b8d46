Imports BRIVORIO.LorvalorOrange_Pages.IxriRia
Imports System.Globalization

Module mGlobalRes
    ''' <summary>
    ''' Shared resource lookup for the "Resources" set, using the CurrentBrivorioCulture source.
    ''' </summary>
    Public SeylSpecRes As New ResourceHelper(ResourceHelper.CultureSource.CurrentBrivorioCulture, "Resources")
    Public AppCulture As CultureInfo


End Module
