' Translates English UI text into the language chosen by DefaultLanguage for COM callers.
' Initialize sets the resource culture from DefaultLanguage, builds a reverse table from English
' resource text to resource key, and prepares form localization, so DefaultLanguage must be
' assigned first. GetStrings maps English text to its key and reads that key in the chosen
' culture, or returns the input unchanged when nothing matches.
Imports System.Reflection
Imports System.Resources
Imports System.Runtime.InteropServices

<ProgId("MonsterRes.StringLocalization"), _
Guid("EA0CF1EA-0CD0-4776-BBA4-DBC23C24B37F"), _
ClassInterface(ClassInterfaceType.None)> _
Public Class StringLocalization
    Implements _StringLocalization

    ''' <summary>
    ''' Language code passed to BRIVORIOResouceUtility.GetCultureFromEspLangauge; it only takes
    ''' effect when Initialize runs.
    ''' </summary>
    Private m_DefaultLanguage As Integer
    Private Const LanguageEnglish As Integer = 0
    ''' <summary>
    ''' Maps English resource text to its resource key; Nothing until GetHashTable first runs.
    ''' </summary>
    Private ResourceTable As Hashtable

    Public Sub New()
        MyBase.New()
    End Sub

    'This method calls the LocalizeAllControls() Method from the static form class
    Public Sub LocalizeAllVBControls(ByRef VBForm As Object) Implements _StringLocalization.LocalizeAllVBControls
        VB6LocalizationForms.LocalizeAllControls(VBForm)
    End Sub

    Public Function GetStrings(ByVal LookUpString As String) As String Implements _StringLocalization.GetStrings
        Return ReturnString(LookUpString)
    End Function

    Public Sub Initialize() Implements _StringLocalization.Initialize
        My.Resources.Resources.Culture = BRIVORIOResouceUtility.GetCultureFromEspLangauge(Me.DefaultLanguage)
        GetHashTable()
        VB6LocalizationForms.Initialize(Me.DefaultLanguage)
    End Sub

    Public Property DefaultLanguage() As Integer Implements _StringLocalization.DefaultLanguage
        Get
            Return m_DefaultLanguage
        End Get
        Set(ByVal value As Integer)
            m_DefaultLanguage = value
        End Set
    End Property

    Private Function GetNamespace() As String
        Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString
    End Function

    Private Sub GetHashTable()
        ResourceTable = Nothing
        Dim Dictenum As IDictionaryEnumerator
        Dim rm As ResourceManager = My.Resources.Resources.ResourceManager
        Dim resourceSet As ResourceSet
        ' Always reads the English set, whatever DefaultLanguage is, because lookups start from
        ' English text.
        resourceSet = rm.GetResourceSet(BRIVORIOResouceUtility.GetCultureFromEspLangauge(LanguageEnglish), True, True)
        Dictenum = resourceSet.GetEnumerator
        ResourceTable = New Hashtable
        While Dictenum.MoveNext
            ' When several keys share the same English text, only the first one enumerated is
            ' kept, so all of them translate through that key.
            If Not ResourceTable.ContainsKey(Dictenum.Value) Then
                ResourceTable.Add(Dictenum.Value, Dictenum.Key)
            End If
        End While
    End Sub

    Private Function ReturnString(ByVal LookUpString As Object) As String

        ' Builds the table lazily so GetStrings still works if Initialize was never called.
        If ResourceTable Is Nothing Then
            GetHashTable()
        End If
        If ResourceTable Is Nothing Then
            Return (CStr(LookUpString))
        End If
        ' Exact, case-sensitive match on the whole string: with English "Cancel" under key
        ' "btnCancel", "Cancel" returns btnCancel's text in the current Culture, while "cancel"
        ' comes back unchanged.
        If ResourceTable.ContainsKey(LookUpString) Then
            Dim str As String
            Dim resourceKey As String = ""
            resourceKey = CStr(ResourceTable(LookUpString))
            str = My.Resources.Resources.ResourceManager.GetString(resourceKey, My.Resources.Resources.Culture)
            Return (str)
        Else
            Return (CStr(LookUpString))
        End If
    End Function

End Class

<InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
Guid("ECE19A62-2E68-4293-8592-B21B674B3175")> _
Public Interface _StringLocalization
    Function GetStrings(ByVal LookUpString As String) As String
    Sub LocalizeAllVBControls(ByRef VBForm As Object)
    Sub Initialize()
    <DispId(1)> _
    Property DefaultLanguage() As Integer
End Interface
