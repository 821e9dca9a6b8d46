Imports System.Resources
Imports System.Collections
Imports System.Reflection
Imports System.Runtime.InteropServices

<ProgId("EngravingRes.StringLocalization")>
<Guid("C25F0246-74DE-456a-AD28-DB9FCD6DEF0C")>
<ClassInterface(ClassInterfaceType.None)>
Public Class StringLocalization
    Implements _StringLocalization
    Private m_DefaultLanguage As Integer
    Const LanguageEnglish As Integer = 0

    Private ResourceTable As Hashtable

    Public Sub New()

    End Sub

    Public Sub LocalizeAllVBControls(ByRef VBForm As Object) Implements _StringLocalization.LocalizeAllVBControls
        ' do the forms
        VB6LocalizationForms.LocalizeAllControls(VBForm)
    End Sub

    Public Function GetStrings(LookUpString As String) As String Implements _StringLocalization.GetStrings
        Return ReturnString(LookUpString)
    End Function

    Public Sub Initialize() Implements _StringLocalization.Initialize
        ' DefaultLanguage must be set before this call; changing it later has no effect until
        ' Initialize runs again.
        My.Resources.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(DefaultLanguage)
        GetHashTable()
        VB6LocalizationForms.Initialize(DefaultLanguage)
    End Sub

    Public Property DefaultLanguage As Integer Implements _StringLocalization.DefaultLanguage
        Get
            Return m_DefaultLanguage
        End Get
        Set(value As Integer)
            m_DefaultLanguage = value
        End Set
    End Property

    Private Function GetNamespace() As String
        Return System.Reflection.Assembly.GetExecutingAssembly().GetName.Name.ToString()
    End Function
    ' We are requiring that the default ordering for string key value resource is always done in English
    'Lookup does the reverse, English string is looked up in the table via contains key and the Key is used to retrieve resource
    '
    ' we also assume there are no duplicates in the strings otherwise the first match will be picked because duplicate matching key string
    'would be ignored since hashtable requires uniquness for keys...
    Private Sub GetHashTable()
        ResourceTable = Nothing
        Dim myResourceSet As ResourceSet
        Dim myResourceEnumerator As IDictionaryEnumerator
        Dim rm As ResourceManager = My.Resources.Resources.ResourceManager

        ' The table is always built from the English set, whatever DefaultLanguage is, because
        ' callers look up by English text, not by resource key.
        myResourceSet = rm.GetResourceSet(ESPRITResouceUtility.GetCultureFromEspLangauge(LanguageEnglish), True, True)
        myResourceEnumerator = myResourceSet.GetEnumerator()
        ResourceTable = New Hashtable
        Do While myResourceEnumerator.MoveNext()
            ' Two resource keys can hold the same English text; only the first one met is
            ' kept, since Hashtable.Add would throw on the duplicate.
            If Not ResourceTable.ContainsKey(myResourceEnumerator.Value) Then
                ResourceTable.Add(myResourceEnumerator.Value, myResourceEnumerator.Key)
            End If
        Loop

    End Sub


    Private Function ReturnString(LookUpString) As String

        ' Builds the table lazily when Initialize was never called.
        If (ResourceTable Is Nothing) Then
            GetHashTable()
        End If
        If (ResourceTable Is Nothing) Then
            Return LookUpString
        End If
        If (ResourceTable.ContainsKey(LookUpString)) Then
            Dim ReturnName = ""
            ReturnName = ResourceTable.Item(LookUpString)
            ' The key is resolved in the culture set by Initialize; if Initialize never ran,
            ' Culture is Nothing and the thread's current UI culture is used.
            Return My.Resources.Resources.ResourceManager.GetString(ReturnName, My.Resources.Resources.Culture)
        End If
        ' Text with no English match is returned unchanged.
        Return LookUpString
    End Function

End Class

<InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
<Guid("4DEE5F53-E2B9-4ec3-94AB-0093D15AF376")>
Public Interface _StringLocalization
    Function GetStrings(LookUpString As String) As String
    Sub LocalizeAllVBControls(ByRef VBForm As Object)
    Sub Initialize()
    <DispId(1)>
    Property DefaultLanguage As Integer
End Interface
