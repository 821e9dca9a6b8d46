Imports System.Runtime.InteropServices

''' <summary>What COM clients see of the Cuts list.</summary>
<Guid("3E6A1C92-8B4D-4F5E-A7C3-9D0E1F2A3B4C"), InterfaceType(ComInterfaceType.InterfaceIsDual)>
Public Interface ICuts

    <DispId(1)>
    ReadOnly Property Count() As Integer

End Interface
