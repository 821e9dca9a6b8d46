Imports System.Resources
Imports System.Runtime.InteropServices

''' <summary>
''' COM class the host creates by ProgId to look up the EDM-feature strings by their English text
''' (ESPRITResouceUtility and VB6LocalizationForms are 036's).
''' </summary>
<ProgId("EDMFeaturesRes.StringLocalization")>
<ClassInterface(ClassInterfaceType.None)>
Public Class StringLocalization
    Implements _StringLocalization

    Private Const LanguageEnglish As Integer = 0
    Private ResourceTable As Hashtable

    Public Property DefaultLanguage As Integer Implements _StringLocalization.DefaultLanguage

    Public Sub LocalizeAllVBControls(ByRef VBForm As Object) Implements _StringLocalization.LocalizeAllVBControls
        VB6LocalizationForms.LocalizeAllControls(VBForm)
    End Sub

    Public Function GetStrings(ByVal LookUpString As String) As String Implements _StringLocalization.GetStrings
        Return ReturnString(LookUpString)
    End Function

    ''' <summary>
    ''' DefaultLanguage must be set first: the culture, the lookup table and the fonts follow it.
    ''' </summary>
    Public Sub Initialize() Implements _StringLocalization.Initialize
        My.Resources.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(DefaultLanguage)
        GetHashTable()
        VB6LocalizationForms.Initialize(DefaultLanguage)
    End Sub

    ' Reverse table from English text to resource key; the first key of a repeated text wins.
    Private Sub GetHashTable()
        Dim rm As ResourceManager = My.Resources.Resources.ResourceManager
        Dim entries As IDictionaryEnumerator = rm.GetResourceSet(ESPRITResouceUtility.GetCultureFromEspLangauge(LanguageEnglish), True, True).GetEnumerator()
        ResourceTable = New Hashtable
        While entries.MoveNext()
            If Not ResourceTable.ContainsKey(entries.Value) Then
                ResourceTable.Add(entries.Value, entries.Key)
            End If
        End While
    End Sub

    ' The text in the chosen culture, or the input unchanged when no resource has that English text.
    Private Function ReturnString(ByVal LookUpString As Object) As String
        If ResourceTable Is Nothing Then
            GetHashTable()
        End If
        If LookUpString IsNot Nothing AndAlso ResourceTable.ContainsKey(LookUpString) Then
            Return My.Resources.Resources.ResourceManager.GetString(CStr(ResourceTable(LookUpString)), My.Resources.Resources.Culture)
        End If
        Return CStr(LookUpString)
    End Function

End Class
