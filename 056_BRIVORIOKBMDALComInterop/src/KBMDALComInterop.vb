''' <summary>
''' Exposes database details and copied feature and key records to COM clients. Each class uses
''' ClassInterfaceType.None, so COM sees only the members of the interface it implements. Database
''' forwards each call to shared KBMDAL members. FeatureType and Key copy a KBMDAL object's fields
''' once at construction and keep no link to it, so later changes on either side don't carry over.
''' </summary>
<System.Runtime.InteropServices.ProgId("ESPRIT.KBMDALComInterop.Tooling")> _
<System.Runtime.InteropServices.Guid("59322B61-87B2-455d-83FD-47A7DB3B3537")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class Database
    Implements _Database

    ''' <summary>
    ''' The public parameterless constructor is what lets COM create Database from its ProgId.
    ''' FeatureType and Key have only Friend constructors, so they can be built only inside this
    ''' assembly.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Function IsValidConnection() As Boolean Implements _Database.IsValidConnection
        ' Nothing is stored in this object; each call reads the KBMDAL member again.
        IsValidConnection = KBMDAL.Database.DataConnection.IsValidConnection
    End Function

    Public Function GetDatabaseName() As String Implements _Database.GetDatabaseName
        GetDatabaseName = KBMDAL.IxriRia.CYBERIODefaults.CurrentDataBase
    End Function

    Public Function GetServerName() As String Implements _Database.GetServerName
        GetServerName = KBMDAL.IxriRia.CYBERIODefaults.CurrentServer
    End Function
End Class

<System.Runtime.InteropServices.ProgId("ESPRIT.KBMDALComInterop.FeatureType")> _
<System.Runtime.InteropServices.Guid("D82554E7-ECDD-485f-95BC-8B7F654E5AD8")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class FeatureType
    Implements _FeatureType

    Private m_Id As String
    Private m_Name As String
    Private m_RecognitionRule As String

    ''' <summary>
    ''' Id is converted to its string form for COM, while Name and RecognitionRule are taken as they
    ''' are. A COM caller's later Set changes only this copy.
    ''' </summary>
    Friend Sub New(ByVal FT As KBMDAL.Collections.PartsFeaturesProcesses.FeatureType)
        With Me
            .Id = FT.Id.ToString
            .Name = FT.Name
            .RecognitionRule = FT.RecognitionRule
        End With
    End Sub

    Public Property Id As String Implements _FeatureType.Id
        Get
            Id = m_Id
        End Get
        Set(ByVal Value As String)
            m_Id = Value
        End Set
    End Property

    Public Property Name As String Implements _FeatureType.Name
        Get
            Name = m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Public Property RecognitionRule As String Implements _FeatureType.RecognitionRule
        Get
            RecognitionRule = m_RecognitionRule
        End Get
        Set(ByVal Value As String)
            m_RecognitionRule = Value
        End Set
    End Property

End Class

<System.Runtime.InteropServices.ProgId("ESPRIT.KBMDALComInterop.Key")> _
<System.Runtime.InteropServices.Guid("47BCA6B8-AA88-4cd6-BB6B-062E897CF2A5")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class Key
    Implements _Key

    Private m_Id As String
    Private m_Name As String
    Private m_Priority As Integer
    Private m_Caption As String

    ''' <summary>
    ''' Copies the four fields the same way FeatureType does. Priority stays an Integer, and no
    ''' range is checked.
    ''' </summary>
    Friend Sub New(ByVal Key As KBMDAL.Collections.PartsFeaturesProcesses.Key)

        With Me
            .Id = Key.Id.ToString
            .Name = Key.Name
            .Priority = Key.Priority
            .Caption = Key.Caption
        End With

    End Sub

    Public Property Id As String Implements _Key.Id
        Get
            Id = m_Id
        End Get
        Set(ByVal Value As String)
            m_Id = Value
        End Set
    End Property

    Public Property Name As String Implements _Key.Name
        Get
            Name = m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Public Property Priority As Integer Implements _Key.Priority
        Get
            Priority = m_Priority
        End Get
        Set(ByVal Value As Integer)
            m_Priority = Value
        End Set
    End Property

    Public Property Caption As String Implements _Key.Caption
        Get
            Caption = m_Caption
        End Get
        Set(ByVal Value As String)
            m_Caption = Value
        End Set
    End Property
End Class
