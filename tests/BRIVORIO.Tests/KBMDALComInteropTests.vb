Imports System.Runtime.InteropServices
Imports BRIVORIO.KBMDALComInterop
Imports Xunit

' 056: the COM classes that VBA, scripts and the rule processor's generated code create by ProgId.
<Collection("Registry")>
Public Class KBMDALComInteropTests

    Public Sub New()
        KnowledgeBase.Ensure()
    End Sub

    ''' <summary>Creates a class of the part as a COM client would: by its ProgId.</summary>
    Private Shared Function CreateByProgId(ByVal progId As String) As Object
        Dim type As Type = GetType(Tooling).Assembly.GetTypes().Single(
            Function(t) t.GetCustomAttributes(GetType(ProgIdAttribute), False).Cast(Of ProgIdAttribute)().Any(Function(a) a.Value = progId))
        Return Activator.CreateInstance(type)
    End Function

    <Fact>
    Public Sub DatabaseClassReportsTheKnowledgeBaseConnection()
        Dim database As _Database = CType(CreateByProgId("ESPRIT.KBMDALComInterop.Tooling"), _Database)
        Assert.True(database.IsValidConnection())
        Assert.Equal(KnowledgeBase.Server, database.GetServerName())
        Assert.Equal("CYBERIO", database.GetDatabaseName())
    End Sub

    <Fact>
    Public Sub ToolingFindsTheDocumentsToolsByIdAndKnowledgeBaseId()
        Dim tools As New EspritTools.ToolsClass()
        Dim utility As New ValvaFen.TechnologyUtility()
        For Each entry As Object() In New Object()() {New Object() {"T1", 4}, New Object() {"T2", 7}}
            Dim tool As ValvaFen.Technology = CType(utility.CreateTechnology(CType(KBMDALTests.MillToolType, EspritConstants.espTechnologyType), EspritConstants.espUnitType.espMetric), ValvaFen.Technology)
            tool("498").Value = entry(0)
            tool("101").Value = entry(1)
            tools.Add(tool)
        Next
        Dim kbId As Guid = Guid.NewGuid()
        KBMDAL.TechnologyUtilities.Tooling.SetToolDatabaseId(kbId, CType(tools("T2"), ValvaFen.Technology))

        Dim tooling As _Tooling = CType(CreateByProgId("ESPRIT_KBMDALComInterop.Tooling"), _Tooling)
        tooling.EspritTools = tools
        Assert.Equal("T1", CStr(tooling.GetToolById("t1")("498").Value))
        Assert.Null(tooling.GetToolById("T9"))
        Assert.Equal("T2", CStr(tooling.GetToolByGuid(kbId.ToString("B"))("498").Value))
        Assert.Null(tooling.GetToolByGuid(Guid.NewGuid().ToString()))
        Assert.Equal(8, tooling.NextToolNumber())
    End Sub

    <Fact>
    Public Sub SystemInfoGivesTheTempFolderAndWhetherItIsWritable()
        ' Without the Temp variable (Linux sets none) the system's temp folder stands in; the owner
        ' is read without the Windows-only WOW64 query.
        Environment.SetEnvironmentVariable("Temp", Nothing)
        Assert.Equal(IO.Path.GetTempPath().TrimEnd(IO.Path.DirectorySeparatorChar), IxriRia.SystemInfo.TempPath)
        Assert.Equal("", IxriRia.SystemInfo.RegisteredOwner)
        ' The part reads the Temp variable that Windows sets for every process.
        Dim temp As String = IO.Path.Combine(IO.Path.GetTempPath(), "kb-temp-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(temp)
        Environment.SetEnvironmentVariable("Temp", temp)
        Try
            Assert.Equal(temp, IxriRia.SystemInfo.TempPath)
            Assert.True(IxriRia.SystemInfo.HasTempFolderPriveleges())
            ' A temp folder that is gone cannot be written to.
            IO.Directory.Delete(temp, True)
            Assert.False(IxriRia.SystemInfo.HasTempFolderPriveleges())
        Finally
            Environment.SetEnvironmentVariable("Temp", Nothing)
            If IO.Directory.Exists(temp) Then IO.Directory.Delete(temp, True)
        End Try
    End Sub
End Class
