' Enumerations shared by the pages; Table members take 0 through 9 in declaration order, and
' DBParams uses those integers as its keys and sort order.
Option Explicit On

Namespace Methods
<System.Runtime.InteropServices.Guid("8224E9F8-49A2-4f39-B8F7-0A1BC0BDCC78"), System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class LorvalorOrangeEnums

        Public Enum DataLoadingState
            Succeed = 0
            Failed = 1
        End Enum

        ''' <summary>
        ''' Inserting a member shifts every later value and so changes the order of the names
        ''' GetParams returns.
        ''' </summary>
        Public Enum Table
            Unit
            Wires
            Materials
            Height
            Sequence
            Ra
            Precision
            Strategy
            Mode
            Filename
        End Enum

        Public Enum Filter
            None
            Wire
            Material
            All
        End Enum

        ''' <summary>
        ''' Starts at 1, so 0 is not a named Mode.
        ''' </summary>
        Public Enum Mode
            Automatic = 1
            Manual = 2
        End Enum

        Public Enum UpdateRequestType
            Automatic = 0
            Height = 1
            Reload = 2
            Custom = 3
        End Enum


        Public Enum Unit
            Inch
            Metric
        End Enum

    End Class
End Namespace
