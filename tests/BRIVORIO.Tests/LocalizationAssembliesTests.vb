Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Xunit

' 028, 034, 036, 043, 053, 055, 059, 060: the host creates StringLocalization by its ProgId, sets
' DefaultLanguage, calls Initialize, asks GetStrings for English text and LocalizeAllVBControls for
' its legacy forms.
Public Class LocalizationAssembliesTests

    ' The late-bound face of a legacy (VB6) form as LocalizeAllVBControls reaches it: Font
    ' (Charset, name, Size) and a zero-based Controls collection (count, item).
    Public Class LegacyFont
        Public Property Charset As Object
        Public Property name As Object
        Public Property Size As Object
    End Class

    Public Class LegacyControl
        Public Property Font As New LegacyFont
    End Class

    Public Class LegacyControls
        Public ReadOnly List As New List(Of Object) From {New LegacyControl, New Object}
        Public ReadOnly Property count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Public Function item(index As Integer) As Object
            Return List(index)
        End Function
    End Class

    Public Class LegacyForm
        Inherits LegacyControl
        Public Property Controls As New LegacyControls
    End Class

    ' Mono has no COM activation (Type.GetTypeFromProgID throws), so the class is found, as the
    ' host stand-in finds it, by the ProgId attribute in the assembly that the ProgId names.
    Private Shared Function CreateByProgId(progId As String) As Object
        For Each t As Type In Assembly.Load(progId.Split("."c)(0)).GetExportedTypes()
            Dim attribute = t.GetCustomAttribute(Of ProgIdAttribute)()
            If attribute IsNot Nothing AndAlso attribute.Value = progId Then Return Activator.CreateInstance(t)
        Next
        Return Nothing
    End Function

    ' No text of the keys exists in the code base, so each neutral value is its key's name; no
    ' part knows an EDM-feature key, so 034 has none.
    <Theory>
    <InlineData("CitizenRes.StringLocalization", "Citizen_173")>
    <InlineData("EDMFeaturesRes.StringLocalization", Nothing)>
    <InlineData("SoftSyncingRes.StringLocalization", "SoftSyncing_2")>
    <InlineData("BackplotRes.StringLocalization", "Backplot_79")>
    <InlineData("MonsterRes.StringLocalization", "Monster_191")>
    <InlineData("MacroRecorderRes.StringLocalization", "MacroRecorder_26")>
    <InlineData("GroupManagerRes.StringLocalization", "GroupManager_47")>
    <InlineData("EngravingRes.StringLocalization", "Engrave_2")>
    Public Sub HostGetsTextAndFontsInItsLanguage(progId As String, knownText As String)
        For Each language In {New With {.Id = 0, .Font = "Arial", .Size = 8L, .Charset = 0L},
                              New With {.Id = 5, .Font = "ＭＳ Ｐゴシック", .Size = 9L, .Charset = 128L}}
            Dim localizer As Object = CreateByProgId(progId)
            localizer.DefaultLanguage = language.Id
            localizer.Initialize()

            If knownText IsNot Nothing Then
                ' A known text comes back read from the resources (another string object).
                Dim text As String = localizer.GetStrings(knownText)
                Assert.Equal(knownText, text)
                Assert.NotSame(knownText, text)
            End If
            Dim unknown As String = "No resource has this text"
            Assert.Same(unknown, localizer.GetStrings(unknown))

            Dim form As Object = New LegacyForm
            localizer.LocalizeAllVBControls(form)
            For Each font As LegacyFont In {DirectCast(form, LegacyForm).Font, DirectCast(form, LegacyForm).Controls.List.OfType(Of LegacyControl).Single().Font}
                Assert.Equal(language.Font, font.name)
                Assert.Equal(language.Size, font.Size)
                Assert.Equal(language.Charset, font.Charset)
            Next
        Next
    End Sub

End Class
