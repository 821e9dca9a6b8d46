' The strings of My.Resources (Resources.resx beside this file), one property for each.
Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BRIVORIO.TALRINIX.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Arc() As String
            Get
                Return ResourceManager.GetString("Arc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Chamfer() As String
            Get
                Return ResourceManager.GetString("Chamfer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Control() As String
            Get
                Return ResourceManager.GetString("Control", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomText() As String
            Get
                Return ResourceManager.GetString("CustomText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultText() As String
            Get
                Return ResourceManager.GetString("DefaultText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DalvoViaMessage() As String
            Get
                Return ResourceManager.GetString("DalvoViaMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatabaseCopyError() As String
            Get
                Return ResourceManager.GetString("DatabaseCopyError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatabaseImportError() As String
            Get
                Return ResourceManager.GetString("DatabaseImportError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeletingMachine() As String
            Get
                Return ResourceManager.GetString("DeletingMachine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Description() As String
            Get
                Return ResourceManager.GetString("Description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterQTName() As String
            Get
                Return ResourceManager.GetString("EnterQTName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExportError() As String
            Get
                Return ResourceManager.GetString("ExportError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FieldValue() As String
            Get
                Return ResourceManager.GetString("FieldValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Finish() As String
            Get
                Return ResourceManager.GetString("Finish", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormTolerance() As String
            Get
                Return ResourceManager.GetString("FormTolerance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HighQuality() As String
            Get
                Return ResourceManager.GetString("HighQuality", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HighSpeed() As String
            Get
                Return ResourceManager.GetString("HighSpeed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportCancelMessage() As String
            Get
                Return ResourceManager.GetString("ImportCancelMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportComplete() As String
            Get
                Return ResourceManager.GetString("ImportComplete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportError() As String
            Get
                Return ResourceManager.GetString("ImportError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportMissingMachineFile() As String
            Get
                Return ResourceManager.GetString("ImportMissingMachineFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportingData() As String
            Get
                Return ResourceManager.GetString("ImportingData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lower() As String
            Get
                Return ResourceManager.GetString("Lower", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LowerTaper() As String
            Get
                Return ResourceManager.GetString("LowerTaper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Machine() As String
            Get
                Return ResourceManager.GetString("Machine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MachineDeleteWarning() As String
            Get
                Return ResourceManager.GetString("MachineDeleteWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MachineDeleted() As String
            Get
                Return ResourceManager.GetString("MachineDeleted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MachineIndex() As String
            Get
                Return ResourceManager.GetString("MachineIndex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MachineRenamed() As String
            Get
                Return ResourceManager.GetString("MachineRenamed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MismatchQualityWarning() As String
            Get
                Return ResourceManager.GetString("MismatchQualityWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MismatchWarning() As String
            Get
                Return ResourceManager.GetString("MismatchWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MissingDataWarning() As String
            Get
                Return ResourceManager.GetString("MissingDataWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Name() As String
            Get
                Return ResourceManager.GetString("Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NozzlePosition() As String
            Get
                Return ResourceManager.GetString("NozzlePosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NozzleType() As String
            Get
                Return ResourceManager.GetString("NozzleType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NumberOfCuts() As String
            Get
                Return ResourceManager.GetString("NumberOfCuts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Offset() As String
            Get
                Return ResourceManager.GetString("Offset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OldDatabaseFormat() As String
            Get
                Return ResourceManager.GetString("OldDatabaseFormat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OverwiteMachineImport() As String
            Get
                Return ResourceManager.GetString("OverwiteMachineImport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OverwriteQTD() As String
            Get
                Return ResourceManager.GetString("OverwriteQTD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PieceHeight() As String
            Get
                Return ResourceManager.GetString("PieceHeight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pocket() As String
            Get
                Return ResourceManager.GetString("Pocket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Processing() As String
            Get
                Return ResourceManager.GetString("Processing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ProcessingError() As String
            Get
                Return ResourceManager.GetString("ProcessingError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QTDLoadingError() As String
            Get
                Return ResourceManager.GetString("QTDLoadingError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QTDSavingError() As String
            Get
                Return ResourceManager.GetString("QTDSavingError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QualityTargetName() As String
            Get
                Return ResourceManager.GetString("QualityTargetName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ra() As String
            Get
                Return ResourceManager.GetString("Ra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RequestMode() As String
            Get
                Return ResourceManager.GetString("RequestMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReservedName() As String
            Get
                Return ResourceManager.GetString("ReservedName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetDatabase() As String
            Get
                Return ResourceManager.GetString("ResetDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rough() As String
            Get
                Return ResourceManager.GetString("Rough", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ruled() As String
            Get
                Return ResourceManager.GetString("Ruled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SandBlast() As String
            Get
                Return ResourceManager.GetString("SandBlast", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim1() As String
            Get
                Return ResourceManager.GetString("Skim1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim2() As String
            Get
                Return ResourceManager.GetString("Skim2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim3() As String
            Get
                Return ResourceManager.GetString("Skim3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim4() As String
            Get
                Return ResourceManager.GetString("Skim4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim5() As String
            Get
                Return ResourceManager.GetString("Skim5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim6() As String
            Get
                Return ResourceManager.GetString("Skim6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim7() As String
            Get
                Return ResourceManager.GetString("Skim7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim8() As String
            Get
                Return ResourceManager.GetString("Skim8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim9() As String
            Get
                Return ResourceManager.GetString("Skim9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SpoolNumber() As String
            Get
                Return ResourceManager.GetString("SpoolNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StepSpeed() As String
            Get
                Return ResourceManager.GetString("StepSpeed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaperAngle() As String
            Get
                Return ResourceManager.GetString("TaperAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Te() As String
            Get
                Return ResourceManager.GetString("Te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechnologyPriority() As String
            Get
                Return ResourceManager.GetString("TechnologyPriority", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tkm() As String
            Get
                Return ResourceManager.GetString("Tkm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tolerance() As String
            Get
                Return ResourceManager.GetString("Tolerance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Upper() As String
            Get
                Return ResourceManager.GetString("Upper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpperTaper() As String
            Get
                Return ResourceManager.GetString("UpperTaper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UserDataNotFound() As String
            Get
                Return ResourceManager.GetString("UserDataNotFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UserMode() As String
            Get
                Return ResourceManager.GetString("UserMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UserTechnologyName() As String
            Get
                Return ResourceManager.GetString("UserTechnologyName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VDataCopyError() As String
            Get
                Return ResourceManager.GetString("VDataCopyError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VDataSavingError() As String
            Get
                Return ResourceManager.GetString("VDataSavingError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Value() As String
            Get
                Return ResourceManager.GetString("Value", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Variocut() As String
            Get
                Return ResourceManager.GetString("Variocut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vertical() As String
            Get
                Return ResourceManager.GetString("Vertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WireDiamCaption() As String
            Get
                Return ResourceManager.GetString("WireDiamCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WireMaterial() As String
            Get
                Return ResourceManager.GetString("WireMaterial", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Workpiece() As String
            Get
                Return ResourceManager.GetString("Workpiece", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Yes() As String
            Get
                Return ResourceManager.GetString("Yes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bExisting() As String
            Get
                Return ResourceManager.GetString("bExisting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bNew() As String
            Get
                Return ResourceManager.GetString("bNew", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
