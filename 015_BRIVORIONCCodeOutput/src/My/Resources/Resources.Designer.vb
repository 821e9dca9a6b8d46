Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.NCCodeOutput.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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
        
        '''<summary>
        '''  Looks up a localized string similar to Missing Posts.
        '''</summary>
        Friend ReadOnly Property AddMissingPosts() As String
            Get
                Return ResourceManager.GetString("AddMissingPosts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to New NCCode Output.
        '''</summary>
        Friend ReadOnly Property AddNCOutput() As String
            Get
                Return ResourceManager.GetString("AddNCOutput", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to NCCode Name or PostProcessor cannot be empty.
        '''</summary>
        Friend ReadOnly Property AddNcOutputMessage() As String
            Get
                Return ResourceManager.GetString("AddNcOutputMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Advanced NCCode Output.
        '''</summary>
        Friend ReadOnly Property AdvancedNcCodeOutput() As String
            Get
                Return ResourceManager.GetString("AdvancedNcCodeOutput", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cancel.
        '''</summary>
        Friend ReadOnly Property Cancel() As String
            Get
                Return ResourceManager.GetString("Cancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to CLFile.
        '''</summary>
        Friend ReadOnly Property CLFile() As String
            Get
                Return ResourceManager.GetString("CLFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Close.
        '''</summary>
        Friend ReadOnly Property Close() As String
            Get
                Return ResourceManager.GetString("Close", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Create NCCode.
        '''</summary>
        Friend ReadOnly Property CreateNCCode() As String
            Get
                Return ResourceManager.GetString("CreateNCCode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Custom Path.
        '''</summary>
        Friend ReadOnly Property CustomPath() As String
            Get
                Return ResourceManager.GetString("CustomPath", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete.
        '''</summary>
        Friend ReadOnly Property [Delete]() As String
            Get
                Return ResourceManager.GetString("Delete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete NCCode output.
        '''</summary>
        Friend ReadOnly Property DeleteNCOutput() As String
            Get
                Return ResourceManager.GetString("DeleteNCOutput", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Document Directory.
        '''</summary>
        Friend ReadOnly Property DocumentDirectory() As String
            Get
                Return ResourceManager.GetString("DocumentDirectory", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Edit.
        '''</summary>
        Friend ReadOnly Property Edit() As String
            Get
                Return ResourceManager.GetString("Edit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Edit NCCode output.
        '''</summary>
        Friend ReadOnly Property EditNCOutput() As String
            Get
                Return ResourceManager.GetString("EditNCOutput", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Open Selected Post.
        '''</summary>
        Friend ReadOnly Property EditPost() As String
            Get
                Return ResourceManager.GetString("EditPost", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Extended.
        '''</summary>
        Friend ReadOnly Property Extended() As String
            Get
                Return ResourceManager.GetString("Extended", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The value &apos;{0}&apos; contains invalid characters.
        '''</summary>
        Friend ReadOnly Property InvalidCharactersInPath() As String
            Get
                Return ResourceManager.GetString("InvalidCharactersInPath", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid NcFileNameRule.
        '''</summary>
        Friend ReadOnly Property InvalidNcFileNameRule() As String
            Get
                Return ResourceManager.GetString("InvalidNcFileNameRule", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to NCCode files location invalid.
        '''</summary>
        Friend ReadOnly Property InvalidNCFilesLocation() As String
            Get
                Return ResourceManager.GetString("InvalidNCFilesLocation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Merge.
        '''</summary>
        Friend ReadOnly Property Merge() As String
            Get
                Return ResourceManager.GetString("Merge", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Missing Posts.
        '''</summary>
        Friend ReadOnly Property MissingPosts() As String
            Get
                Return ResourceManager.GetString("MissingPosts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to NCCode Output.
        '''</summary>
        Friend ReadOnly Property NCCodeOutput() As String
            Get
                Return ResourceManager.GetString("NCCodeOutput", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to NCCode Output.
        '''</summary>
        Friend ReadOnly Property NcCodeOutputMessage() As String
            Get
                Return ResourceManager.GetString("NcCodeOutputMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to NCCode File.
        '''</summary>
        Friend ReadOnly Property NcFile() As String
            Get
                Return ResourceManager.GetString("NcFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to NCCode File Folder.
        '''</summary>
        Friend ReadOnly Property NcFileFolder() As String
            Get
                Return ResourceManager.GetString("NcFileFolder", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to NCCode File Name Rule.
        '''</summary>
        Friend ReadOnly Property NcFileNameRule() As String
            Get
                Return ResourceManager.GetString("NcFileNameRule", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to NCCode output settings.
        '''</summary>
        Friend ReadOnly Property NCoutputSettings() As String
            Get
                Return ResourceManager.GetString("NCoutputSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to OK.
        '''</summary>
        Friend ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Post.
        '''</summary>
        Friend ReadOnly Property Post() As String
            Get
                Return ResourceManager.GetString("Post", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to A post processor file of the same name is already in the post folder.
        '''Do you want to overwrite it with the file you chose?.
        '''</summary>
        Friend ReadOnly Property PostProcessorFileOverwrite() As String
            Get
                Return ResourceManager.GetString("PostProcessorFileOverwrite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PostProcessor Files.
        '''</summary>
        Friend ReadOnly Property PostProcessorFiles() As String
            Get
                Return ResourceManager.GetString("PostProcessorFiles", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PostProcessor Name.
        '''</summary>
        Friend ReadOnly Property PostProcessorName() As String
            Get
                Return ResourceManager.GetString("PostProcessorName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PostProcessors.
        '''</summary>
        Friend ReadOnly Property PostProcessors() As String
            Get
                Return ResourceManager.GetString("PostProcessors", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save To Machine Setup.
        '''</summary>
        Friend ReadOnly Property SaveToMachineSetup() As String
            Get
                Return ResourceManager.GetString("SaveToMachineSetup", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Set NcFileFolder.
        '''</summary>
        Friend ReadOnly Property SetNcFileFolder() As String
            Get
                Return ResourceManager.GetString("SetNcFileFolder", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Show split outputs.
        '''</summary>
        Friend ReadOnly Property ShowSplitOutputs() As String
            Get
                Return ResourceManager.GetString("ShowSplitOutputs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Long.
        '''</summary>
        Friend ReadOnly Property sLong() As String
            Get
                Return ResourceManager.GetString("sLong", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Ncode output files were not generated. The following PostProcessors were not found.
        '''</summary>
        Friend ReadOnly Property SomeFilesWhereMissing() As String
            Get
                Return ResourceManager.GetString("SomeFilesWhereMissing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Standard.
        '''</summary>
        Friend ReadOnly Property Standard() As String
            Get
                Return ResourceManager.GetString("Standard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to find a editor for the post.
        '''</summary>
        Friend ReadOnly Property UnableToFindAnEditorForThePost() As String
            Get
                Return ResourceManager.GetString("UnableToFindAnEditorForThePost", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to find the Post Folder Location.
        '''</summary>
        Friend ReadOnly Property UnableToFindThePostFolderLocation() As String
            Get
                Return ResourceManager.GetString("UnableToFindThePostFolderLocation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to Find the specified post.
        '''</summary>
        Friend ReadOnly Property UnableToFindTheSpecifiedPost() As String
            Get
                Return ResourceManager.GetString("UnableToFindTheSpecifiedPost", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to open post for edition.
        '''</summary>
        Friend ReadOnly Property UnableToOpenPostForEdition() As String
            Get
                Return ResourceManager.GetString("UnableToOpenPostForEdition", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
