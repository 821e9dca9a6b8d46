' Declares NcOutputOptions in the Managers namespace as a class with no members.
Namespace Managers
Public Class NcOutputOptions

End Class
End Namespace
