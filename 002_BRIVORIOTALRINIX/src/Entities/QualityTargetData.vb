Imports BRIVORIO.TALRINIX.Managers

Namespace Entities
    ''' <summary>
    ''' One quality target held entirely as text. Every string field starts as String.Empty, so
    ''' values such as Ra, PieceHeight or Tolerance must be parsed by whoever reads them.
    ''' </summary>
    Public Class QualityTargetData
        ''' <summary>
        ''' These six backing fields, like every string field below, hold exactly what their
        ''' property setter received. No setter trims, validates or converts its value. Assigning
        ''' Nothing therefore stores Nothing and replaces the String.Empty start value, so readers
        ''' that call string methods on a property should still guard against Nothing.
        ''' </summary>
        Private mRa As String = String.Empty
        Private mTkm As String = String.Empty
        Private mTe As String = String.Empty
        Private mName As String = String.Empty
        Private mSource As String = String.Empty
        Private mQtId As String = String.Empty

        ''' <summary>
        ''' Machine and wire fields are independent strings. No setter in this class reads another
        ''' field, so setting MachineName leaves MachineIndex unchanged, and the two have to be kept
        ''' consistent by the caller.
        ''' </summary>
        Private mControlName As String = String.Empty
        Private mMachineName As String = String.Empty
        Private mMachineIndex As String = String.Empty
        Private mWorkpieceName As String = String.Empty
        Private mWireDiameter As String = String.Empty
        Private mWireMaterial As String = String.Empty

        Private mWireDiameter2 As String = String.Empty
        Private mWireMaterial2 As String = String.Empty
        Private mHighSpeed As String = String.Empty
        Private mHighQuality As String = String.Empty
        Private mPieceHeight As String = String.Empty
        Private mTolerance As String = String.Empty
        Private mTechnologyPriority As String = String.Empty
        Private mTaperAngle As String = String.Empty
        Private mVariocut As String = String.Empty
        Private mSandBlast As String = String.Empty
        Private mNozzletype As String = String.Empty
        Private mFormTolerance As String = String.Empty
        Private mSandBlastOut As String = String.Empty
        Private mOptionOut As String = String.Empty
        Private mWireNameOut As String = String.Empty
        Private mStrategyOut As String = String.Empty
        Private mCutSettingsId As String = String.Empty
        Private mCutsId As String = String.Empty
        ''' <summary>
        ''' This is a plain public field with no property around it. Reads and writes touch the
        ''' Boolean directly, and code that enumerates the class's properties does not see it,
        ''' unlike isCustomCut.
        ''' </summary>
        Public isUserTechOnly As Boolean = False

        ''' <summary>
        ''' Backing store for the isCustomCut property. It is reached only through that property.
        ''' </summary>
        Private _isCustomCut As Boolean = False

        ''' <summary>
        ''' Properties without an access modifier are Public in a Visual Basic class.
        ''' </summary>
        Property Control() As String
            Get
                ' The property is named Control while its field is mControlName, so callers must
                ' use Control. Searching for ControlName will not find the public member.
                Return mControlName
            End Get
            Set
                mControlName = Value
            End Set
        End Property

        Property MachineName() As String
            Get
                Return mMachineName
            End Get
            Set
                mMachineName = Value
            End Set
        End Property
        Property MachineIndex() As String
            Get
                Return mMachineIndex
            End Get
            Set
                mMachineIndex = Value
            End Set
        End Property

        Property WorkpieceName() As String
            Get
                Return mWorkpieceName
            End Get
            Set
                mWorkpieceName = Value
            End Set
        End Property

        Property WireDiameter() As String
            Get
                Return mWireDiameter
            End Get
            Set
                mWireDiameter = Value
            End Set
        End Property

        Property WireMaterial() As String
            Get
                Return mWireMaterial
            End Get
            Set
                mWireMaterial = Value
            End Set
        End Property

        ''' <summary>
        ''' The second wire pair is stored apart from WireDiameter and WireMaterial. Setting one
        ''' pair never copies to or clears the other, so an empty WireDiameter2 does not mean the
        ''' first pair is unused.
        ''' </summary>
        Property WireDiameter2() As String
            Get
                Return mWireDiameter2
            End Get
            Set
                mWireDiameter2 = Value
            End Set
        End Property

        Property WireMaterial2() As String
            Get
                Return mWireMaterial2
            End Get
            Set
                mWireMaterial2 = Value
            End Set
        End Property


        ''' <summary>
        ''' Ra, Tkm and Te are returned exactly as stored. Any unit or number format is whatever the
        ''' setter was given.
        ''' </summary>
        Property Ra() As String
            Get
                Return mRa
            End Get
            Set
                mRa = Value
            End Set
        End Property

        Property Tkm() As String
            Get
                Return mTkm
            End Get
            Set
                mTkm = Value
            End Set
        End Property

        Property Te() As String
            Get
                Return mTe
            End Get
            Set
                mTe = Value
            End Set
        End Property

        ''' <summary>
        ''' Name is the single source for ToString and Description. Changing it changes what both
        ''' return on their next call, because neither keeps a copy.
        ''' </summary>
        Property Name() As String
            Get
                Return mName
            End Get
            Set
                mName = Value
            End Set
        End Property

        Property HighSpeed() As String
            Get
                Return mHighSpeed
            End Get
            Set
                mHighSpeed = Value
            End Set
        End Property

        Property HighQuality() As String
            Get
                Return mHighQuality
            End Get
            Set
                mHighQuality = Value
            End Set
        End Property

        ''' <summary>
        ''' Parsing this text depends on culture. For example, Double.Parse("0,4",
        ''' CultureInfo.InvariantCulture) reads the comma as a group separator and returns 4, not
        ''' 0.4. Readers should use the same culture that the writer used.
        ''' </summary>
        Property PieceHeight() As String
            Get
                Return mPieceHeight
            End Get
            Set
                mPieceHeight = Value
            End Set
        End Property

        Property Tolerance() As String
            Get
                Return mTolerance
            End Get
            Set
                mTolerance = Value
            End Set
        End Property

        Property TechnologyPriority() As String
            Get
                Return mTechnologyPriority
            End Get
            Set
                mTechnologyPriority = Value
            End Set
        End Property

        ''' <summary>
        ''' TaperAngle is kept as text with no range check. A value such as "-1" or "abc" is stored
        ''' as given and only fails when a reader parses it.
        ''' </summary>
        Property TaperAngle() As String
            Get
                Return mTaperAngle
            End Get
            Set
                mTaperAngle = Value
            End Set
        End Property

        ''' <summary>
        ''' Inside this class the names Variocut, SandBlast, NozzleType and FormTolerance mean these
        ''' properties, not the item classes in BRIVORIO.TALRINIX.
        ''' </summary>
        Property Variocut() As String
            Get
                Return mVariocut
            End Get
            Set
                mVariocut = Value
            End Set
        End Property

        Property SandBlast() As String
            Get
                Return mSandBlast
            End Get
            Set
                mSandBlast = Value
            End Set
        End Property

        Property NozzleType() As String
            Get
                Return mNozzletype
            End Get
            Set
                mNozzletype = Value
            End Set
        End Property

        Property FormTolerance() As String
            Get
                Return mFormTolerance
            End Get
            Set
                mFormTolerance = Value
            End Set
        End Property


        ''' <summary>
        ''' CutSettingsId and CutsId are plain strings. Nothing here ties them to the Cuts list, so
        ''' replacing Cuts does not update either id, and setting an id does not load any cuts.
        ''' </summary>
        Property CutSettingsId() As String
            Get
                Return mCutSettingsId
            End Get
            Set
                mCutSettingsId = Value
            End Set
        End Property


        Property CutsId() As String
            Get
                Return mCutsId
            End Get
            Set
                mCutsId = Value
            End Set
        End Property


        ''' <summary>
        ''' List controls that show the object itself display Name; a fresh instance shows an empty
        ''' string.
        ''' </summary>
        Overrides Function ToString() As String
            ' This reads mName directly, so it returns the same string as Name. If Name was set to
            ' Nothing, ToString returns Nothing as well.
            Return mName
        End Function

        ''' <summary>
        ''' isCustomCut and the public field isUserTechOnly both start False.
        ''' </summary>
        Property isCustomCut() As Boolean
            Get
                Return _isCustomCut
            End Get
            Set
                _isCustomCut = Value
            End Set
        End Property

        ''' <summary>
        ''' No initializer, so Cuts is Nothing until assigned and readers must check before
        ''' iterating.
        ''' </summary>
        Private _qtdCuts As List(Of QualityTargetCut)
        ''' <summary>
        ''' The setter keeps the reference it is given rather than a copy. A list the caller changes
        ''' after assigning it, or changes through the getter, is changed here too. Two instances
        ''' given the same list share it.
        ''' </summary>
        Property Cuts() As List(Of QualityTargetCut)
            Get
                Return _qtdCuts
            End Get
            Set
                _qtdCuts = Value
            End Set
        End Property


        ''' <summary>
        ''' These outputs are text like the inputs; this class maps nothing to codes.
        ''' </summary>
        Property SandBlastOutput() As String
            Get
                ' SandBlastOutput is separate from SandBlast. Setting the input never fills the
                ' output, so an empty output only means nothing was assigned to it.
                Return mSandBlastOut
            End Get
            Set
                mSandBlastOut = Value
            End Set
        End Property

        Property OptionOutput() As String
            Get
                Return mOptionOut
            End Get
            Set
                mOptionOut = Value
            End Set
        End Property

        Property StrategyOutput() As String
            Get
                Return mStrategyOut
            End Get
            Set
                mStrategyOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Source and QtId are compared as text wherever they are compared. For example, "7" and
        ''' "07" are different ids even though they parse to the same number.
        ''' </summary>
        Property Source() As String
            Get
                Return mSource
            End Get
            Set
                mSource = Value
            End Set
        End Property

        Property QtId() As String
            Get
                Return mQtId
            End Get
            Set
                mQtId = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the enum's zero value until set.
        ''' </summary>
        Private _mode As Managers.DalvoViaEnums.VisionSettingsMode
        ''' <summary>
        ''' The setter takes any value of the enum's underlying type that has been cast to
        ''' VisionSettingsMode. It does not check that the value names a defined member, and it
        ''' stores the value as given.
        ''' </summary>
        Public Property Mode() As Managers.DalvoViaEnums.VisionSettingsMode
            Get
                Return _mode
            End Get
            Set(ByVal value As Managers.DalvoViaEnums.VisionSettingsMode)
                _mode = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only alias of Name, typed as Object. It follows Name and cannot be set.
        ''' </summary>
        ReadOnly Property Description() As Object
            Get
                ' Description goes through the Name property, so it returns the same string as
                ' Name and ToString, boxed as Object. Callers that need a String must convert it.
                Return Name
            End Get
        End Property
    End Class
End Namespace
