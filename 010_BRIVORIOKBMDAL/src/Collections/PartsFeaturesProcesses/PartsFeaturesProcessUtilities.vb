' Declares PartsFeaturesProcessUtilities, a class with no members.
Namespace Collections.PartsFeaturesProcesses
    Public Class PartsFeaturesProcessUtilities

    End Class
End Namespace
