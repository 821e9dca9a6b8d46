' Defines small DataItem subclasses that carry integer codes or per-cut settings, plain holder
' classes for quality-target and page options, and FileDataMapper, which translates between
' integer codes and display names in both directions. FileDataMapper's constructor fills paired
' tables once: forward tables map code to name, and reverse tables map name to code. The
' Get...ValueFromName functions then read only the reverse tables and return -1 for any name they
' do not hold. Forward and reverse tables are written separately, so a name or code added on one
' side must be added to its partner by hand, or lookups and displays stop matching.
Imports System.ComponentModel

''' <summary>
''' NozzleType and the four classes after it are identical: each adds only an Integer ItemValue to
''' what DataItem provides. ItemValue stays 0 until set, and nothing here checks the stored code
''' against any of FileDataMapper's tables.
''' </summary>
Public Class NozzleType
    Inherits DataItem

    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(ByVal value As Integer)
            val = value
        End Set
    End Property
End Class
Public Class FormTolerance
    Inherits DataItem

    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(ByVal value As Integer)
            val = value
        End Set
    End Property
End Class
Public Class SandBlastElement
    Inherits DataItem

    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(ByVal value As Integer)
            val = value
        End Set
    End Property
End Class
Public Class OptionElement
    Inherits DataItem

    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(ByVal value As Integer)
            val = value
        End Set
    End Property
End Class

Public Class StrategyItem
    Inherits DataItem

    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(ByVal value As Integer)
            val = value
        End Set
    End Property
End Class

''' <summary>
''' Groups one cut's settings: an integer code in ItemValue, a cut count, four Double values, and
''' integer codes for the option, TInfo and sandblast. No setter validates, so zero or negative
''' values are stored exactly as given.
''' </summary>
Public Class CutItem
    Inherits DataItem

    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(ByVal value As Integer)
            val = value
        End Set
    End Property
    Private _numberOfCuts As Integer

    Public Property NumberOfCuts() As Integer
        Get
            Return _numberOfCuts
        End Get
        Set(ByVal value As Integer)
            _numberOfCuts = value
        End Set
    End Property

    Private _formTolerance As Double

    ''' <summary>
    ''' Inside CutItem this property hides the FormTolerance class name, so code in this class that
    ''' means the class must qualify it. It also holds a Double, whereas the FormTolerance item
    ''' class and GetFormToleranceValueFromName work with Integer.
    ''' </summary>
    Public Property FormTolerance() As Double
        Get
            Return _formTolerance
        End Get
        Set(ByVal value As Double)
            _formTolerance = value
        End Set
    End Property

    Private _ra As Double

    Public Property Ra() As Double
        Get
            Return _ra
        End Get
        Set(ByVal value As Double)
            _ra = value
        End Set
    End Property

    Private _tkm As Double

    Public Property Tkm() As Double
        Get
            Return _tkm
        End Get
        Set(ByVal value As Double)
            _tkm = value
        End Set
    End Property

    Private _averageSpeed As Double

    Public Property AverageSpeed() As Double
        Get
            Return _averageSpeed
        End Get
        Set(ByVal value As Double)
            _averageSpeed = value
        End Set
    End Property

    Private _option As Integer

    Public Property OptionInfo() As Integer
        Get
            Return _option
        End Get
        Set(ByVal value As Integer)
            _option = value
        End Set
    End Property

    Private _tinfo As Integer

    Public Property TInfo() As Integer
        Get
            Return _tinfo
        End Get
        Set(ByVal value As Integer)
            _tinfo = value
        End Set
    End Property

    Private _sandBlast As Integer

    Public Property Sandblast() As Integer
        Get
            Return _sandBlast
        End Get
        Set(ByVal value As Integer)
            _sandBlast = value
        End Set
    End Property

End Class
''' <summary>
''' Holds one cut's spool number, step speed and offset. Description, CutName and CutNumber carry
''' Browsable(False), so a PropertyGrid showing a Cut hides those three while SpoolNumber, StepSpeed
''' and Offset stay listed.
''' </summary>
Public Class Cut
    Inherits DataItem
    Private _cutName As String
    ''' <summary>
    ''' Overrides only to attach Browsable(False); get and set pass straight through to DataItem,
    ''' which therefore has to declare Description as Overridable for this to compile.
    ''' </summary>
    <Browsable(False)>
    Public Overrides Property Description() As String
        Get
            Return MyBase.Description
        End Get
        Set(value As String)
            MyBase.Description = value
        End Set
    End Property
    <Browsable(False)>
    Public Property CutName() As String
        Get
            Return _cutName
        End Get
        Set(ByVal value As String)
            _cutName = value
        End Set
    End Property
    Private _cutNumber As Integer
    <Browsable(False)>
    Public Property CutNumber() As Integer
        Get
            Return _cutNumber
        End Get
        Set(ByVal value As Integer)
            _cutNumber = value
        End Set
    End Property

    ''' <summary>
    ''' SpoolNumber is kept as a String, so leading zeros or letters survive as typed; it starts as
    ''' Nothing until assigned.
    ''' </summary>
    Private _spoolNumber As String

    Public Property SpoolNumber() As String
        Get
            Return _spoolNumber
        End Get
        Set(ByVal value As String)
            _spoolNumber = value
        End Set
    End Property

    Private _stepSpeed As Double

    Public Property StepSpeed() As Double
        Get
            Return _stepSpeed
        End Get
        Set(ByVal value As Double)
            _stepSpeed = value
        End Set
    End Property

    Private _offset As Double

    Public Property Offset() As Double
        Get
            Return _offset
        End Get
        Set(ByVal value As Double)
            _offset = value
        End Set
    End Property


End Class
Public Class YesNoItem
    Inherits DataItem

    Private val As Integer
    Public Property ItemValue() As Integer
        Get
            Return val
        End Get
        Set(ByVal value As Integer)
            val = value
        End Set
    End Property
    ''' <summary>
    ''' True only when ItemValue is exactly 1; 0, 2, -1 or any other code all read as False. For
    ''' example, ItemValue 2 gives False.
    ''' </summary>
    Public ReadOnly Property IsYes() As Boolean
        Get
            Return ItemValue = 1
        End Get
    End Property
End Class
''' <summary>
''' Text-only description of a quality target. Each field starts as String.Empty, so readers get an
''' empty string rather than Nothing unless someone assigns Nothing.
''' </summary>
Public Class QualityTargetCommonInfo
    Public Machine As String = String.Empty
    Public MachineIndex As String = String.Empty
    Public Workpiece As String = String.Empty
    Public WireMaterial As String = String.Empty
    Public WireDiameter As String = String.Empty
    Public WireMaterial2 As String = String.Empty
    Public WireDiameter2 As String = String.Empty
End Class

''' <summary>
''' Every dictionary is a public field, so callers can read or even replace tables directly. The
''' constructor is the only place shown that fills them, and the lookup functions below read only
''' the reverse, name-to-code side.
''' </summary>
Public Class FileDataMapper
    ''' <summary>
    ''' Forward tables map code to display name. Each one an Init method fills also gets a -1 key,
    ''' matching the -1 the lookup functions return for unknown names, so a failed lookup result can
    ''' still be indexed here without throwing.
    ''' </summary>
    Public machinesHT As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()

    Public workpieceMaterialHT As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()

    Public TechnologyPriorityHT As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()

    Public WireTypesHT As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()

    Public WireNamesHT As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()
    Public variocutHT As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()
    Public sandBlastHT As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()
    Public newSandBlastHT As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()
    Public nozzleTypeHT As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()


    ''' <summary>
    ''' Reverse tables map display name to code using the default case-sensitive comparer. Several
    ''' of them hold extra alias names, so they are not exact inverses of the forward tables.
    ''' </summary>
    Public machinesLookupHT As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()
    Public workpieceMaterialLookupHT As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()
    Public TechnologyPriorityLookupHT As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()

    Public WireTypesLookupHT As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()

    Public WireNamesLookupHT As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()
    Public variocutLookupHT As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()
    Public sandBlastLookupHT As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()
    Public nozzleTypeLookupHT As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()
    Public oldVariocutLookupHT As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()

    ''' <summary>
    ''' Tables are ready as soon as construction finishes. A duplicate key in any Init method makes
    ''' Dictionary.Add throw ArgumentException here, and then no mapper can be created at all.
    ''' </summary>
    Public Sub New()
        InitHashes()
    End Sub

    ''' <summary>
    ''' Each Init method assigns a fresh dictionary before adding entries, replacing the one from
    ''' the field initializer. Calling one again would therefore rebuild its table rather than throw
    ''' on duplicate keys.
    ''' </summary>
    Private Sub InitMachines()

        machinesHT = New Dictionary(Of Integer, String)()

        With machinesHT
            .Add(&H0, "VISION")
            .Add(&H100, "CUT 2000, CUT 3000")
            .Add(&H200, "CUT 1000")
            .Add(&H1000, "PROGRESS FOCUS")
            .Add(&H2000, "PROGRESS V")
            .Add(&H4000, "VERTEX 2/3")
            .Add(&H8000, "CLASSIC V")
            .Add(&H10000, "CUT 1000 OIL")
            .Add(&H800, "CUT 2000 OIL")
            .Add(-1, "")
        End With
    End Sub

    ''' <summary>
    ''' Besides the inverse of each named forward entry, one alias key is added with &amp;H200, the
    ''' same code as an earlier name. Looking up the alias and then reading machinesHT(&amp;H200)
    ''' gives back that earlier name, not the alias.
    ''' </summary>
    Private Sub InitReverseMachines()

        machinesLookupHT = New Dictionary(Of String, Integer)()
        With machinesLookupHT
            .Add("VISION", &H0)
            .Add("CUT 2000, CUT 3000", &H100)
            .Add("CUT 1000", &H200)

            'other way around
            .Add("VERTEX", &H200)

            .Add("PROGRESS FOCUS", &H1000)
            .Add("PROGRESS V", &H2000)
            .Add("VERTEX 2/3", &H4000)
            .Add("CLASSIC V", &H8000)
            .Add("CUT 1000 OIL", &H10000)
            .Add("CUT 2000 OIL", &H800)
        End With
    End Sub


    ''' <summary>
    ''' Codes are spaced by tens with gaps, for example 121 to 126 and then 131. A code not listed,
    ''' such as 2, has no key, so indexing workpieceMaterialHT with it throws KeyNotFoundException.
    ''' </summary>
    Private Sub InitWorkpieceMaterials()

        workpieceMaterialHT = New Dictionary(Of Integer, String)()
        With workpieceMaterialHT
            .Add(1, "Cold Die Steel")
            .Add(11, "Electrolytic Cu")
            .Add(21, "Graphite 1 (grain < 5um)")
            .Add(31, "Tung.carbide 85 WC\15Co")
            .Add(41, "Aluminum")
            .Add(51, "Brass")
            .Add(61, "Sialon")
            .Add(71, "PCD 002 (grain 2um)")
            .Add(81, "Graphite 2 (grain 5..10um)")
            .Add(91, "Graphite 3 (grain > 10um)")
            .Add(101, "PCD 010 (grain 10um)")
            .Add(111, "PCD 025 (grain 25um)")
            .Add(121, "PCD-CTC002")
            .Add(122, "PCD-CTB002")
            .Add(123, "PCD-CTB010")
            .Add(124, "PCD-CTB025")
            .Add(125, "PCD-CTH025")
            .Add(126, "PCD-CTM302")
            .Add(131, "PCD-Compax 1300")
            .Add(132, "PCD-Compax 1500")
            .Add(133, "PCD-Compax 1600")
            .Add(141, "PCD C30X")
            .Add(151, "PCB AMB90")
            .Add(152, "PCB DBW85")
            .Add(153, "PCB DBA80")
            .Add(154, "PCB DBC50")
            .Add(155, "PCB DBN45")
            .Add(161, "PCB BZN 8200")
            .Add(162, "PCB BZN 6000")
            .Add(171, "PCB N90")
            .Add(181, "CPM 10V")
            .Add(-1, "")
        End With
    End Sub

    ''' <summary>
    ''' Exact inverse of the named workpiece entries. For example,
    ''' GetWorkpieceValueFromName("Brass") returns 51, while "brass" in different case returns -1.
    ''' </summary>
    Private Sub InitReverseWorkpieceMaterials()
        workpieceMaterialLookupHT = New Dictionary(Of String, Integer)()

        With workpieceMaterialLookupHT
            .Add("Cold Die Steel", 1)
            .Add("Electrolytic Cu", 11)
            .Add("Graphite 1 (grain < 5um)", 21)
            .Add("Tung.carbide 85 WC\15Co", 31)
            .Add("Aluminum", 41)
            .Add("Brass", 51)
            .Add("Sialon", 61)
            .Add("PCD 002 (grain 2um)", 71)
            .Add("Graphite 2 (grain 5..10um)", 81)
            .Add("Graphite 3 (grain > 10um)", 91)
            .Add("PCD 010 (grain 10um)", 101)
            .Add("PCD 025 (grain 25um)", 111)
            .Add("PCD-CTC002", 121)
            .Add("PCD-CTB002", 122)
            .Add("PCD-CTB010", 123)
            .Add("PCD-CTB025", 124)
            .Add("PCD-CTH025", 125)
            .Add("PCD-CTM302", 126)
            .Add("PCD-Compax 1300", 131)
            .Add("PCD-Compax 1500", 132)
            .Add("PCD-Compax 1600", 133)
            .Add("PCD C30X", 141)
            .Add("PCB AMB90", 151)
            .Add("PCB DBW85", 152)
            .Add("PCB DBA80", 153)
            .Add("PCB DBC50", 154)
            .Add("PCB DBN45", 155)
            .Add("PCB BZN 8200", 161)
            .Add("PCB BZN 6000", 162)
            .Add("PCB N90", 171)
            .Add("CPM 10V", 181)
        End With
    End Sub

    ''' <summary>
    ''' WireTypesHT receives the same codes and names as WireNamesHT, 0 to 150 in steps of 10. The
    ''' two are filled independently, so changing one leaves the other as it was.
    ''' </summary>
    Private Sub InitWireTypes()
        WireTypesHT = New Dictionary(Of Integer, String)()
        With WireTypesHT
            .Add(0, "Tp-A")
            .Add(10, "Tp-D")
            .Add(20, "Br-H")
            .Add(30, "Tp-S")
            .Add(40, "W")
            .Add(50, "Mo")
            .Add(60, "Tp-W")
            .Add(70, "Tp-SP")
            .Add(80, "Tp-G")
            .Add(90, "Tp-TSW")
            .Add(100, "Tp-V")
            .Add(110, "Tp-HIS")
            .Add(120, "Tp-SCC")
            .Add(130, "Tp-Gamma")
            .Add(140, "SBr-H")
            .Add(150, "Tp-AH")
            .Add(-1, "")
        End With
    End Sub

    Private Sub InitWireNames()
        WireNamesHT = New Dictionary(Of Integer, String)()
        With WireNamesHT
            .Add(0, "Tp-A")
            .Add(10, "Tp-D")
            .Add(20, "Br-H")
            .Add(30, "Tp-S")
            .Add(40, "W")
            .Add(50, "Mo")
            .Add(60, "Tp-W")
            .Add(70, "Tp-SP")
            .Add(80, "Tp-G")
            .Add(90, "Tp-TSW")
            .Add(100, "Tp-V")
            .Add(110, "Tp-HIS")
            .Add(120, "Tp-SCC")
            .Add(130, "Tp-Gamma")
            .Add(140, "SBr-H")
            .Add(150, "Tp-AH")
            .Add(-1, "")
        End With
    End Sub

    Private Sub InitReverseWireNames()
        WireNamesLookupHT = New Dictionary(Of String, Integer)()
        With WireNamesLookupHT
            .Add("Tp-A", 0)
            .Add("Tp-D", 10)
            .Add("Br-H", 20)
            .Add("Tp-S", 30)
            .Add("W", 40)
            .Add("Mo", 50)
            .Add("Tp-W", 60)
            .Add("Tp-SP", 70)
            .Add("Tp-G", 80)
            .Add("Tp-TSW", 90)
            .Add("Tp-V", 100)
            .Add("Tp-HIS", 110)
            .Add("Tp-SCC", 120)
            .Add("Tp-Gamma", 130)
            .Add("SBr-H", 140)
            .Add("Tp-AH", 150)
        End With
    End Sub

    ''' <summary>
    ''' Codes are 0, 1, 2001 and 2008. Because 0 and 1 are real entries, a caller must compare
    ''' against -1, not 0, to detect an unknown name.
    ''' </summary>
    Private Sub InitTechnologyPriority()


        TechnologyPriorityHT = New Dictionary(Of Integer, String)()
        With TechnologyPriorityHT
            .Add(0, "Not Used")
            .Add(1, "N/A")
            .Add(2001, "STANDARD")
            .Add(2008, "SURFACE")
            .Add(-1, "")
        End With
    End Sub
    Private Sub InitReverseTechnologyPriority()


        TechnologyPriorityLookupHT = New Dictionary(Of String, Integer)()
        With TechnologyPriorityLookupHT
            .Add("Not Used", 0)
            .Add("N/A", 1)
            .Add("STANDARD", 2001)
            .Add("SURFACE", 2008)
        End With
    End Sub

    ''' <summary>
    ''' Holds codes 1 to 4 only. Code 0 has no forward entry here, even though
    ''' GetOldVariocutValueFromName can return 0 for its first name.
    ''' </summary>
    Private Sub InitVariocut()
        variocutHT = New Dictionary(Of Integer, String)()
        With variocutHT
            .Add(1, "Plane parallel")
            .Add(2, "Stepped 1(up)")
            .Add(3, "Stepped 2(down)")
            .Add(4, "Stepped 3(up and down)")
            .Add(-1, "")
        End With
    End Sub

    ''' <summary>
    ''' Accepts both the descriptive names and the VariocutN aliases, with each pair giving the same
    ''' code. For example, "Variocut2" and "Stepped 1(up)" both yield 2.
    ''' </summary>
    Private Sub InitReverseVariocut()
        variocutLookupHT = New Dictionary(Of String, Integer)()
        With variocutLookupHT
            .Add("Plane parallel", 1)
            .Add("Stepped 1(up)", 2)
            .Add("Stepped 2(down)", 3)
            .Add("Stepped 3(up and down)", 4)
            .Add("Variocut1", 1)
            .Add("Variocut2", 2)
            .Add("Variocut3", 3)
            .Add("Variocut4", 4)
        End With
    End Sub
    ''' <summary>
    ''' Separate table for an alias set running 0 to 3. "Variocut0" gives 0 here but -1 through
    ''' variocutLookupHT, and "Variocut4" gives 4 there but -1 here. Names 1 to 3 give the same code
    ''' in both tables.
    ''' </summary>
    Private Sub InitReverseOldVariocut()
        oldVariocutLookupHT = New Dictionary(Of String, Integer)()
        With oldVariocutLookupHT
            .Add("Variocut0", 0)
            .Add("Variocut1", 1)
            .Add("Variocut2", 2)
            .Add("Variocut3", 3)
        End With
    End Sub

    ''' <summary>
    ''' Holds codes 0, 1 and 2. The reverse table below does not use the same strings for every
    ''' code, so a forward name cannot always be fed straight back into GetSandblastValueFromName.
    ''' </summary>
    Private Sub InitSandBlast()
        sandBlastHT = New Dictionary(Of Integer, String)()
        With sandBlastHT
            .Add(0, "No")
            .Add(1, "Yes")
            .Add(2, "Irrelevant(Yes or No)")
            .Add(-1, "")
        End With
    End Sub

    ''' <summary>
    ''' Only "No" and "Irrelevant(Yes or No)" appear on both sides. Code 0 also answers to "Not
    ''' Active", and code 1 answers only to "Active", so the forward name for 1 is not a key here
    ''' and looks up as -1.
    ''' </summary>
    Private Sub InitReverseSandBlast()
        sandBlastLookupHT = New Dictionary(Of String, Integer)()
        'Return false for 0 value for Sandblast output
        'It can be 0 or 1, so always return false for this.
        With sandBlastLookupHT
            .Add("No", 0)
            .Add("Not Active", 0)
            .Add("Active", 1)
            .Add("Irrelevant(Yes or No)", 2)
        End With
    End Sub

    ''' <summary>
    ''' Codes are not contiguous (1000, 1001, 1002, 1004, 1008), so arithmetic on a code can land on
    ''' a missing key. For example, 1003 is not in the table.
    ''' </summary>
    Private Sub InitNozzleType()
        nozzleTypeHT = New Dictionary(Of Integer, String)()
        With nozzleTypeHT
            .Add(1000, "Irrelevant")
            .Add(1001, "Mobile (Only VERTEX)")
            .Add(1002, "Touching at 9mm")
            .Add(1004, "Lowered")
            .Add(1008, "Touching at 4mm")
            .Add(-1, "")
        End With
    End Sub


    ''' <summary>
    ''' Exact inverse of the named nozzle entries. For example, "Lowered" gives 1004 and "lowered"
    ''' gives -1.
    ''' </summary>
    Private Sub InitReverseNozzleType()
        nozzleTypeLookupHT = New Dictionary(Of String, Integer)()
        With nozzleTypeLookupHT
            .Add("Irrelevant", 1000)
            .Add("Mobile (Only VERTEX)", 1001)
            .Add("Touching at 9mm", 1002)
            .Add("Lowered", 1004)
            .Add("Touching at 4mm", 1008)
        End With
    End Sub


    ''' <summary>
    ''' Each Init method writes only its own field, so the order of calls here does not change the
    ''' result. Any table not filled here keeps the empty dictionary from its field initializer.
    ''' </summary>
    Private Sub InitHashes()
        'Fill the needed hashtables
        InitMachines()
        InitNozzleType()
        InitSandBlast()
        InitTechnologyPriority()
        InitVariocut()
        InitWireTypes()
        InitWireNames()
        InitWorkpieceMaterials()
        InitReverseMachines()
        InitReverseWorkpieceMaterials()
        InitReverseWireNames()
        InitReverseTechnologyPriority()
        InitReverseSandBlast()
        InitReverseNozzleType()
        InitReverseVariocut()
        InitReverseOldVariocut()
    End Sub

    ''' <summary>
    ''' This and the table lookups after it share one shape: the result is -1 unless the exact name
    ''' is a key, so -1 is the only failure signal. For example, "CUT 1000" gives &amp;H200.
    ''' </summary>
    Public Function GetMachineValueFromName(name As String) As Integer
        Dim val As Integer = -1
        ' Dictionary.ContainsKey throws ArgumentNullException for a Nothing key, so a Nothing name
        ' escapes as an exception rather than returning -1.
        If machinesLookupHT.ContainsKey(name) Then
            val = machinesLookupHT(name)
        End If
        Return val
    End Function

    Public Function GetWorkpieceValueFromName(name As String) As Integer
        Dim val As Integer = -1
        If workpieceMaterialLookupHT.ContainsKey(name) Then
            val = workpieceMaterialLookupHT(name)
        End If
        Return val
    End Function

    Public Function GetWireValueFromName(name As String) As Integer
        Dim val As Integer = -1
        If WireNamesLookupHT.ContainsKey(name) Then
            val = WireNamesLookupHT(name)
        End If
        Return val
    End Function

    ''' <summary>
    ''' For example, "Not Active" and "No" both return 0, "Active" returns 1, and "Irrelevant(Yes or
    ''' No)" returns 2.
    ''' </summary>
    Public Function GetSandblastValueFromName(name As String) As Integer
        Dim val As Integer = -1
        If sandBlastLookupHT.ContainsKey(name) Then
            val = sandBlastLookupHT(name)
        End If
        Return val
    End Function

    Public Function GetVariocutValueFromName(name As String) As Integer
        Dim val As Integer = -1
        If variocutLookupHT.ContainsKey(name) Then
            val = variocutLookupHT(name)
        End If
        Return val
    End Function
    ''' <summary>
    ''' Which of the two variocut lookups a caller uses decides whether "Variocut0" or "Variocut4"
    ''' is accepted; the other name in that pair returns -1.
    ''' </summary>
    Public Function GetOldVariocutValueFromName(name As String) As Integer
        Dim val As Integer = -1
        If oldVariocutLookupHT.ContainsKey(name) Then
            val = oldVariocutLookupHT(name)
        End If
        Return val
    End Function

    ''' <summary>
    ''' "Not Used" returns 0, which is a valid code here and not a failure.
    ''' </summary>
    Public Function GetTechnologyPriorityValueFromName(name As String) As Integer
        Dim val As Integer = -1
        If TechnologyPriorityLookupHT.ContainsKey(name) Then
            val = TechnologyPriorityLookupHT(name)
        End If
        Return val
    End Function

    Public Function GetNozzleValueFromName(name As String) As Integer
        Dim val As Integer = -1
        If nozzleTypeLookupHT.ContainsKey(name) Then
            val = nozzleTypeLookupHT(name)
        End If
        Return val
    End Function

    ''' <summary>
    ''' Unlike the other lookups, this one consults no table: any text that parses as an Integer is
    ''' its own code. For example, "12" gives 12.
    ''' </summary>
    Public Function GetFormToleranceValueFromName(name As String) As Integer
        'For form tolerance, the value is a number equal to string
        Dim val As Integer = -1
        ' Integer.TryParse with the default style accepts surrounding whitespace and a leading
        ' sign but not decimals or thousands separators, so "5.5" fails. Nothing also fails
        ' without throwing. The text "-1" parses to -1, which cannot be told apart from failure.
        If Integer.TryParse(name, val) Then
            Return val
        End If
        ' TryParse sets val to 0 when parsing fails, so this explicit -1 is what keeps the failure
        ' value consistent with the other lookups.
        Return -1
    End Function
End Class
''' <summary>
''' Four independent option flags, each False until set; nothing here ties one flag to another.
''' </summary>
Public Class NewVisionPageInfo
    Private _useFinishQuality As Boolean
    Public Property UseFinishQuality() As Boolean
        Get
            Return _useFinishQuality
        End Get
        Set(ByVal value As Boolean)
            _useFinishQuality = value
        End Set
    End Property

    Private _eliminateUndercuts As Boolean
    Public Property EliminateUndercuts() As Boolean
        Get
            Return _eliminateUndercuts
        End Get
        Set(ByVal value As Boolean)
            _eliminateUndercuts = value
        End Set
    End Property

    Private _offsetCornerBlend As Boolean
    Public Property OffsetCornerblend() As Boolean
        Get
            Return _offsetCornerBlend
        End Get
        Set(ByVal value As Boolean)
            _offsetCornerBlend = value
        End Set
    End Property

    Private _offsetWirePath As Boolean
    Public Property OffsetWirePath() As Boolean
        Get
            Return _offsetWirePath
        End Get
        Set(ByVal value As Boolean)
            _offsetWirePath = value
        End Set
    End Property
End Class
