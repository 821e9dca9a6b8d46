Namespace Managers
Module mGlobalThreadRes
    ''' <summary>
    ''' A single instance shared by the whole assembly. It reads the "Resources" set using
    ''' CurrentBrivorioCulture.
    ''' </summary>
    Public SeylSpecRes As ResourceHelper = New ResourceHelper(ResourceHelper.CultureSource.CurrentBrivorioCulture, "Resources")
End Module
End Namespace
