' Defines the abstract GUI item that describes one control on a technology page, a typed
' collection of these items, and the concrete control kinds derived from it. Every item has a
' lazily created ID, a name, a caption flag, a digitize style and a lazily created Parameters
' object. Subclasses add their own settings, such as image columns, file filters or selection
' colors. Each subclass implements Clone by building a new instance and copying the base and own
' properties; ID is left out, so the copy gets its own. Colors are stored as OLE integers for XML,
' and the Color-typed properties read and write through those integers.
Imports System.Xml.Serialization
Imports System.ComponentModel

Imports System.Drawing.ColorTranslator

''' <summary>
''' XmlSerializer only handles the derived types it is told about. Every concrete subclass must
''' therefore be listed here for members and collections typed as GuiItem to round-trip. A new
''' subclass needs its own entry.
''' </summary>
<Serializable()> _
<XmlInclude(GetType(TechParameterReal2))> _
<XmlInclude(GetType(TechParameterEnumRealDigitize))> _
<XmlInclude(GetType(TechParameterDynamicEnum))> _
<XmlInclude(GetType(TechParameterSeperator))> _
<XmlInclude(GetType(TechParameterRealDigitize))> _
<XmlInclude(GetType(TechParameterZFromPlane))> _
<XmlInclude(GetType(TechParameterXYZSelect))> _
<XmlInclude(GetType(TechParameterWorkPlanes))> _
<XmlInclude(GetType(TechParameterUnknown))> _
<XmlInclude(GetType(TechParameterToolControl))> _
<XmlInclude(GetType(TechParameterText))> _
<XmlInclude(GetType(TechParameterEnum))> _
<XmlInclude(GetType(TechParameterDBControl))> _
<XmlInclude(GetType(TechParameterEDMCutSettingsGrid))> _
<XmlInclude(GetType(TechParameterFontPicker))> _
<XmlInclude(GetType(TechParameterMultiLineText))> _
<XmlInclude(GetType(TechParameterInteger))> _
<XmlInclude(GetType(TechParameterGraphicObjectSingleSelect))> _
<XmlInclude(GetType(TechParameterGraphicObjectMultiSelect))> _
<XmlInclude(GetType(TechParameterPercent))> _
<XmlInclude(GetType(TechParameterReal))> _
<XmlInclude(GetType(TechParameterArray))> _
<XmlInclude(GetType(TechParameterFileList))> _
<XmlInclude(GetType(TechParameterReal3))> _
Public MustInherit Class GuiItem
    ''' <summary>
    ''' The values are explicit and not sequential, so integers that are stored or compared must
    ''' match these exact numbers. EdmPrimaryCutSettings also serves as an integer default in
    ''' TechParameterEDMCutSettingsGrid.
    ''' </summary>
    Public Enum DigitizeStyle
        None = 0
        EdmLandCutSettings = 5001
        EdmPrimaryCutSettings = 5011
        EdmTechnologyFile1 = 601
        EdmTechnologyFile2 = 602
        LatheThreadDefinition = 355
        LatheThreadDepths = 891
        DordatraPocketRoughOffset = 5093
        ToolDatabase = 1
    End Enum
    Dim m_ID As Guid = Guid.Empty
    Dim m_DigitizeType As DigitizeStyle = DigitizeStyle.None
    Dim m_Name As String
    Dim m_HideCaption As Boolean
    Dim m_Parameters As Parameters

    ''' <summary>
    ''' Each subclass returns a new instance of its own type with the base and own settings copied.
    ''' ID is not copied, so the copy receives a fresh Guid the first time its ID is read.
    ''' </summary>
    Public MustOverride Function Clone() As GuiItem

    ''' <summary>
    ''' Generated on first read and then kept, in the same way as Group.ID. A deserialized value
    ''' assigned through the setter is preserved.
    ''' </summary>
    <[ReadOnly](True)> Public Property ID() As Guid
        Get
            If m_ID.Equals(Guid.Empty) Then m_ID = Guid.NewGuid
            Return m_ID
        End Get
        Set(ByVal Value As Guid)
            m_ID = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to DigitizeStyle.None (0), and every Clone copies it.
    ''' </summary>
    Public Property DigitizeType() As DigitizeStyle
        Get
            Return m_DigitizeType
        End Get
        Set(ByVal Value As DigitizeStyle)
            m_DigitizeType = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property
    ''' <summary>
    ''' Reports the runtime class name, for example "TechParameterEnum" for an enumeration item.
    ''' Because the property is get-only, XmlSerializer does not write it; the concrete type is
    ''' recorded through the XmlInclude list instead.
    ''' </summary>
    Public ReadOnly Property GUIType() As String
        Get
            Return Me.GetType.Name
        End Get
    End Property
    Public Property HideCaption() As Boolean
        Get
            Return m_HideCaption
        End Get
        Set(ByVal Value As Boolean)
            m_HideCaption = Value
        End Set
    End Property
    ''' <summary>
    ''' Created empty on first read, so callers never get Nothing. The setter stores the reference
    ''' it is given, so Clone hands the copy the same Parameters object as the original.
    ''' </summary>
    <Browsable(False)> Public Property Parameters() As Parameters
        Get
            If m_Parameters Is Nothing Then
                m_Parameters = New Parameters
            End If
            Return m_Parameters
        End Get
        Set(ByVal Value As Parameters)
            m_Parameters = Value
        End Set
    End Property
End Class


<Serializable()> _
Public Class GuiItems
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As GuiItem
        Get
            Return CType(Me.List(index), GuiItem)
        End Get
        Set(ByVal Value As GuiItem)
            Me.List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the zero-based index of the new item. There is no duplicate check, so the same item
    ''' can be added twice.
    ''' </summary>
    Public Function Add(ByVal value As GuiItem) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As GuiItem) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As GuiItem)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Removes the first occurrence. CollectionBase throws ArgumentException when the item is not
    ''' in the list.
    ''' </summary>
    Public Sub Remove(ByVal value As GuiItem)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As GuiItem) As Boolean
        Return Me.List.Contains(value)
    End Function

    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
    End Sub

    ''' <summary>
    ''' Called by CollectionBase before insert, remove and set. Even the untyped IList view
    ''' therefore accepts only GuiItem instances or subclasses.
    ''' </summary>
    Protected Overrides Sub OnValidate(ByVal value As Object)

        If Not GetType(GuiItem).IsAssignableFrom(value.GetType) Then
            Throw New ArgumentException("value must be of type GUIGroup.", "value")
        End If

    End Sub

End Class

<Serializable()> _
Public Class TechParameterArray

    Inherits GuiItem
    'CLCode          integer          CLCode of the array information

    'Bottommost element in the return array is index 1
    'Left most element in the return array is index 1
    Public Sub New()
        ' Runs GuiItem's implicit constructor, which only applies the field initializers, such as
        ' the empty ID and DigitizeStyle.None.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The copy shares the original's Parameters object, so a parameter edited on one item shows on
    ''' the other.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim c As New TechParameterArray
        c.Name = Me.Name
        c.Parameters = Me.Parameters
        c.HideCaption = Me.HideCaption
        c.DigitizeType = Me.DigitizeType
        Return c
    End Function
End Class

<Serializable()> _
Public Class TechParameterDBControl

    Inherits GuiItem
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Copies name, caption flag and digitize style by value, and shares Parameters by reference,
    ''' like the other plain items.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim c As New TechParameterDBControl
        c.Name = Me.Name
        c.Parameters = Me.Parameters
        c.HideCaption = Me.HideCaption
        c.DigitizeType = Me.DigitizeType
        Return c
    End Function
End Class

<Serializable()> _
Public Class TechParameterDynamicEnum

    Inherits GuiItem
    'CLCode          integer          CLCode to return from this GUI
    'FileName        String           File containing XML dynamic data. Prepend an *string, if the file appears before the *string in the path.
    'Target          string           The path and name of the item to search
    'ValueFrom       integer          The CLCode of the value to display
    'ValueTo         integer          The CLCode of the value to return from the macro
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Copies only the base settings, because this class declares no fields of its own.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim c As New TechParameterDynamicEnum
        c.Name = Me.Name
        c.Parameters = Me.Parameters
        c.HideCaption = Me.HideCaption
        c.DigitizeType = Me.DigitizeType
        Return c
    End Function
End Class


<Serializable()> _
Public Class TechParameterEDMCutSettingsGrid
    Inherits GuiItem
    ''' <summary>
    ''' Defaults to the integer value of DigitizeStyle.EdmPrimaryCutSettings, which is 5011, but the
    ''' field is an ordinary Integer and can hold any code.
    ''' </summary>
    Private m_StrategyCLCode As Integer = DigitizeStyle.EdmPrimaryCutSettings
    ''' <summary>
    ''' Plain integer default. Clone copies it along with StrategyCLCode.
    ''' </summary>
    Private m_SuppressRoughCLCode As Integer = 5243
    ''' <summary>
    ''' No constructor is declared, so the implicit parameterless one serves both Clone and
    ''' XmlSerializer, which requires a public parameterless constructor.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim c As New TechParameterEDMCutSettingsGrid
        c.Name = Me.Name
        c.Parameters = Me.Parameters
        c.HideCaption = Me.HideCaption
        c.DigitizeType = Me.DigitizeType
        c.StrategyCLCode = Me.StrategyCLCode
        c.SuppressRoughCLCode = Me.SuppressRoughCLCode
        Return c
    End Function

    Public Property StrategyCLCode() As Integer
        Get
            Return m_StrategyCLCode
        End Get
        Set(ByVal Value As Integer)
            m_StrategyCLCode = Value
        End Set
    End Property
    Public Property SuppressRoughCLCode() As Integer
        Get
            Return m_SuppressRoughCLCode
        End Get
        Set(ByVal Value As Integer)
            m_SuppressRoughCLCode = Value
        End Set
    End Property
End Class

<Serializable()> _
Public Class TechParameterEnum
    Inherits GuiItem
    'Suppress        integer list     List of integers to suppress enumeration values. If the CLCode of any enumeration value exists in this list, the enumeration value is not available for selection.
    'Enumeration     string list      List of strings or CLCodes to display together with a value as a stringlist. If a template consists of strings, you have to input the names of the strings.

    'Image files in "Data/GUI/EnumerationImages/Value_<value>.bmp" 
    'where <value> is the value the enumeration value represents.
    Private m_ImageColumns As Integer = -1
    Private m_ShowPicture As Boolean = False

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Besides the base settings, copies ShowPicture and ImageColumns. The ImageColumns field
    ''' defaults to -1 until it is set.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim c As New TechParameterEnum
        c.Name = Me.Name
        c.Parameters = Me.Parameters
        c.HideCaption = Me.HideCaption
        c.DigitizeType = Me.DigitizeType
        c.ShowPicture = Me.ShowPicture
        c.ImageColumns = Me.ImageColumns
        Return c
    End Function

    Public Property ImageColumns() As Integer
        Get
            Return m_ImageColumns
        End Get
        Set(ByVal Value As Integer)
            m_ImageColumns = Value
        End Set
    End Property
    Public Property ShowPicture() As Boolean
        Get
            Return m_ShowPicture
        End Get
        Set(ByVal Value As Boolean)
            m_ShowPicture = Value
        End Set
    End Property


End Class

<Serializable()> _
Public Class TechParameterEnumRealDigitize


    Inherits GuiItem


    ''' <summary>
    ''' The fields default to a direction code of 0 and six trailing digits. TechParameterFontPicker
    ''' uses the same trailing-digit default.
    ''' </summary>
    Private m_ParametricDirectionCLCode As Integer = 0
    Private m_TrailingDigits As Integer = 6
    Private m_DigitizeTypes As List(Of TechInfo.DigitizeType)
    Public Property ParametricDirectionCLCode() As Integer
        Get
            Return m_ParametricDirectionCLCode
        End Get
        Set(ByVal Value As Integer)
            m_ParametricDirectionCLCode = Value
        End Set
    End Property
    Public Property TrailingDigits() As Integer
        Get
            Return m_TrailingDigits
        End Get
        Set(ByVal Value As Integer)
            m_TrailingDigits = Value
        End Set
    End Property
    ''' <summary>
    ''' Created empty on first read. Clone assigns this same List to the copy, so adding or removing
    ''' digitize types on either item changes both.
    ''' </summary>
    Public Property DigitizeTypes() As List(Of TechInfo.DigitizeType)
        Get
            If m_DigitizeTypes Is Nothing Then m_DigitizeTypes = New List(Of TechInfo.DigitizeType)
            Return m_DigitizeTypes
        End Get
        Set(ByVal Value As List(Of TechInfo.DigitizeType))
            m_DigitizeTypes = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to TurningStockDiameter from the calculation enumeration declared on
    ''' TechParameterRealDigitize. XmlSerializer uses the property name CalulationStyle as the
    ''' element name, so renaming the property changes the stored format.
    ''' </summary>
    Private m_CalculationStyle As TechParameterRealDigitize.CalculationType = TechParameterRealDigitize.CalculationType.TurningStockDiameter
    Public Property CalulationStyle() As TechParameterRealDigitize.CalculationType
        Get
            Return m_CalculationStyle
        End Get
        Set(ByVal Value As TechParameterRealDigitize.CalculationType)
            m_CalculationStyle = Value
        End Set
    End Property
    Private m_ImageColumns As Integer = -1
    Public Property ImageColumns() As Integer
        Get
            Return m_ImageColumns
        End Get
        Set(ByVal Value As Integer)
            m_ImageColumns = Value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Copies every own setting as well. DigitizeTypes is passed by reference, not duplicated.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim c As New TechParameterEnumRealDigitize
        c.Name = Me.Name
        c.Parameters = Me.Parameters
        c.HideCaption = Me.HideCaption
        c.DigitizeType = Me.DigitizeType
        c.ImageColumns = Me.ImageColumns
        c.CalulationStyle = Me.CalulationStyle
        c.DigitizeTypes = Me.DigitizeTypes
        c.TrailingDigits = Me.TrailingDigits
        c.ParametricDirectionCLCode = Me.ParametricDirectionCLCode
        Return c
    End Function
End Class
<Serializable()> _
Public Class TechParameterFileList

    Inherits GuiItem
    'List of files to choose from. The system searches in the many paths from the environment variable "ProgramFiles(x86)", 
    '"ALLUSERSPROFILE" and "APPDATA". Additionally environment variables inside the angled brackets are substituted. 
    'This, for example, allows to start the search in the this directory with <CDIR>. If the system looks in more than one 
    'path for files, Duplicates are removed.

    'The wildcards * and ? and the separaters ; and | are allowed. The ; separater has the lower precedence so "*.pdf;*.chm" finds 
    '  all files ending with the extension .pdf and all files ending with the extension .chm. 
    'The | separater has a higher precedence so *.pdf|*.chm finds file *a.pdf or *b.chm but not a file *ab.chm. 
    'Dots in file names have to be escaped. If you want to have all PDF and CHM files in the current directory as well as files ending with G2, the filter is 
    '<CDIR>*\.pdf;*\.chm|*G2\.*. This finds, for example, "Measurement 002G2.chm" but won't find "Neues Projekt.chm" or "Teil1.pdf".

    Private m_folder As String = ""
    ''' <summary>
    ''' Both Folder and Filter default to an empty string rather than Nothing, so readers can use
    ''' them without a null check.
    ''' </summary>
    Private m_filter As String = ""
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Copies the Folder and Filter strings along with the base settings.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim c As New TechParameterFileList
        c.Name = Me.Name
        c.Parameters = Me.Parameters
        c.HideCaption = Me.HideCaption
        c.DigitizeType = Me.DigitizeType
        c.Folder = Me.Folder
        c.Filter = Me.Filter
        Return c
    End Function

    Public Property Folder() As String
        Get
            Return m_folder
        End Get
        Set(ByVal Value As String)
            m_folder = Value
        End Set
    End Property

    Public Property Filter() As String
        Get
            Return m_filter
        End Get
        Set(ByVal Value As String)
            m_filter = Value
        End Set
    End Property

End Class

<Serializable()> _
Public Class TechParameterFontPicker

    Inherits GuiItem
    ''' <summary>
    ''' Defaults to six, and Clone carries it over to the copy.
    ''' </summary>
    Private m_TrailingDigits As Integer = 6
    Public Property TrailingDigits() As Integer
        Get
            Return m_TrailingDigits
        End Get
        Set(ByVal Value As Integer)
            m_TrailingDigits = Value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function Clone() As GuiItem
        Dim c As New TechParameterFontPicker
        c.Name = Me.Name
        c.Parameters = Me.Parameters
        c.HideCaption = Me.HideCaption
        c.DigitizeType = Me.DigitizeType
        c.TrailingDigits = Me.TrailingDigits
        Return c
    End Function
End Class


<Serializable()> _
Public Class TechParameterGraphicObjectMultiSelect

    Inherits GuiItem

    ''' <summary>
    ''' Created on first read, like Parameters. A clone shares this list with the original.
    ''' </summary>
    Private m_DigitizeTypes As List(Of TechInfo.DigitizeType)
    Public Property DigitizeTypes() As List(Of TechInfo.DigitizeType)
        Get
            If m_DigitizeTypes Is Nothing Then m_DigitizeTypes = New List(Of TechInfo.DigitizeType)
            Return m_DigitizeTypes
        End Get
        Set(ByVal Value As List(Of TechInfo.DigitizeType))
            m_DigitizeTypes = Value
        End Set
    End Property

    ''' <summary>
    ''' The color is copied twice. Assigning ItemSelectionColor already writes the integer, and
    ''' assigning ItemSelectionColorInt afterwards stores the same number again.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim g As New TechParameterGraphicObjectMultiSelect
        g.Name = Me.Name
        g.Parameters = Me.Parameters
        g.HideCaption = Me.HideCaption
        g.DigitizeTypes = Me.DigitizeTypes
        g.DigitizeType = Me.DigitizeType
        g.ItemSelectionColor = Me.ItemSelectionColor
        g.ItemSelectionColorInt = Me.ItemSelectionColorInt
        g.ClearVisualAttributesOnDocSSChange = Me.ClearVisualAttributesOnDocSSChange
        Return g
    End Function

    ''' <summary>
    ''' Defaults to False and is copied by Clone.
    ''' </summary>
    Private m_ClearVisualAttributesOnDocSSChange As Boolean = False
    Public Property ClearVisualAttributesOnDocSSChange() As Boolean
        Get
            Return m_ClearVisualAttributesOnDocSSChange
        End Get
        Set(ByVal Value As Boolean)
            m_ClearVisualAttributesOnDocSSChange = Value
        End Set
    End Property
    Private m_ItemSelectionColor As Color = Color.Green
    ''' <summary>
    ''' XmlIgnore keeps this property out of the XML. The getter converts ItemSelectionColorInt back
    ''' with ColorTranslator.FromOle, and the setter stores ToOle of the value. The integer is
    ''' therefore the stored setting, while property grids still show a Color.
    ''' </summary>
    <Browsable(True), XmlIgnore()> Public Property ItemSelectionColor() As Color
        Get
            Return FromOle(ItemSelectionColorInt)
        End Get
        Set(ByVal Value As Color)
            ItemSelectionColorInt = ToOle(Value)
            m_ItemSelectionColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the OLE form of the color, with red in the low byte and blue in the third. Color.Green
    ''' (0, 128, 0) becomes 128 * 256 = 32768. XmlSerializer writes this value.
    ''' </summary>
    Private m_ItemSelectionColorInt As Integer = ToOle(Color.Green)
    <Browsable(False)> Public Property ItemSelectionColorInt() As Integer
        Get
            Return m_ItemSelectionColorInt
        End Get
        Set(ByVal Value As Integer)
            m_ItemSelectionColorInt = Value
        End Set
    End Property


End Class


<Serializable()> _
Public Class TechParameterGraphicObjectSingleSelect

    Inherits GuiItem
    ''' <summary>
    ''' Created lazily and shared with clones, as in the multi-select item.
    ''' </summary>
    Private m_DigitizeTypes As List(Of TechInfo.DigitizeType)
    Public Property DigitizeTypes() As List(Of TechInfo.DigitizeType)
        Get
            If m_DigitizeTypes Is Nothing Then m_DigitizeTypes = New List(Of TechInfo.DigitizeType)
            Return m_DigitizeTypes
        End Get
        Set(ByVal Value As List(Of TechInfo.DigitizeType))
            m_DigitizeTypes = Value
        End Set
    End Property


    ''' <summary>
    ''' The code fields default to 0 and the flags to False. ShowW, ShowU and ShowV take the Boolean
    ''' default False without an initializer.
    ''' </summary>
    Private m_ParametricPercentCLCode As Integer = 0
    Private m_ParametricDirectionCLCode As Integer = 0
    Private m_PlotDigitizeInfoPoint As Boolean = False
    Private m_ClearVisualAttributesOnDocSSChange As Boolean = False
    Private m_DigitizeInfoCLCode As Integer = 0
    Private m_ShowW As Boolean
    Private m_ShowU As Boolean
    Private m_ShowV As Boolean
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Copies every own setting. Each color is written twice, first through the Color property and
    ''' then as the integer, which ends with the same stored integer. DigitizeTypes and Parameters
    ''' are shared with the original.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim g As New TechParameterGraphicObjectSingleSelect
        g.Name = Me.Name
        g.Parameters = Me.Parameters
        g.HideCaption = Me.HideCaption
        g.DigitizeTypes = Me.DigitizeTypes
        g.DigitizeType = Me.DigitizeType
        g.ShowU = Me.ShowU
        g.ShowV = Me.ShowV
        g.ShowW = Me.ShowW
        g.PlotDigitizeInfoPoint = Me.PlotDigitizeInfoPoint
        g.DigitizePointColor = Me.DigitizePointColor
        g.DigitizePointColorInt = Me.DigitizePointColorInt
        g.DigitizeInfoCLCode = Me.DigitizeInfoCLCode
        g.ItemSelectionColor = Me.ItemSelectionColor
        g.ItemSelectionColorInt = Me.ItemSelectionColorInt
        g.ClearVisualAttributesOnDocSSChange = Me.ClearVisualAttributesOnDocSSChange
        g.ParametricDirectionCLCode = Me.ParametricDirectionCLCode
        g.ParametricPercentCLCode = Me.ParametricPercentCLCode
        Return g
    End Function
    Public Property ParametricPercentCLCode() As Integer
        Get
            Return m_ParametricPercentCLCode
        End Get
        Set(ByVal Value As Integer)
            m_ParametricPercentCLCode = Value
        End Set
    End Property

    Public Property ParametricDirectionCLCode() As Integer
        Get
            Return m_ParametricDirectionCLCode
        End Get
        Set(ByVal Value As Integer)
            m_ParametricDirectionCLCode = Value
        End Set
    End Property

    Public Property PlotDigitizeInfoPoint() As Boolean
        Get
            Return m_PlotDigitizeInfoPoint
        End Get
        Set(ByVal Value As Boolean)
            m_PlotDigitizeInfoPoint = Value
        End Set
    End Property

    Public Property ClearVisualAttributesOnDocSSChange() As Boolean
        Get
            Return m_ClearVisualAttributesOnDocSSChange
        End Get
        Set(ByVal Value As Boolean)
            m_ClearVisualAttributesOnDocSSChange = Value
        End Set
    End Property

    Public Property DigitizeInfoCLCode() As Integer
        Get
            Return m_DigitizeInfoCLCode
        End Get
        Set(ByVal Value As Integer)
            m_DigitizeInfoCLCode = Value
        End Set
    End Property

    Public Property ShowW() As Boolean
        Get
            Return m_ShowW
        End Get
        Set(ByVal Value As Boolean)
            m_ShowW = Value
        End Set
    End Property

    Public Property ShowU() As Boolean
        Get
            Return m_ShowU
        End Get
        Set(ByVal Value As Boolean)
            m_ShowU = Value
        End Set
    End Property
    Public Property ShowV() As Boolean
        Get
            Return m_ShowV
        End Get
        Set(ByVal Value As Boolean)
            m_ShowV = Value
        End Set
    End Property

    Private m_ItemSelectionColor As Color = Color.Green
    ''' <summary>
    ''' Stored only through ItemSelectionColorInt, and reading converts that integer with FromOle. A
    ''' value set through either property is therefore seen by both.
    ''' </summary>
    <XmlIgnore(), Browsable(True)> Public Property ItemSelectionColor() As Color
        Get
            Return FromOle(ItemSelectionColorInt)
        End Get
        Set(ByVal Value As Color)
            ItemSelectionColorInt = ToOle(Value)
            m_ItemSelectionColor = Value
        End Set
    End Property

    Private m_ItemSelectionColorInt As Integer = ToOle(Color.Green)
    <Browsable(False)> Public Property ItemSelectionColorInt() As Integer
        Get
            Return m_ItemSelectionColorInt
        End Get
        Set(ByVal Value As Integer)
            m_ItemSelectionColorInt = Value
        End Set
    End Property

    Private m_DigitizePointColor As Color = Color.Green
    ''' <summary>
    ''' Follows the same pattern as ItemSelectionColor, except that the setter writes the backing
    ''' integer field directly instead of going through DigitizePointColorInt. The result is the
    ''' same, because that setter only assigns.
    ''' </summary>
    <XmlIgnore(), Browsable(True)> Public Property DigitizePointColor() As Color
        Get
            Return FromOle(DigitizePointColorInt)
        End Get
        Set(ByVal Value As Color)
            m_DigitizePointColorInt = ToOle(Value)
            m_DigitizePointColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Serialized OLE integer for the digitize point color. It defaults to Color.Green, which is
    ''' 32768.
    ''' </summary>
    Private m_DigitizePointColorInt As Integer = ToOle(Color.Green)
    <Browsable(False)> Public Property DigitizePointColorInt() As Integer
        Get
            Return m_DigitizePointColorInt
        End Get
        Set(ByVal Value As Integer)
            m_DigitizePointColorInt = Value
        End Set
    End Property

End Class

<Serializable()> _
Public Class TechParameterInteger
    Inherits GuiItem
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Copies only the base settings. The copy shares Parameters with the original and gets its own
    ''' ID on first read.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim g As New TechParameterInteger
        g.Name = Me.Name
        g.Parameters = Me.Parameters
        g.HideCaption = Me.HideCaption
        g.DigitizeType = Me.DigitizeType
        Return g
    End Function
End Class
