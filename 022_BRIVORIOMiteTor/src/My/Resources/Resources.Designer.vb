Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BRIVORIO.MiteTor.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>This item is already in the list.</summary>
        Friend ReadOnly Property AddItemMess0() As String
            Get
                Return ResourceManager.GetString("AddItemMess0", resourceCulture)
            End Get
        End Property

        '''<summary>Add / remove</summary>
        Friend ReadOnly Property AddRemove() As String
            Get
                Return ResourceManager.GetString("AddRemove", resourceCulture)
            End Get
        End Property

        '''<summary>AMP</summary>
        Friend ReadOnly Property AMP() As String
            Get
                Return ResourceManager.GetString("AMP", resourceCulture)
            End Get
        End Property

        '''<summary>C</summary>
        Friend ReadOnly Property C() As String
            Get
                Return ResourceManager.GetString("C", resourceCulture)
            End Get
        End Property

        '''<summary>CTRL</summary>
        Friend ReadOnly Property CTRL() As String
            Get
                Return ResourceManager.GetString("CTRL", resourceCulture)
            End Get
        End Property

        '''<summary>Custom items</summary>
        Friend ReadOnly Property CustomItemsOperations() As String
            Get
                Return ResourceManager.GetString("CustomItemsOperations", resourceCulture)
            End Get
        End Property

        '''<summary>Custom</summary>
        Friend ReadOnly Property CustomText() As String
            Get
                Return ResourceManager.GetString("CustomText", resourceCulture)
            End Get
        End Property

        '''<summary>The user database of this unit is replaced by the master database. Continue?</summary>
        Friend ReadOnly Property DatabaseCreatorMess0() As String
            Get
                Return ResourceManager.GetString("DatabaseCreatorMess0", resourceCulture)
            End Get
        End Property

        '''<summary>Default</summary>
        Friend ReadOnly Property DefaultText() As String
            Get
                Return ResourceManager.GetString("DefaultText", resourceCulture)
            End Get
        End Property

        '''<summary>Dn1</summary>
        Friend ReadOnly Property Dn1() As String
            Get
                Return ResourceManager.GetString("Dn1", resourceCulture)
            End Get
        End Property

        '''<summary>Dn2</summary>
        Friend ReadOnly Property Dn2() As String
            Get
                Return ResourceManager.GetString("Dn2", resourceCulture)
            End Get
        End Property

        '''<summary>Dordatra Database Error</summary>
        Friend ReadOnly Property DordatraDatabaseError() As String
            Get
                Return ResourceManager.GetString("DordatraDatabaseError", resourceCulture)
            End Get
        End Property

        '''<summary>Dordatra Database Message</summary>
        Friend ReadOnly Property DordatraDatabaseMessage() As String
            Get
                Return ResourceManager.GetString("DordatraDatabaseMessage", resourceCulture)
            End Get
        End Property

        '''<summary>Dordatra Database Warning</summary>
        Friend ReadOnly Property DordatraDatabaseWarning() As String
            Get
                Return ResourceManager.GetString("DordatraDatabaseWarning", resourceCulture)
            End Get
        End Property

        '''<summary>Lower die</summary>
        Friend ReadOnly Property DownDice() As String
            Get
                Return ResourceManager.GetString("DownDice", resourceCulture)
            End Get
        End Property

        '''<summary>Lower nozzle dia.</summary>
        Friend ReadOnly Property DownNozzleDiameter() As String
            Get
                Return ResourceManager.GetString("DownNozzleDiameter", resourceCulture)
            End Get
        End Property

        '''<summary>Lower nozzle dist.</summary>
        Friend ReadOnly Property DownNozzleDistance() As String
            Get
                Return ResourceManager.GetString("DownNozzleDistance", resourceCulture)
            End Get
        End Property

        '''<summary>Save the changes to the database?</summary>
        Friend ReadOnly Property EditItemMess1() As String
            Get
                Return ResourceManager.GetString("EditItemMess1", resourceCulture)
            End Get
        End Property

        '''<summary>Feedrate</summary>
        Friend ReadOnly Property Feedrate() As String
            Get
                Return ResourceManager.GetString("Feedrate", resourceCulture)
            End Get
        End Property

        '''<summary>HRP</summary>
        Friend ReadOnly Property HRP() As String
            Get
                Return ResourceManager.GetString("HRP", resourceCulture)
            End Get
        End Property

        '''<summary>Inch</summary>
        Friend ReadOnly Property Inch() As String
            Get
                Return ResourceManager.GetString("Inch", resourceCulture)
            End Get
        End Property

        '''<summary>IP</summary>
        Friend ReadOnly Property IP() As String
            Get
                Return ResourceManager.GetString("IP", resourceCulture)
            End Get
        End Property

        '''<summary>MAO</summary>
        Friend ReadOnly Property MAO() As String
            Get
                Return ResourceManager.GetString("MAO", resourceCulture)
            End Get
        End Property

        '''<summary>available</summary>
        Friend ReadOnly Property mAvailable() As String
            Get
                Return ResourceManager.GetString("mAvailable", resourceCulture)
            End Get
        End Property

        '''<summary>current</summary>
        Friend ReadOnly Property mCurrent() As String
            Get
                Return ResourceManager.GetString("mCurrent", resourceCulture)
            End Get
        End Property

        '''<summary>Metric</summary>
        Friend ReadOnly Property Metric() As String
            Get
                Return ResourceManager.GetString("Metric", resourceCulture)
            End Get
        End Property

        '''<summary>No</summary>
        Friend ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property

        '''<summary>Offset</summary>
        Friend ReadOnly Property Offset() As String
            Get
                Return ResourceManager.GetString("Offset", resourceCulture)
            End Get
        End Property

        '''<summary>PC</summary>
        Friend ReadOnly Property PC() As String
            Get
                Return ResourceManager.GetString("PC", resourceCulture)
            End Get
        End Property

        '''<summary>PIK</summary>
        Friend ReadOnly Property PIK() As String
            Get
                Return ResourceManager.GetString("PIK", resourceCulture)
            End Get
        End Property

        '''<summary>Ps1</summary>
        Friend ReadOnly Property Ps1() As String
            Get
                Return ResourceManager.GetString("Ps1", resourceCulture)
            End Get
        End Property

        '''<summary>Ps2</summary>
        Friend ReadOnly Property Ps2() As String
            Get
                Return ResourceManager.GetString("Ps2", resourceCulture)
            End Get
        End Property

        '''<summary>The technology folder is not set, so the database can't be opened.</summary>
        Friend ReadOnly Property ReadingOperationMess1() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess1", resourceCulture)
            End Get
        End Property

        '''<summary>The database could not be opened or copied.</summary>
        Friend ReadOnly Property ReadingOperationMess2() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess2", resourceCulture)
            End Get
        End Property

        '''<summary>The database folders could not be read from the settings.</summary>
        Friend ReadOnly Property ReadingOperationMess3() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess3", resourceCulture)
            End Get
        End Property

        '''<summary>The user databases folder is not set, so the user database can't be created.</summary>
        Friend ReadOnly Property ReadingOperationMess5() As String
            Get
                Return ResourceManager.GetString("ReadingOperationMess5", resourceCulture)
            End Get
        End Property

        '''<summary>Resistance</summary>
        Friend ReadOnly Property Resistance() As String
            Get
                Return ResourceManager.GetString("Resistance", resourceCulture)
            End Get
        End Property

        '''<summary>OFF</summary>
        Friend ReadOnly Property rOFF() As String
            Get
                Return ResourceManager.GetString("rOFF", resourceCulture)
            End Get
        End Property

        '''<summary>ON</summary>
        Friend ReadOnly Property rON() As String
            Get
                Return ResourceManager.GetString("rON", resourceCulture)
            End Get
        End Property

        '''<summary>Ry</summary>
        Friend ReadOnly Property Ry() As String
            Get
                Return ResourceManager.GetString("Ry", resourceCulture)
            End Get
        End Property

        '''<summary>No complete earlier choice was handed over: the first entries are chosen.</summary>
        Friend ReadOnly Property SettingsReader_MessageBoxMess1() As String
            Get
                Return ResourceManager.GetString("SettingsReader_MessageBoxMess1", resourceCulture)
            End Get
        End Property

        '''<summary>No cuts are loaded for this choice.</summary>
        Friend ReadOnly Property SettingsReaderCutMess() As String
            Get
                Return ResourceManager.GetString("SettingsReaderCutMess", resourceCulture)
            End Get
        End Property

        '''<summary>Save the cuts to the database?</summary>
        Friend ReadOnly Property SettingsReaderDatabaseMess() As String
            Get
                Return ResourceManager.GetString("SettingsReaderDatabaseMess", resourceCulture)
            End Get
        End Property

        '''<summary>Choose a machining type first.</summary>
        Friend ReadOnly Property SettingsReaderFillMachiningType() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillMachiningType", resourceCulture)
            End Get
        End Property

        '''<summary>Choose a nozzle position first.</summary>
        Friend ReadOnly Property SettingsReaderFillNozzlePosition() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillNozzlePosition", resourceCulture)
            End Get
        End Property

        '''<summary>Choose a surface finish first.</summary>
        Friend ReadOnly Property SettingsReaderFillSurfaceFinish() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillSurfaceFinish", resourceCulture)
            End Get
        End Property

        '''<summary>Choose a thickness first.</summary>
        Friend ReadOnly Property SettingsReaderFillThickness() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillThickness", resourceCulture)
            End Get
        End Property

        '''<summary>Choose a wire first.</summary>
        Friend ReadOnly Property SettingsReaderFillWire() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillWire", resourceCulture)
            End Get
        End Property

        '''<summary>Choose a workpiece first.</summary>
        Friend ReadOnly Property SettingsReaderFillWorkpiece() As String
            Get
                Return ResourceManager.GetString("SettingsReaderFillWorkpiece", resourceCulture)
            End Get
        End Property

        '''<summary>SF</summary>
        Friend ReadOnly Property SF() As String
            Get
                Return ResourceManager.GetString("SF", resourceCulture)
            End Get
        End Property

        '''<summary>SK</summary>
        Friend ReadOnly Property SK() As String
            Get
                Return ResourceManager.GetString("SK", resourceCulture)
            End Get
        End Property

        '''<summary>SV</summary>
        Friend ReadOnly Property SV() As String
            Get
                Return ResourceManager.GetString("SV", resourceCulture)
            End Get
        End Property

        '''<summary>Taper offset</summary>
        Friend ReadOnly Property TaperOffset() As String
            Get
                Return ResourceManager.GetString("TaperOffset", resourceCulture)
            End Get
        End Property

        '''<summary>Up1</summary>
        Friend ReadOnly Property Up1() As String
            Get
                Return ResourceManager.GetString("Up1", resourceCulture)
            End Get
        End Property

        '''<summary>Up2</summary>
        Friend ReadOnly Property Up2() As String
            Get
                Return ResourceManager.GetString("Up2", resourceCulture)
            End Get
        End Property

        '''<summary>Upper die</summary>
        Friend ReadOnly Property UpperDice() As String
            Get
                Return ResourceManager.GetString("UpperDice", resourceCulture)
            End Get
        End Property

        '''<summary>Upper nozzle dia.</summary>
        Friend ReadOnly Property UpperNozzleDiameter() As String
            Get
                Return ResourceManager.GetString("UpperNozzleDiameter", resourceCulture)
            End Get
        End Property

        '''<summary>Upper nozzle dist.</summary>
        Friend ReadOnly Property UpperNozzleDistance() As String
            Get
                Return ResourceManager.GetString("UpperNozzleDistance", resourceCulture)
            End Get
        End Property

        '''<summary>V</summary>
        Friend ReadOnly Property V() As String
            Get
                Return ResourceManager.GetString("V", resourceCulture)
            End Get
        End Property

        '''<summary>VLT</summary>
        Friend ReadOnly Property VLT() As String
            Get
                Return ResourceManager.GetString("VLT", resourceCulture)
            End Get
        End Property

        '''<summary>VMax</summary>
        Friend ReadOnly Property VMax() As String
            Get
                Return ResourceManager.GetString("VMax", resourceCulture)
            End Get
        End Property

        '''<summary>VMin</summary>
        Friend ReadOnly Property VMin() As String
            Get
                Return ResourceManager.GetString("VMin", resourceCulture)
            End Get
        End Property

        '''<summary>WK</summary>
        Friend ReadOnly Property WK() As String
            Get
                Return ResourceManager.GetString("WK", resourceCulture)
            End Get
        End Property

        '''<summary>WP</summary>
        Friend ReadOnly Property WP() As String
            Get
                Return ResourceManager.GetString("WP", resourceCulture)
            End Get
        End Property

        '''<summary>The value entered is not of the right type.</summary>
        Friend ReadOnly Property WrongValueTypeEntered() As String
            Get
                Return ResourceManager.GetString("WrongValueTypeEntered", resourceCulture)
            End Get
        End Property

        '''<summary>WS</summary>
        Friend ReadOnly Property WS() As String
            Get
                Return ResourceManager.GetString("WS", resourceCulture)
            End Get
        End Property

        '''<summary>WT</summary>
        Friend ReadOnly Property WT() As String
            Get
                Return ResourceManager.GetString("WT", resourceCulture)
            End Get
        End Property

        '''<summary>Yes</summary>
        Friend ReadOnly Property Yes() As String
            Get
                Return ResourceManager.GetString("Yes", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
