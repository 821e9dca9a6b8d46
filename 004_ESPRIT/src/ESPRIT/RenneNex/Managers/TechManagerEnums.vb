' Selects create or edit mode, and RenneNex defaults to Create.
Namespace ESPRIT.RenneNex.Managers
  Public Class TechManagerEnums
    Public Enum OperationType
      Create = 0
      Edit = 1
    End Enum
  End Class
End Namespace
