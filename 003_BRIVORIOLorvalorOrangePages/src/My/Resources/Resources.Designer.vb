Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BRIVORIO.LorvalorOrange_Pages.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property AddItemMess1() As String
            Get
                Return ResourceManager.GetString("AddItemMess1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancel() As String
            Get
                Return ResourceManager.GetString("Cancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LorvalorOrangeApplication() As String
            Get
                Return ResourceManager.GetString("LorvalorOrangeApplication", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LorvalorOrangeDatabase() As String
            Get
                Return ResourceManager.GetString("LorvalorOrangeDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LorvalorOrangeDatabaseMessage() As String
            Get
                Return ResourceManager.GetString("LorvalorOrangeDatabaseMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LorvalorOrangeDatabaseWarning() As String
            Get
                Return ResourceManager.GetString("LorvalorOrangeDatabaseWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LorvalorOrangeMessage() As String
            Get
                Return ResourceManager.GetString("LorvalorOrangeMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CutsSettingsImportMessage() As String
            Get
                Return ResourceManager.GetString("CutsSettingsImportMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CutStrategy() As String
            Get
                Return ResourceManager.GetString("CutStrategy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DataExtractionFailure() As String
            Get
                Return ResourceManager.GetString("DataExtractionFailure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FileProcessingError() As String
            Get
                Return ResourceManager.GetString("FileProcessingError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property height() As String
            Get
                Return ResourceManager.GetString("height", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HeightInch() As String
            Get
                Return ResourceManager.GetString("HeightInch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HeightMetric() As String
            Get
                Return ResourceManager.GetString("HeightMetric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HeightOutOfRange() As String
            Get
                Return ResourceManager.GetString("HeightOutOfRange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Help() As String
            Get
                Return ResourceManager.GetString("Help", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HMax() As String
            Get
                Return ResourceManager.GetString("HMax", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HMaxCol() As String
            Get
                Return ResourceManager.GetString("HMaxCol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HMin() As String
            Get
                Return ResourceManager.GetString("HMin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HMinCol() As String
            Get
                Return ResourceManager.GetString("HMinCol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadTechnology() As String
            Get
                Return ResourceManager.GetString("LoadTechnology", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MaterialAndWorkpieceData() As String
            Get
                Return ResourceManager.GetString("MaterialAndWorkpieceData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Precision() As String
            Get
                Return ResourceManager.GetString("Precision", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ra() As String
            Get
                Return ResourceManager.GetString("Ra", resourceCulture)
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

        Friend ReadOnly Property Reset() As String
            Get
                Return ResourceManager.GetString("Reset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Result() As String
            Get
                Return ResourceManager.GetString("Result", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resultMessageConstraint() As String
            Get
                Return ResourceManager.GetString("resultMessageConstraint", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resultMessageFailure() As String
            Get
                Return ResourceManager.GetString("resultMessageFailure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resultMessageSuccess() As String
            Get
                Return ResourceManager.GetString("resultMessageSuccess", resourceCulture)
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

        Friend ReadOnly Property SaveTechnology() As String
            Get
                Return ResourceManager.GetString("SaveTechnology", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sequence() As String
            Get
                Return ResourceManager.GetString("Sequence", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Setting() As String
            Get
                Return ResourceManager.GetString("Setting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SettingsReader_MessageBoxMess1() As String
            Get
                Return ResourceManager.GetString("SettingsReader_MessageBoxMess1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Start_Up() As String
            Get
                Return ResourceManager.GetString("Start_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StepCaps() As String
            Get
                Return ResourceManager.GetString("StepCaps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Undefined() As String
            Get
                Return ResourceManager.GetString("Undefined", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Wire() As String
            Get
                Return ResourceManager.GetString("Wire", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WorkpieceMaterial() As String
            Get
                Return ResourceManager.GetString("WorkpieceMaterial", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
