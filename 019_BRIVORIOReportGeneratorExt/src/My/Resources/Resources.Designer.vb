Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Класс ресурса со строгой типизацией для поиска локализованных строк и т.д.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Возвращает кэшированный экземпляр ResourceManager, использованный этим классом.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.ReportGeneratorExt.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Перезаписывает свойство CurrentUICulture текущего потока для всех
        '''  обращений к ресурсу с помощью этого класса ресурса со строгой типизацией.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_10() As String
            Get
                Return ResourceManager.GetString("IDS_10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_11() As String
            Get
                Return ResourceManager.GetString("IDS_11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_13() As String
            Get
                Return ResourceManager.GetString("IDS_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_14() As String
            Get
                Return ResourceManager.GetString("IDS_14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_18() As String
            Get
                Return ResourceManager.GetString("IDS_18", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_22() As String
            Get
                Return ResourceManager.GetString("IDS_22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_23() As String
            Get
                Return ResourceManager.GetString("IDS_23", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_24() As String
            Get
                Return ResourceManager.GetString("IDS_24", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_25() As String
            Get
                Return ResourceManager.GetString("IDS_25", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_26() As String
            Get
                Return ResourceManager.GetString("IDS_26", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_27() As String
            Get
                Return ResourceManager.GetString("IDS_27", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_28() As String
            Get
                Return ResourceManager.GetString("IDS_28", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_29() As String
            Get
                Return ResourceManager.GetString("IDS_29", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_30() As String
            Get
                Return ResourceManager.GetString("IDS_30", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_31() As String
            Get
                Return ResourceManager.GetString("IDS_31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_32() As String
            Get
                Return ResourceManager.GetString("IDS_32", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_34() As String
            Get
                Return ResourceManager.GetString("IDS_34", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_35() As String
            Get
                Return ResourceManager.GetString("IDS_35", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_36() As String
            Get
                Return ResourceManager.GetString("IDS_36", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_40() As String
            Get
                Return ResourceManager.GetString("IDS_40", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_41() As String
            Get
                Return ResourceManager.GetString("IDS_41", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_42() As String
            Get
                Return ResourceManager.GetString("IDS_42", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_43() As String
            Get
                Return ResourceManager.GetString("IDS_43", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_44() As String
            Get
                Return ResourceManager.GetString("IDS_44", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_45() As String
            Get
                Return ResourceManager.GetString("IDS_45", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_46() As String
            Get
                Return ResourceManager.GetString("IDS_46", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_47() As String
            Get
                Return ResourceManager.GetString("IDS_47", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_48() As String
            Get
                Return ResourceManager.GetString("IDS_48", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_49() As String
            Get
                Return ResourceManager.GetString("IDS_49", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_5() As String
            Get
                Return ResourceManager.GetString("IDS_5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_51() As String
            Get
                Return ResourceManager.GetString("IDS_51", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_53() As String
            Get
                Return ResourceManager.GetString("IDS_53", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_54() As String
            Get
                Return ResourceManager.GetString("IDS_54", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_6() As String
            Get
                Return ResourceManager.GetString("IDS_6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_62() As String
            Get
                Return ResourceManager.GetString("IDS_62", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_7() As String
            Get
                Return ResourceManager.GetString("IDS_7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_8() As String
            Get
                Return ResourceManager.GetString("IDS_8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_9() As String
            Get
                Return ResourceManager.GetString("IDS_9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ProcessingPleaseWait() As String
            Get
                Return ResourceManager.GetString("ProcessingPleaseWait", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SimPictureError() As String
            Get
                Return ResourceManager.GetString("SimPictureError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Unknown() As String
            Get
                Return ResourceManager.GetString("Unknown", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
