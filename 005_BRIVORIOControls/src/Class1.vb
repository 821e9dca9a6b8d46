''' <summary>
''' A component editor whose EditComponent ignores its arguments and always returns False, reporting
''' that nothing was changed.
''' </summary>
Public Class class1
    Inherits System.ComponentModel.ComponentEditor

    Public Overrides Function EditComponent(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal component As Object) As Boolean
        Return False
    End Function

End Class
