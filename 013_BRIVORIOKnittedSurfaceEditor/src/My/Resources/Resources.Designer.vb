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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.KnittedSurfaceEditor.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AppName1() As String
            Get
                Return ResourceManager.GetString("AppName1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BorderPointsToConnect() As String
            Get
                Return ResourceManager.GetString("BorderPointsToConnect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CornerConnections() As String
            Get
                Return ResourceManager.GetString("CornerConnections", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Direct() As String
            Get
                Return ResourceManager.GetString("Direct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Direct1() As String
            Get
                Return ResourceManager.GetString("Direct1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ERROR_MSG() As String
            Get
                Return ResourceManager.GetString("ERROR_MSG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ERROR_MSG1() As String
            Get
                Return ResourceManager.GetString("ERROR_MSG1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCreatingKnittedSurface() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingKnittedSurface", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCreatingKnittedSurface1() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingKnittedSurface1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errorcreatingmidsurface() As String
            Get
                Return ResourceManager.GetString("errorcreatingmidsurface", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorPassingArrayToFacesSelectionSet() As String
            Get
                Return ResourceManager.GetString("ErrorPassingArrayToFacesSelectionSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorPassingArrayToFacesSelectionSet1() As String
            Get
                Return ResourceManager.GetString("ErrorPassingArrayToFacesSelectionSet1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorPassingArrayToVerticesSelectionSet() As String
            Get
                Return ResourceManager.GetString("ErrorPassingArrayToVerticesSelectionSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorPassingArrayToVerticesSelectionSet1() As String
            Get
                Return ResourceManager.GetString("ErrorPassingArrayToVerticesSelectionSet1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Faces() As String
            Get
                Return ResourceManager.GetString("Faces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Faces1() As String
            Get
                Return ResourceManager.GetString("Faces1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectInput4Corners() As String
            Get
                Return ResourceManager.GetString("IncorrectInput4Corners", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectInputPleaseSelect2Vertices() As String
            Get
                Return ResourceManager.GetString("IncorrectInputPleaseSelect2Vertices", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectInputPleaseSelect2Vertices1() As String
            Get
                Return ResourceManager.GetString("IncorrectInputPleaseSelect2Vertices1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectInputPleaseSelect3Vertices() As String
            Get
                Return ResourceManager.GetString("IncorrectInputPleaseSelect3Vertices", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectInputPleaseSelect3Vertices1() As String
            Get
                Return ResourceManager.GetString("IncorrectInputPleaseSelect3Vertices1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectInputPleaseSelect4Vertices() As String
            Get
                Return ResourceManager.GetString("IncorrectInputPleaseSelect4Vertices", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectInputPleaseSelect4Vertices1() As String
            Get
                Return ResourceManager.GetString("IncorrectInputPleaseSelect4Vertices1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectInputPleaseSelectStartVertex() As String
            Get
                Return ResourceManager.GetString("IncorrectInputPleaseSelectStartVertex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectInputPleaseSelectStartVertex1() As String
            Get
                Return ResourceManager.GetString("IncorrectInputPleaseSelectStartVertex1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MidSurfaceEditor() As String
            Get
                Return ResourceManager.GetString("MidSurfaceEditor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MinimumFaces() As String
            Get
                Return ResourceManager.GetString("MinimumFaces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MinimumFaces1() As String
            Get
                Return ResourceManager.GetString("MinimumFaces1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property No1() As String
            Get
                Return ResourceManager.GetString("No1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property None1() As String
            Get
                Return ResourceManager.GetString("None1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OperationCreationError() As String
            Get
                Return ResourceManager.GetString("OperationCreationError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OperationCreationError1() As String
            Get
                Return ResourceManager.GetString("OperationCreationError1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Select2Vertice() As String
            Get
                Return ResourceManager.GetString("Select2Vertice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Select2Vertice1() As String
            Get
                Return ResourceManager.GetString("Select2Vertice1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Select3Vertice() As String
            Get
                Return ResourceManager.GetString("Select3Vertice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Select3Vertice1() As String
            Get
                Return ResourceManager.GetString("Select3Vertice1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Select4Vertice() As String
            Get
                Return ResourceManager.GetString("Select4Vertice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Select4Vertice1() As String
            Get
                Return ResourceManager.GetString("Select4Vertice1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectFacesElements() As String
            Get
                Return ResourceManager.GetString("SelectFacesElements", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectFacesElements1() As String
            Get
                Return ResourceManager.GetString("SelectFacesElements1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectVertex() As String
            Get
                Return ResourceManager.GetString("SelectVertex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectVertex1() As String
            Get
                Return ResourceManager.GetString("SelectVertex1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectVerticesElements() As String
            Get
                Return ResourceManager.GetString("SelectVerticesElements", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectVerticesElements1() As String
            Get
                Return ResourceManager.GetString("SelectVerticesElements1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Settings() As String
            Get
                Return ResourceManager.GetString("Settings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Settings1() As String
            Get
                Return ResourceManager.GetString("Settings1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Side1Faces() As String
            Get
                Return ResourceManager.GetString("Side1Faces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Side2Faces() As String
            Get
                Return ResourceManager.GetString("Side2Faces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Smooth() As String
            Get
                Return ResourceManager.GetString("Smooth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Smooth1() As String
            Get
                Return ResourceManager.GetString("Smooth1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartEndContinuity_Curvature() As String
            Get
                Return ResourceManager.GetString("StartEndContinuity_Curvature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartEndContinuity_Curvature1() As String
            Get
                Return ResourceManager.GetString("StartEndContinuity_Curvature1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartEndContinuity_Default() As String
            Get
                Return ResourceManager.GetString("StartEndContinuity_Default", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartEndContinuity_Default1() As String
            Get
                Return ResourceManager.GetString("StartEndContinuity_Default1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartEndContinuity_Tangency() As String
            Get
                Return ResourceManager.GetString("StartEndContinuity_Tangency", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartEndContinuity_Tangency1() As String
            Get
                Return ResourceManager.GetString("StartEndContinuity_Tangency1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartVertex() As String
            Get
                Return ResourceManager.GetString("StartVertex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartVertex1() As String
            Get
                Return ResourceManager.GetString("StartVertex1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Surface1Faces() As String
            Get
                Return ResourceManager.GetString("Surface1Faces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Surface1Vertices() As String
            Get
                Return ResourceManager.GetString("Surface1Vertices", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Surface2Faces() As String
            Get
                Return ResourceManager.GetString("Surface2Faces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Surface2Vertices() As String
            Get
                Return ResourceManager.GetString("Surface2Vertices", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tab_Caption() As String
            Get
                Return ResourceManager.GetString("Tab_Caption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tab_Caption1() As String
            Get
                Return ResourceManager.GetString("Tab_Caption1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vertex() As String
            Get
                Return ResourceManager.GetString("Vertex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vertex1() As String
            Get
                Return ResourceManager.GetString("Vertex1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vertices() As String
            Get
                Return ResourceManager.GetString("Vertices", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vertices1() As String
            Get
                Return ResourceManager.GetString("Vertices1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WARNING_MSG() As String
            Get
                Return ResourceManager.GetString("WARNING_MSG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WARNING_MSG1() As String
            Get
                Return ResourceManager.GetString("WARNING_MSG1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Yes() As String
            Get
                Return ResourceManager.GetString("Yes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Yes1() As String
            Get
                Return ResourceManager.GetString("Yes1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
