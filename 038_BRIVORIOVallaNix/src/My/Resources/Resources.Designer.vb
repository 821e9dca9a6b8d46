Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.VallaNix.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property AddItemMess0() As String
            Get
                Return ResourceManager.GetString("AddItemMess0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddItemMess1() As String
            Get
                Return ResourceManager.GetString("AddItemMess1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddRemove() As String
            Get
                Return ResourceManager.GetString("AddRemove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomItemsOperations() As String
            Get
                Return ResourceManager.GetString("CustomItemsOperations", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomText() As String
            Get
                Return ResourceManager.GetString("CustomText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CutsItems() As String
            Get
                Return ResourceManager.GetString("CutsItems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CutsItemsMess0() As String
            Get
                Return ResourceManager.GetString("CutsItemsMess0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatabaseCreator() As String
            Get
                Return ResourceManager.GetString("DatabaseCreator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatabaseCreatorMess0() As String
            Get
                Return ResourceManager.GetString("DatabaseCreatorMess0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DataManager() As String
            Get
                Return ResourceManager.GetString("DataManager", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultText() As String
            Get
                Return ResourceManager.GetString("DefaultText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edit() As String
            Get
                Return ResourceManager.GetString("Edit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditItem() As String
            Get
                Return ResourceManager.GetString("EditItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditItemMess0() As String
            Get
                Return ResourceManager.GetString("EditItemMess0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditItemMess1() As String
            Get
                Return ResourceManager.GetString("EditItemMess1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditProperties() As String
            Get
                Return ResourceManager.GetString("EditProperties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inch() As String
            Get
                Return ResourceManager.GetString("Inch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Machines() As String
            Get
                Return ResourceManager.GetString("Machines", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelvotroDatabase() As String
            Get
                Return ResourceManager.GetString("SelvotroDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelvotroDatabaseMessage() As String
            Get
                Return ResourceManager.GetString("SelvotroDatabaseMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelvotroDatabaseWarning() As String
            Get
                Return ResourceManager.GetString("SelvotroDatabaseWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MaterialThickness() As String
            Get
                Return ResourceManager.GetString("MaterialThickness", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MaterialType() As String
            Get
                Return ResourceManager.GetString("MaterialType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mAvailable() As String
            Get
                Return ResourceManager.GetString("mAvailable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mCurrent() As String
            Get
                Return ResourceManager.GetString("mCurrent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Metric() As String
            Get
                Return ResourceManager.GetString("Metric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Metric_USA() As String
            Get
                Return ResourceManager.GetString("Metric_USA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mItems() As String
            Get
                Return ResourceManager.GetString("mItems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Process() As String
            Get
                Return ResourceManager.GetString("Process", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadingOperationMess0() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadingOperationMess1() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadingOperationMess2() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadingOperationMess3() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadingOperationMess4() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadingOperationMess5() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rough() As String
            Get
                Return ResourceManager.GetString("Rough", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rs_1() As String
            Get
                Return ResourceManager.GetString("rs_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rs_2() As String
            Get
                Return ResourceManager.GetString("rs_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rs_3() As String
            Get
                Return ResourceManager.GetString("rs_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rs_4() As String
            Get
                Return ResourceManager.GetString("rs_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rs_5() As String
            Get
                Return ResourceManager.GetString("rs_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rs_6() As String
            Get
                Return ResourceManager.GetString("rs_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rs_7() As String
            Get
                Return ResourceManager.GetString("rs_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rs_8() As String
            Get
                Return ResourceManager.GetString("rs_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rs_9() As String
            Get
                Return ResourceManager.GetString("rs_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReader() As String
            Get
                Return ResourceManager.GetString("SettingsReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReader_MessageBoxMess1() As String
            Get
                Return ResourceManager.GetString("SettingsReader_MessageBoxMess1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReader_MessageBoxMess2() As String
            Get
                Return ResourceManager.GetString("SettingsReader_MessageBoxMess2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReaderCutMess() As String
            Get
                Return ResourceManager.GetString("SettingsReaderCutMess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReaderDatabaseMess() As String
            Get
                Return ResourceManager.GetString("SettingsReaderDatabaseMess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReaderFillMess0() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillMess0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReaderFillMess1() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillMess1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReaderFillMess2() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillMess2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReaderFillMess3() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillMess3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReaderFillMess4() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillMess4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReaderFillMess5() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillMess5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReaderFillMess6() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillMess6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Start_Up() As String
            Get
                Return ResourceManager.GetString("Start_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Taper() As String
            Get
                Return ResourceManager.GetString("Taper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WireTypes() As String
            Get
                Return ResourceManager.GetString("WireTypes", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
