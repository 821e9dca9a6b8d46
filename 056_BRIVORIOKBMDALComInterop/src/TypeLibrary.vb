' The id of the type library that this assembly is exposed to COM as (its version is the assembly's,
' 1.0). The rule processor's VBA project refers to it by this id (035 ExpressionEvaluator.AddReferences)
' and its generated code then creates ESPRIT_KBMDALComInterop.Tooling.
<Assembly: System.Runtime.InteropServices.Guid("ADF61846-7825-47F8-861D-31EB0B1B4E92")>
