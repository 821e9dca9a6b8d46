' Holds the bindable data for one quality-target page: a description and name, DataViews for each
' selectable setting and for the cut tables, and BindingLists of strings for strategy and
' sandblast output. Every property is a plain get/set over its own field, starts as Nothing, and
' is filled by whoever builds the model. The setters raise no change event, so a control already
' bound to an old DataView or list is not told when the property is replaced. Changes made inside
' the current DataView or BindingList still raise that object's own ListChanged.
Imports System.ComponentModel


Public Class QualityViewModel

    Private _description As String
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property
    ''' <summary>
    ''' Each DataView is a filtered or sorted window over a DataTable rather than a copy, so editing
    ''' rows through any of these views changes the underlying table.
    ''' </summary>
    Private _pieceHeight As DataView
    Public Property PieceHeight() As DataView
        Get
            Return _pieceHeight
        End Get
        Set(value As DataView)
            _pieceHeight = value
        End Set
    End Property

    Private _tolerance As DataView
    Public Property Tolerance() As DataView
        Get
            Return _tolerance
        End Get
        Set(ByVal value As DataView)
            _tolerance = value
        End Set
    End Property

    Private _technoloyPriority As DataView
    Public Property TechnologyPriority() As DataView
        Get
            Return _technoloyPriority
        End Get
        Set(ByVal value As DataView)
            _technoloyPriority = value
        End Set
    End Property

    Private _taperAngle As DataView
    Public Property TaperAngle() As DataView
        Get
            Return _taperAngle
        End Get
        Set(ByVal value As DataView)
            _taperAngle = value
        End Set
    End Property

    Private _variocut As DataView
    Public Property Variocut() As DataView
        Get
            Return _variocut
        End Get
        Set(ByVal value As DataView)
            _variocut = value
        End Set
    End Property

    Private _sandBlast As DataView
    Public Property SandBlast() As DataView
        Get
            Return _sandBlast
        End Get
        Set(ByVal value As DataView)
            _sandBlast = value
        End Set
    End Property

    Private _nozzlePosition As DataView
    Public Property NozzlePosition() As DataView
        Get
            Return _nozzlePosition
        End Get
        Set(ByVal value As DataView)
            _nozzlePosition = value
        End Set
    End Property

    Private _FormTolerance As DataView
    Public Property FormTolerance() As DataView
        Get
            Return _FormTolerance
        End Get
        Set(ByVal value As DataView)
            _FormTolerance = value
        End Set
    End Property

    Private _qualityTargetName As String
    Public Property QualityTargetName() As String
        Get
            Return _qualityTargetName
        End Get
        Set(ByVal value As String)
            _qualityTargetName = value
        End Set
    End Property

    ''' <summary>
    ''' Strategy and SandBlastOutput hold plain strings rather than DataViews, so a chosen entry
    ''' carries only its text and no code value travels with it.
    ''' </summary>
    Private _strategy As BindingList(Of String)
    Public Property Strategy() As BindingList(Of String)
        Get
            Return _strategy
        End Get
        Set(ByVal value As BindingList(Of String))
            _strategy = value
        End Set
    End Property


    Private _SandBlastOutput As BindingList(Of String)
    Public Property SandBlastOutput() As BindingList(Of String)
        Get
            Return _SandBlastOutput
        End Get
        Set(ByVal value As BindingList(Of String))
            _SandBlastOutput = value
        End Set
    End Property

    Private _optionsOutput As DataView
    Public Property OptionsOutput() As DataView
        Get
            Return _optionsOutput
        End Get
        Set(ByVal value As DataView)
            _optionsOutput = value
        End Set
    End Property

    ''' <summary>
    ''' Cuts, UserCuts and CutsSettings are three separate views, and nothing here keeps their rows
    ''' in step. Code that edits one must update the others itself.
    ''' </summary>
    Private _cuts As DataView
    Public Property Cuts() As DataView
        Get
            Return _cuts
        End Get
        Set(ByVal value As DataView)
            _cuts = value
        End Set
    End Property
    Private _userCuts As DataView
    Public Property UserCuts() As DataView
        Get
            Return _userCuts
        End Get
        Set(ByVal value As DataView)
            _userCuts = value
        End Set
    End Property
    Private _CutsSettings As DataView
    Public Property CutsSettings() As DataView
        Get
            Return _CutsSettings
        End Get
        Set(ByVal value As DataView)
            _CutsSettings = value
        End Set
    End Property

End Class
