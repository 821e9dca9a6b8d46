' Holds persisted user settings in five classes: display colors, database options, import and
' export choices, and window layout for the cutting tool manager and the defaults manager. Each
' class maps its private fields onto named keys in one settings section. Every constructor calls
' Reset and then Reload. The Reload methods of Colors, DataBase and ImportExport pass the current
' field value as the third argument to GetRegSetting and convert the result back to the field's
' type. Save writes each field through SaveRegSetting under the same section and key names.
' Properties only read and write fields, so a change reaches storage only when a caller invokes
' Save.
#Region "Imports"
Imports System
Imports BRIVORIO.KBMDAL.IxriRia
Imports System.Windows.Forms

#End Region

Namespace CYBERIOSettings
#Region "Class Colors"

  ''' <summary>
  ''' Keeps thirteen colors under the "Colors" section: a back and fore color pair for each of five
  ''' technology sources (Defaults, KBDefaults, KBStep, User, UtechnoComputed), plus single colors
  ''' for TrueRule, ProcessExactMatch and MissingData.
  ''' </summary>
  Public Class Colors
#Region "Colors"
    ''' <summary>
    ''' Each technology source has a back and fore field. Reload, Save and Reset touch every one of
    ''' them, so a new source color must be added in all three and given a property.
    ''' </summary>
    Private m_TechSourceDefaultsBackColor As Drawing.Color
    Private m_TechSourceDefaultsForeColor As Drawing.Color
    Private m_TechSourceKBDefaultsBackColor As Drawing.Color
    Private m_TechSourceKBDefaultsForeColor As Drawing.Color
    Private m_TechSourceKBStepBackColor As Drawing.Color
    Private m_TechSourceKBStepForeColor As Drawing.Color
    Private m_TechSourceUserBackColor As Drawing.Color
    Private m_TechSourceUserForeColor As Drawing.Color
    Private m_TechSourceUtechnoComputedBackColor As Drawing.Color
    Private m_TechSourceUtechnoComputedForeColor As Drawing.Color
    Private m_TrueRule As Drawing.Color
    Private m_ProcessExactMatch As Drawing.Color
    Private m_MissingData As Drawing.Color
#End Region

    ''' <summary>
    ''' Reset must run before Reload. Reload passes each field's current value to GetRegSetting, so
    ''' without Reset those values would be Color.Empty rather than the intended defaults.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Reset()
      Reload()
    End Sub
#Region "Colors"
    ''' <summary>
    ''' Each color is turned into its Win32 integer with ToWin32, the integer is passed to
    ''' GetRegSetting, and the returned integer is turned back with FromWin32. The Win32 form packs
    ''' red + green*256 + blue*65536 and carries no alpha, so every color loaded here comes back
    ''' fully opaque.
    ''' </summary>
    Public Sub Reload()
      m_TechSourceDefaultsBackColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceDefaultsBackColor", ColorTranslator.ToWin32(m_TechSourceDefaultsBackColor)))
      m_TechSourceDefaultsForeColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceDefaultsForeColor", ColorTranslator.ToWin32(m_TechSourceDefaultsForeColor)))
      m_TechSourceKBDefaultsBackColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceKBDefaultsBackColor", ColorTranslator.ToWin32(m_TechSourceKBDefaultsBackColor)))
      m_TechSourceKBDefaultsForeColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceKBDefaultsForeColor", ColorTranslator.ToWin32(m_TechSourceKBDefaultsForeColor)))
      m_TechSourceKBStepBackColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceKBStepBackColor", ColorTranslator.ToWin32(m_TechSourceKBStepBackColor)))
      m_TechSourceKBStepForeColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceKBStepForeColor", ColorTranslator.ToWin32(m_TechSourceKBStepForeColor)))
      m_TechSourceUserBackColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceUserBackColor", ColorTranslator.ToWin32(m_TechSourceUserBackColor)))
      m_TechSourceUserForeColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceUserForeColor", ColorTranslator.ToWin32(m_TechSourceUserForeColor)))
      m_TechSourceUtechnoComputedForeColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceUtechnoComputedForeColor", ColorTranslator.ToWin32(m_TechSourceUtechnoComputedForeColor)))
      m_TechSourceUtechnoComputedBackColor = ColorTranslator.FromWin32(GetRegSetting("Colors", "TechSourceUtechnoComputedBackColor", ColorTranslator.ToWin32(m_TechSourceUtechnoComputedBackColor)))

      m_TrueRule = ColorTranslator.FromWin32(GetRegSetting("Colors", "TrueRule", ColorTranslator.ToWin32(m_TrueRule)))
      m_ProcessExactMatch = ColorTranslator.FromWin32(GetRegSetting("Colors", "ProcessExactMatch", ColorTranslator.ToWin32(m_ProcessExactMatch)))
      m_MissingData = ColorTranslator.FromWin32(GetRegSetting("Colors", "MissingData", ColorTranslator.ToWin32(m_MissingData)))
    End Sub
    ''' <summary>
    ''' Writes under exactly the section and key names that Reload reads. A key renamed in one
    ''' method must be renamed in the other, or the saved value and the loaded value drift apart.
    ''' </summary>
    Public Sub [Save]()
      SaveRegSetting("Colors", "TechSourceDefaultsBackColor", m_TechSourceDefaultsBackColor)
      SaveRegSetting("Colors", "TechSourceDefaultsForeColor", m_TechSourceDefaultsForeColor)
      SaveRegSetting("Colors", "TechSourceKBDefaultsBackColor", m_TechSourceKBDefaultsBackColor)
      SaveRegSetting("Colors", "TechSourceKBDefaultsForeColor", m_TechSourceKBDefaultsForeColor)
      SaveRegSetting("Colors", "TechSourceKBStepBackColor", m_TechSourceKBStepBackColor)
      SaveRegSetting("Colors", "TechSourceKBStepForeColor", m_TechSourceKBStepForeColor)
      SaveRegSetting("Colors", "TechSourceUserBackColor", m_TechSourceUserBackColor)
      SaveRegSetting("Colors", "TechSourceUserForeColor", m_TechSourceUserForeColor)
      SaveRegSetting("Colors", "TechSourceUtechnoComputedForeColor", m_TechSourceUtechnoComputedForeColor)
      SaveRegSetting("Colors", "TechSourceUtechnoComputedBackColor", m_TechSourceUtechnoComputedBackColor)

      SaveRegSetting("Colors", "TrueRule", m_TrueRule)
      SaveRegSetting("Colors", "ProcessExactMatch", m_ProcessExactMatch)
      SaveRegSetting("Colors", "MissingData", m_MissingData)
    End Sub
    ''' <summary>
    ''' The numeric arguments are Win32 color integers passed straight to FromWin32. All five
    ''' foreground defaults are black, and only the backgrounds and the three single colors differ.
    ''' </summary>
    Public Sub Reset()
      Me.m_TechSourceDefaultsBackColor = Drawing.ColorTranslator.FromWin32(16764831)
      Me.m_TechSourceDefaultsForeColor = System.Drawing.Color.Black
      Me.m_TechSourceKBDefaultsBackColor = Drawing.ColorTranslator.FromWin32(10941624)
      Me.m_TechSourceKBDefaultsForeColor = System.Drawing.Color.Black
      Me.m_TechSourceKBStepBackColor = Drawing.ColorTranslator.FromWin32(11053311)
      Me.m_TechSourceKBStepForeColor = System.Drawing.Color.Black
      Me.m_TechSourceUserBackColor = Drawing.ColorTranslator.FromWin32(16250871)
      Me.m_TechSourceUserForeColor = System.Drawing.Color.Black
      Me.m_TechSourceUtechnoComputedForeColor = System.Drawing.Color.Black
      Me.m_TechSourceUtechnoComputedBackColor = System.Drawing.ColorTranslator.FromWin32(9291719)
      ' The VB RGB function packs its arguments as red + green*256 + blue*65536. RGB(0, 128, 0) is
      ' therefore 0 + 32768 + 0 = 32768, and FromWin32 unpacks this back to green 128. TrueRule
      ' and ProcessExactMatch share this default.
      Me.m_TrueRule = ColorTranslator.FromWin32(RGB(0, 128, 0))
      Me.m_ProcessExactMatch = ColorTranslator.FromWin32(RGB(0, 128, 0))
      ' RGB(255, 0, 0) is 255 + 0 + 0 = 255, which FromWin32 unpacks to red 255 with green and
      ' blue at zero.
      Me.m_MissingData = ColorTranslator.FromWin32(RGB(255, 0, 0))
    End Sub

    ''' <summary>
    ''' ToWin32 only fills the low 24 bits, so its Integer result is never negative and the CType to
    ''' UInt32 cannot overflow. For example, Color.White gives 255 + 255*256 + 255*65536 = 16777215.
    ''' Any alpha on the input is dropped.
    ''' </summary>
    Public Function ToWin32Color(ByVal clr As System.Drawing.Color) As UInt32
      Return CType(ColorTranslator.ToWin32(clr), UInt32)
    End Function

    ''' <summary>
    ''' Like every property in this class, the setter only replaces the field. The new color is
    ''' stored only when Save runs, and a later Reload overwrites it with the stored value.
    ''' </summary>
    Public Property TechSourceDefaultsBackColor() As Drawing.Color
      Get
        Return m_TechSourceDefaultsBackColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceDefaultsBackColor = value
      End Set
    End Property

    Public Property TechSourceDefaultsForeColor() As Drawing.Color
      Get
        Return m_TechSourceDefaultsForeColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceDefaultsForeColor = value
      End Set
    End Property

    Public Property TechSourceKBDefaultsBackColor() As Drawing.Color
      Get
        Return m_TechSourceKBDefaultsBackColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceKBDefaultsBackColor = value
      End Set
    End Property

    Public Property TechSourceKBDefaultsForeColor() As Drawing.Color
      Get
        Return m_TechSourceKBDefaultsForeColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceKBDefaultsForeColor = value
      End Set
    End Property

    Public Property TechSourceKBStepBackColor() As Drawing.Color
      Get
        Return m_TechSourceKBStepBackColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceKBStepBackColor = value
      End Set
    End Property

    Public Property TechSourceKBStepForeColor() As Drawing.Color
      Get
        Return m_TechSourceKBStepForeColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceKBStepForeColor = value
      End Set
    End Property

    Public Property TechSourceUserBackColor() As Drawing.Color
      Get
        Return m_TechSourceUserBackColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceUserBackColor = value
      End Set
    End Property

    Public Property TechSourceUserForeColor() As Drawing.Color
      Get
        Return m_TechSourceUserForeColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceUserForeColor = value
      End Set
    End Property

    Public Property TechSourceUtechnoComputedBackColor() As Drawing.Color
      Get
        Return m_TechSourceUtechnoComputedBackColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceUtechnoComputedBackColor = value
      End Set
    End Property

    Public Property TechSourceUtechnoComputedForeColor() As Drawing.Color
      Get
        Return m_TechSourceUtechnoComputedForeColor
      End Get
      Set(value As Drawing.Color)
        m_TechSourceUtechnoComputedForeColor = value
      End Set
    End Property

    Public Property TrueRule() As Drawing.Color
      Get
        Return m_TrueRule
      End Get
      Set(value As Drawing.Color)
        m_TrueRule = value
      End Set
    End Property

    Public Property ProcessExactMatch() As Drawing.Color
      Get
        Return m_ProcessExactMatch
      End Get
      Set(value As Drawing.Color)
        m_ProcessExactMatch = value
      End Set
    End Property

    Public Property MissingData() As Drawing.Color
      Get
        Return m_MissingData
      End Get
      Set(value As Drawing.Color)
        m_MissingData = value
      End Set
    End Property
#End Region
  End Class
#End Region

#Region "Class DataBase"

  ''' <summary>
  ''' Keeps five database options under the "DataBase" section: an integer mode, a data file path, a
  ''' connection timeout, and two flags. Construction follows the same Reset-then-Reload order as
  ''' the other classes.
  ''' </summary>
  Public Class DataBase
#Region "DataBase Properties"
    Private m_SQLMode As Integer
    Private m_SQLCeFile As String
    Private m_ConnectionTimeOut As Integer
    Private m_DebugMode As Boolean
    Private m_IgnoreErrorsOnUpdate As Boolean
#End Region

    ''' <summary>
    ''' Reset supplies the timeout of 30, the flags and the default file path before Reload reads
    ''' them. Without it, m_SQLCeFile would be Nothing when it is handed to GetRegSetting.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Reset()
      Reload()
    End Sub
#Region "DataBase Properties"
    ''' <summary>
    ''' Each call passes the field with its own type (Integer, Boolean or String) as the third
    ''' argument, and the returned value is converted back to that type with CType.
    ''' </summary>
    Public Sub Reload()
      m_ConnectionTimeOut = CType(GetRegSetting("DataBase", "ConnectionTimeOut", m_ConnectionTimeOut), Integer)
      m_DebugMode = CType(GetRegSetting("DataBase", "DebugMode", m_DebugMode), Boolean)
      m_IgnoreErrorsOnUpdate = CType(GetRegSetting("DataBase", "IgnoreErrorsOnUpdate", m_IgnoreErrorsOnUpdate), Boolean)
      m_SQLMode = CType(GetRegSetting("DataBase", "SQLMode", m_SQLMode), Integer)
      m_SQLCeFile = CType(GetRegSetting("DataBase", "SQLCeFile", m_SQLCeFile), String)
    End Sub
    ''' <summary>
    ''' DebugMode goes through CInt, so it is written as -1 for True and 0 for False. When Reload
    ''' converts that Integer back to Boolean, any nonzero value becomes True.
    ''' </summary>
    Public Sub [Save]()
      SaveRegSetting("DataBase", "ConnectionTimeOut", m_ConnectionTimeOut)
      SaveRegSetting("DataBase", "DebugMode", CInt(m_DebugMode))
      SaveRegSetting("DataBase", "IgnoreErrorsOnUpdate", m_IgnoreErrorsOnUpdate)
      SaveRegSetting("DataBase", "SQLMode", m_SQLMode)
      SaveRegSetting("DataBase", "SQLCeFile", m_SQLCeFile)
    End Sub
    ''' <summary>
    ''' The timeout defaults to 30, DebugMode to False, IgnoreErrorsOnUpdate to True and SQLMode to
    ''' 0.
    ''' </summary>
    Public Sub Reset()
      m_ConnectionTimeOut = 30
      m_DebugMode = False
      m_IgnoreErrorsOnUpdate = True
      m_SQLMode = 0
      ' The path is built by plain string joining with no separator logic. EspritInfo.CurrentPath
      ' must already end in a backslash, or the folder name runs into the last path segment.
      m_SQLCeFile = EspritInfo.CurrentPath & "CYBERIOData\" & "cyberio.sdf"
    End Sub

    ''' <summary>
    ''' SQLMode is an unvalidated integer. Any value a caller sets is kept and saved as given.
    ''' </summary>
    Public Property SQLMode() As Integer
      Get
        Return m_SQLMode
      End Get
      Set(value As Integer)
        m_SQLMode = value
      End Set
    End Property

    ''' <summary>
    ''' The setter accepts any string, including Nothing. Save writes whatever the field holds at
    ''' that moment.
    ''' </summary>
    Public Property SQLCeFile() As String
      Get
        Return m_SQLCeFile
      End Get
      Set(value As String)
        m_SQLCeFile = value
      End Set
    End Property

    ''' <summary>
    ''' There is no range check, so zero or a negative timeout is stored and saved unchanged.
    ''' </summary>
    Public Property ConnectionTimeOut() As Integer
      Get
        Return m_ConnectionTimeOut
      End Get
      Set(value As Integer)
        m_ConnectionTimeOut = value
      End Set
    End Property

    Public Property DebugMode() As Boolean
      Get
        Return m_DebugMode
      End Get
      Set(value As Boolean)
        m_DebugMode = value
      End Set
    End Property

    Public Property IgnoreErrorsOnUpdate() As Boolean
      Get
        Return m_IgnoreErrorsOnUpdate
      End Get
      Set(value As Boolean)
        m_IgnoreErrorsOnUpdate = value
      End Set
    End Property
#End Region
  End Class

#End Region 'End of Class DataBase

#Region "Class ImportExport"

  ''' <summary>
  ''' Keeps import and export choices under the "ImportExport" section: the last file name, an
  ''' integer OpStyle, and a Process flag and a PreserveData flag for each of five data areas. It
  ''' also keeps the window's position, size and state.
  ''' </summary>
  Public Class ImportExport
#Region "Import/Export Properties"
    Private m_Filename As String
    Private m_OpStyle As Integer

    Private m_ProcessCuttingTools As Boolean
    Private m_ProcessSpeedFeeds As Boolean
    Private m_ProcessSecurity As Boolean
    Private m_ProcessDefaultTechnology As Boolean
    Private m_ProcessPartsFeaturesProcesses As Boolean

    Private m_PreserveDataCuttingTools As Boolean
    Private m_PreserveDataSpeedFeeds As Boolean
    Private m_PreserveDataSecurity As Boolean
    Private m_PreserveDataDefaultTechnology As Boolean
    Private m_PreserveDataPartsFeaturesProcesses As Boolean

    Private m_Left As Integer
    Private m_Top As Integer
    Private m_Width As Integer
    Private m_Height As Integer
    Private m_WindowState As System.Windows.Forms.FormWindowState
#End Region

    ''' <summary>
    ''' Reset runs first so that every flag, the bounds and the window state hold defaults before
    ''' Reload passes them to GetRegSetting.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Reset()
      Reload()
    End Sub
#Region "Import/Export Properties"
    Public Sub Reload()
      m_Filename = CType(GetRegSetting("ImportExport", "Filename", m_Filename), String)

      m_OpStyle = CType(GetRegSetting("ImportExport", "OpStyle", m_OpStyle), Integer)

      ' The five Process flags and the five PreserveData flags cover the same five areas in the
      ' same order. Adding an area means adding a pair of fields, keys, Reset defaults and
      ' properties.
      m_ProcessCuttingTools = CType(GetRegSetting("ImportExport", "ProcessCuttingTools", m_ProcessCuttingTools), Boolean)
      m_ProcessSpeedFeeds = CType(GetRegSetting("ImportExport", "ProcessSpeedFeeds", m_ProcessSpeedFeeds), Boolean)
      m_ProcessSecurity = CType(GetRegSetting("ImportExport", "ProcessSecurity", m_ProcessSecurity), Boolean)
      m_ProcessDefaultTechnology = CType(GetRegSetting("ImportExport", "ProcessDefaultTechnology", m_ProcessDefaultTechnology), Boolean)
      m_ProcessPartsFeaturesProcesses = CType(GetRegSetting("ImportExport", "ProcessPartsFeaturesProcesses", m_ProcessPartsFeaturesProcesses), Boolean)

      m_PreserveDataCuttingTools = CType(GetRegSetting("ImportExport", "PreserveDataCuttingTools", m_PreserveDataCuttingTools), Boolean)
      m_PreserveDataSpeedFeeds = CType(GetRegSetting("ImportExport", "PreserveDataSpeedFeeds", m_PreserveDataSpeedFeeds), Boolean)
      m_PreserveDataSecurity = CType(GetRegSetting("ImportExport", "PreserveDataSecurity", m_PreserveDataSecurity), Boolean)
      m_PreserveDataDefaultTechnology = CType(GetRegSetting("ImportExport", "PreserveDataDefaultTechnology", m_PreserveDataDefaultTechnology), Boolean)
      m_PreserveDataPartsFeaturesProcesses = CType(GetRegSetting("ImportExport", "PreserveDataPartsFeaturesProcesses", m_PreserveDataPartsFeaturesProcesses), Boolean)

      ' The stored integer is converted back to FormWindowState with CType. No check is made that
      ' it names a defined member, so an unexpected number becomes an undefined enum value.
      m_WindowState = CType(GetRegSetting("ImportExport", "WindowState", m_WindowState), System.Windows.Forms.FormWindowState)
      m_Left = CType(GetRegSetting("ImportExport", "Left", m_Left), Integer)
      m_Top = CType(GetRegSetting("ImportExport", "Top", m_Top), Integer)
      m_Width = CType(GetRegSetting("ImportExport", "Width", m_Width), Integer)
      m_Height = CType(GetRegSetting("ImportExport", "Height", m_Height), Integer)
    End Sub
    ''' <summary>
    ''' Keys and section match Reload one for one, so the two methods must be changed together.
    ''' </summary>
    Public Sub [Save]()
      SaveRegSetting("ImportExport", "Filename", m_Filename)

      SaveRegSetting("ImportExport", "OpStyle", m_OpStyle)

      SaveRegSetting("ImportExport", "ProcessCuttingTools", m_ProcessCuttingTools)
      SaveRegSetting("ImportExport", "ProcessSpeedFeeds", m_ProcessSpeedFeeds)
      SaveRegSetting("ImportExport", "ProcessSecurity", m_ProcessSecurity)
      SaveRegSetting("ImportExport", "ProcessDefaultTechnology", m_ProcessDefaultTechnology)
      SaveRegSetting("ImportExport", "ProcessPartsFeaturesProcesses", m_ProcessPartsFeaturesProcesses)

      SaveRegSetting("ImportExport", "PreserveDataCuttingTools", m_PreserveDataCuttingTools)
      SaveRegSetting("ImportExport", "PreserveDataSpeedFeeds", m_PreserveDataSpeedFeeds)
      SaveRegSetting("ImportExport", "PreserveDataSecurity", m_PreserveDataSecurity)
      SaveRegSetting("ImportExport", "PreserveDataDefaultTechnology", m_PreserveDataDefaultTechnology)
      SaveRegSetting("ImportExport", "PreserveDataPartsFeaturesProcesses", m_PreserveDataPartsFeaturesProcesses)

      ' The enum is written as its Integer value. FormWindowState.Normal is 0, Minimized is 1 and
      ' Maximized is 2, so a window saved while maximized is stored as 2.
      SaveRegSetting("ImportExport", "WindowState", CType(m_WindowState, Integer))
      SaveRegSetting("ImportExport", "Left", m_Left)
      SaveRegSetting("ImportExport", "Top", m_Top)
      SaveRegSetting("ImportExport", "Width", m_Width)
      SaveRegSetting("ImportExport", "Height", m_Height)
    End Sub
    ''' <summary>
    ''' Every Process and PreserveData flag defaults to True. The window defaults to Maximized, with
    ''' Left and Top of 50 and a size of 700 by 225.
    ''' </summary>
    Public Sub Reset()
      m_Filename = ""

      m_OpStyle = 0

      m_WindowState = FormWindowState.Maximized
      m_Left = 50
      m_Top = 50
      m_Width = 700
      m_Height = 225

      m_ProcessCuttingTools = True
      m_ProcessSpeedFeeds = True
      m_ProcessSecurity = True
      m_ProcessDefaultTechnology = True
      m_ProcessPartsFeaturesProcesses = True

      m_PreserveDataCuttingTools = True
      m_PreserveDataSpeedFeeds = True
      m_PreserveDataSecurity = True
      m_PreserveDataDefaultTechnology = True
      m_PreserveDataPartsFeaturesProcesses = True
    End Sub

    ''' <summary>
    ''' Holds the file name exactly as given. Nothing here checks that the file exists or that the
    ''' path is valid.
    ''' </summary>
    Public Property Filename() As String
      Get
        Return m_Filename
      End Get
      Set(value As String)
        m_Filename = value
      End Set
    End Property

    ''' <summary>
    ''' OpStyle defaults to 0 in Reset. Its range is not enforced here, so any Integer is kept and
    ''' saved.
    ''' </summary>
    Public Property OpStyle() As Integer
      Get
        Return m_OpStyle
      End Get
      Set(value As Integer)
        m_OpStyle = value
      End Set
    End Property

    ''' <summary>
    ''' The Process setters, like the PreserveData setters further down, only replace the flag. The
    ''' change persists only when Save runs.
    ''' </summary>
    Public Property ProcessCuttingTools() As Boolean
      Get
        Return m_ProcessCuttingTools
      End Get
      Set(value As Boolean)
        m_ProcessCuttingTools = value
      End Set
    End Property

    Public Property ProcessSpeedFeeds() As Boolean
      Get
        Return m_ProcessSpeedFeeds
      End Get
      Set(value As Boolean)
        m_ProcessSpeedFeeds = value
      End Set
    End Property

    Public Property ProcessSecurity() As Boolean
      Get
        Return m_ProcessSecurity
      End Get
      Set(value As Boolean)
        m_ProcessSecurity = value
      End Set
    End Property

    Public Property ProcessDefaultTechnology() As Boolean
      Get
        Return m_ProcessDefaultTechnology
      End Get
      Set(value As Boolean)
        m_ProcessDefaultTechnology = value
      End Set
    End Property

    Public Property ProcessPartsFeaturesProcesses() As Boolean
      Get
        Return m_ProcessPartsFeaturesProcesses
      End Get
      Set(value As Boolean)
        m_ProcessPartsFeaturesProcesses = value
      End Set
    End Property

    Public Property PreserveDataCuttingTools() As Boolean
      Get
        Return m_PreserveDataCuttingTools
      End Get
      Set(value As Boolean)
        m_PreserveDataCuttingTools = value
      End Set
    End Property

    Public Property PreserveDataSpeedFeeds() As Boolean
      Get
        Return m_PreserveDataSpeedFeeds
      End Get
      Set(value As Boolean)
        m_PreserveDataSpeedFeeds = value
      End Set
    End Property

    Public Property PreserveDataSecurity() As Boolean
      Get
        Return m_PreserveDataSecurity
      End Get
      Set(value As Boolean)
        m_PreserveDataSecurity = value
      End Set
    End Property

    Public Property PreserveDataDefaultTechnology() As Boolean
      Get
        Return m_PreserveDataDefaultTechnology
      End Get
      Set(value As Boolean)
        m_PreserveDataDefaultTechnology = value
      End Set
    End Property

    Public Property PreserveDataPartsFeaturesProcesses() As Boolean
      Get
        Return m_PreserveDataPartsFeaturesProcesses
      End Get
      Set(value As Boolean)
        m_PreserveDataPartsFeaturesProcesses = value
      End Set
    End Property

    ''' <summary>
    ''' Left, Top, Width and Height are plain integers with no bounds check. Negative or off-screen
    ''' values are stored and saved as given.
    ''' </summary>
    Public Property Left() As Integer
      Get
        Return m_Left
      End Get
      Set(value As Integer)
        m_Left = value
      End Set
    End Property

    Public Property Top() As Integer
      Get
        Return m_Top
      End Get
      Set(value As Integer)
        m_Top = value
      End Set
    End Property

    Public Property Width() As Integer
      Get
        Return m_Width
      End Get
      Set(value As Integer)
        m_Width = value
      End Set
    End Property

    Public Property Height() As Integer
      Get
        Return m_Height
      End Get
      Set(value As Integer)
        m_Height = value
      End Set
    End Property

    ''' <summary>
    ''' Saved as an Integer through CType in Save, and converted back to the enum in Reload.
    ''' </summary>
    Public Property WindowState() As System.Windows.Forms.FormWindowState
      Get
        Return m_WindowState
      End Get
      Set(value As System.Windows.Forms.FormWindowState)
        m_WindowState = value
      End Set
    End Property
#End Region
  End Class
#End Region ' End of calls ImportExport

#Region "Class CYBERIOCuttingToolManager"

  Partial Public Class CYBERIOCuttingToolManager
#Region "CYBERIOCuttingToolManager Properties"
    ''' <summary>
    ''' Window layout, the last tool and tool group, the view style and the select-tool dialog
    ''' bounds, kept in the "CYBERIOCuttingToolManager" registry section.
    ''' </summary>
    Private m_ToolGroupId As Guid
    ''' <summary>
    ''' The tool and group ids are Guids in memory and are written to storage as their ToString
    ''' text.
    ''' </summary>
    Private m_ToolId As Guid
    Private m_ViewStyle As Integer
    Private m_Left As Integer
    Private m_Top As Integer
    Private m_Width As Integer
    Private m_Height As Integer
    Private m_TechnologySelectToolDialogLeft As Integer
    Private m_TechnologySelectToolDialogTop As Integer
    Private m_TechnologySelectToolDialogWidth As Integer
    Private m_TechnologySelectToolDialogHeight As Integer


    ''' <summary>
    ''' Holds the manager window's state. Save writes it with CType to Integer, in the same way as
    ''' the ImportExport window state.
    ''' </summary>
    Private m_WindowState As System.Windows.Forms.FormWindowState
#End Region

    ''' <summary>
    ''' Reset runs before Reload so that every field, including both Guids and the dialog bounds,
    ''' holds its default first.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Reset()
      Reload()
    End Sub
#Region "CYBERIOCuttingToolManager Properties"
    ''' <summary>
    ''' Writes the twelve fields under the "CYBERIOCuttingToolManager" section. The window state is
    ''' written as an Integer, both Guids are written as text through ToString, and the select-tool
    ''' dialog bounds use their own keys so they stay apart from the manager window bounds.
    ''' </summary>
    Public Sub [Save]()
      SaveRegSetting("CYBERIOCuttingToolManager", "WindowState", CType(m_WindowState, Integer))
      SaveRegSetting("CYBERIOCuttingToolManager", "Left", m_Left)
      SaveRegSetting("CYBERIOCuttingToolManager", "Top", m_Top)
      SaveRegSetting("CYBERIOCuttingToolManager", "Width", m_Width)
      SaveRegSetting("CYBERIOCuttingToolManager", "Height", m_Height)
      SaveRegSetting("CYBERIOCuttingToolManager", "ToolId", m_ToolId.ToString)
      SaveRegSetting("CYBERIOCuttingToolManager", "ToolGroupId", m_ToolGroupId.ToString)
      SaveRegSetting("CYBERIOCuttingToolManager", "ViewStyle", m_ViewStyle)
      SaveRegSetting("CYBERIOCuttingToolManager", "TechnologySelectToolDialogLeft", m_TechnologySelectToolDialogLeft)
      SaveRegSetting("CYBERIOCuttingToolManager", "TechnologySelectToolDialogTop", m_TechnologySelectToolDialogTop)
      SaveRegSetting("CYBERIOCuttingToolManager", "TechnologySelectToolDialogWidth", m_TechnologySelectToolDialogWidth)
      SaveRegSetting("CYBERIOCuttingToolManager", "TechnologySelectToolDialogHeight", m_TechnologySelectToolDialogHeight)

    End Sub
    Public Sub Reset()
      ' This window defaults to Normal at 558 x 496, while ImportExport and CYBERIODefaultsManager
      ' default to Maximized.
      m_WindowState = FormWindowState.Normal
      m_Left = 50
      m_Top = 50
      m_Width = 558
      m_Height = 496
      ' Both ids start as Guid.Empty, and ViewStyle starts at 0.
      m_ToolId = Guid.Empty
      m_ToolGroupId = Guid.Empty
      m_ViewStyle = 0
      ' The select-tool dialog starts at position 0, 0 with a size of 320 by 500, independent of
      ' the manager window's 50, 50 origin.
      m_TechnologySelectToolDialogLeft = 0
      m_TechnologySelectToolDialogTop = 0
      m_TechnologySelectToolDialogWidth = 320
      m_TechnologySelectToolDialogHeight = 500
    End Sub
#End Region

    ''' <summary>
    ''' The setter accepts any Guid, including Guid.Empty. Save stores whichever value is held.
    ''' </summary>
    Public Property ToolGroupId() As Guid
      Get
        Return m_ToolGroupId
      End Get
      Set(value As Guid)
        m_ToolGroupId = value
      End Set
    End Property

    Public Property ToolId() As Guid
      Get
        Return m_ToolId
      End Get
      Set(value As Guid)
        m_ToolId = value
      End Set
    End Property

    ''' <summary>
    ''' ViewStyle is an unchecked Integer, and the setter keeps any value.
    ''' </summary>
    Public Property ViewStyle() As Integer
      Get
        Return m_ViewStyle
      End Get
      Set(value As Integer)
        m_ViewStyle = value
      End Set
    End Property

    Public Property Left() As Integer
      Get
        Return m_Left
      End Get
      Set(value As Integer)
        m_Left = value
      End Set
    End Property

    Public Property Top() As Integer
      Get
        Return m_Top
      End Get
      Set(value As Integer)
        m_Top = value
      End Set
    End Property

    Public Property Width() As Integer
      Get
        Return m_Width
      End Get
      Set(value As Integer)
        m_Width = value
      End Set
    End Property

    Public Property Height() As Integer
      Get
        Return m_Height
      End Get
      Set(value As Integer)
        m_Height = value
      End Set
    End Property

    ''' <summary>
    ''' These four dialog bounds are kept separately from Left, Top, Width and Height, which belong
    ''' to the manager window itself.
    ''' </summary>
    Public Property TechnologySelectToolDialogLeft() As Integer
      Get
        Return m_TechnologySelectToolDialogLeft
      End Get
      Set(value As Integer)
        m_TechnologySelectToolDialogLeft = value
      End Set
    End Property

    Public Property TechnologySelectToolDialogTop() As Integer
      Get
        Return m_TechnologySelectToolDialogTop
      End Get
      Set(value As Integer)
        m_TechnologySelectToolDialogTop = value
      End Set
    End Property

    Public Property TechnologySelectToolDialogWidth() As Integer
      Get
        Return m_TechnologySelectToolDialogWidth
      End Get
      Set(value As Integer)
        m_TechnologySelectToolDialogWidth = value
      End Set
    End Property

    Public Property TechnologySelectToolDialogHeight() As Integer
      Get
        Return m_TechnologySelectToolDialogHeight
      End Get
      Set(value As Integer)
        m_TechnologySelectToolDialogHeight = value
      End Set
    End Property

    ''' <summary>
    ''' Stored as its Integer value by Save, so Maximized is written as 2.
    ''' </summary>
    Public Property WindowState() As System.Windows.Forms.FormWindowState
      Get
        Return m_WindowState
      End Get
      Set(value As System.Windows.Forms.FormWindowState)
        m_WindowState = value
      End Set
    End Property
  End Class
#End Region

#Region "CYBERIODefaultsManager"

  Partial Public Class CYBERIODefaultsManager
#Region "CYBERIODefaultsManager Properties"
    ''' <summary>
    ''' Window layout, group filter unit and the last default and default group, kept in the
    ''' "CYBERIODefaultsManager" registry section.
    ''' </summary>
    Private m_DefaultGroupId As Guid
    ''' <summary>
    ''' Like m_DefaultGroupId, this id is a Guid in memory and text in storage.
    ''' </summary>
    Private m_DefaultId As Guid
    Private m_GroupFilterUnit As Integer
    Private m_Left As Integer
    Private m_Top As Integer
    Private m_Width As Integer
    Private m_Height As Integer

    ''' <summary>
    ''' Holds the window state, which Save writes as an Integer, so Normal is stored as 0 and
    ''' Maximized as 2.
    ''' </summary>
    Private m_WindowState As System.Windows.Forms.FormWindowState
#End Region
    ''' <summary>
    ''' Reset fills the window defaults, a GroupFilterUnit of 1 and both ids before Reload runs.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Reset()
      Reload()
    End Sub
#Region "CYBERIODefaultsManager Properties"
    ''' <summary>
    ''' Writes the eight fields under the "CYBERIODefaultsManager" section. Their key names match
    ''' the property names.
    ''' </summary>
    Public Sub [Save]()
      SaveRegSetting("CYBERIODefaultsManager", "WindowState", CType(m_WindowState, Integer))
      SaveRegSetting("CYBERIODefaultsManager", "Left", m_Left)
      SaveRegSetting("CYBERIODefaultsManager", "Top", m_Top)
      SaveRegSetting("CYBERIODefaultsManager", "Width", m_Width)
      SaveRegSetting("CYBERIODefaultsManager", "Height", m_Height)
      SaveRegSetting("CYBERIODefaultsManager", "GroupFilterUnit", m_GroupFilterUnit)

      ' Guids are stored as text through ToString, as ToolId and ToolGroupId are in
      ' CYBERIOCuttingToolManager.
      SaveRegSetting("CYBERIODefaultsManager", "DefaultId", m_DefaultId.ToString)
      SaveRegSetting("CYBERIODefaultsManager", "DefaultGroupId", m_DefaultGroupId.ToString)
    End Sub
    ''' <summary>
    ''' The window defaults to Maximized at 50, 50 with a size of 400 by 400. GroupFilterUnit starts
    ''' at 1, and both ids start as Guid.Empty.
    ''' </summary>
    Public Sub Reset()
      m_WindowState = FormWindowState.Maximized
      m_Left = 50
      m_Top = 50
      m_Width = 400
      m_Height = 400
      m_GroupFilterUnit = 1
      m_DefaultId = Guid.Empty
      m_DefaultGroupId = Guid.Empty
    End Sub
#End Region

    Public Property DefaultGroupId() As Guid
      Get
        Return m_DefaultGroupId
      End Get
      Set(value As Guid)
        m_DefaultGroupId = value
      End Set
    End Property

    Public Property DefaultId() As Guid
      Get
        Return m_DefaultId
      End Get
      Set(value As Guid)
        m_DefaultId = value
      End Set
    End Property

    ''' <summary>
    ''' GroupFilterUnit defaults to 1 and is not range-checked. Any Integer a caller sets is stored
    ''' and saved.
    ''' </summary>
    Public Property GroupFilterUnit() As Integer
      Get
        Return m_GroupFilterUnit
      End Get
      Set(value As Integer)
        m_GroupFilterUnit = value
      End Set
    End Property

    ''' <summary>
    ''' Left, Top, Width and Height take any Integer without checks. They are saved only when Save
    ''' runs.
    ''' </summary>
    Public Property Left() As Integer
      Get
        Return m_Left
      End Get
      Set(value As Integer)
        m_Left = value
      End Set
    End Property

    Public Property Top() As Integer
      Get
        Return m_Top
      End Get
      Set(value As Integer)
        m_Top = value
      End Set
    End Property

    Public Property Width() As Integer
      Get
        Return m_Width
      End Get
      Set(value As Integer)
        m_Width = value
      End Set
    End Property

    Public Property Height() As Integer
      Get
        Return m_Height
      End Get
      Set(value As Integer)
        m_Height = value
      End Set
    End Property

    ''' <summary>
    ''' The setter accepts any FormWindowState value, and Save writes it as its Integer.
    ''' </summary>
    Public Property WindowState() As System.Windows.Forms.FormWindowState
      Get
        Return m_WindowState
      End Get
      Set(value As System.Windows.Forms.FormWindowState)
        m_WindowState = value
      End Set
    End Property
  End Class
#End Region 'End of Class CYBERIODefaultsManager

End Namespace
