' Holds one process with its name, description, unit, recognition rule and Guid identity, plus
' links to a feature case, feature type and value ids. The browsable setters validate length and
' mark the object modified through DataObjectBase. The Friend link properties and
' FeatureCaseExactMatch are stored without changing the state. The shorter constructors chain into
' the full one with empty strings, Guid.Empty and no value list. IsShared counts the process's
' index rows with a SQL query.
Imports BRIVORIO.KBMDAL.Database.DataBaseConstants
Imports System.ComponentModel

Namespace Collections.PartsFeaturesProcesses

    <TypeConverter(GetType(ProcessPropertySorter))> _
    <TypeDescriptionProvider(GetType(ProcessTypeDescriptionProvider))> _
    Public Class Process
        Inherits DataObjectBase


#Region "Private Member"

        Private m_FeatureCaseId As Guid
        Private m_FeatureTypeId As Guid
        Private m_ValueIds As List(Of Guid)
        Private m_FeatureCaseExactMatch As Boolean
        Private m_Name As String
        Private m_Description As String
        Private m_Unit As espUnit
        Private m_RecognitionRule As String
        Private m_Id As Guid

#End Region

#Region "Public Events"

#End Region

#Region "Construktor"

        ''' <summary>
        ''' This constructor always throws with resource String3, so processes cannot be created
        ''' through this path.
        ''' </summary>
        Friend Sub New(ByVal BindingListAddNew As Boolean)
            Throw New Exception(Globals.Strings("String3"))
        End Sub

        Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal Description As String, ByVal Unit As Integer, ByVal RecognitionRule As String, ByVal FeatureTypeId As Guid, ByVal ValueIds As List(Of Guid))
            With Me
                .m_Name = Name
                .m_Id = Id
                ' The integer is cast to espUnit without checking its range, so a number outside
                ' the enumeration is stored as is.
                .m_Unit = CType(Unit, espUnit)
                .m_Description = Description
                .m_RecognitionRule = RecognitionRule
                .m_FeatureTypeId = FeatureTypeId
                ' The list reference is stored as passed, so changes the caller makes to it later
                ' are visible here.
                .m_ValueIds = ValueIds
            End With
            State = ObjectState.Added
        End Sub

        Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal Unit As Integer)
            ' This overload chains through the five-argument constructor, so the description and
            ' recognition rule start empty, FeatureTypeId is Guid.Empty and ValueIds is Nothing.
            Me.New(Id, Name, "", Unit, "")
        End Sub

        Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal Description As String, ByVal Unit As Integer, ByVal RecognitionRule As String)
            Me.New(Id, Name, Description, Unit, RecognitionRule, Guid.Empty, Nothing)
        End Sub

#End Region

#Region "Funktionen"

        Public Function IsShared() As Boolean
            Dim Result As Boolean = False
            Dim Param(0) As SqlClient.SqlParameter
            Param(0) = New SqlClient.SqlParameter("@ProcessId", Id)
            Dim QueryRes As Object = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.Process.IndexGetByProcessId, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Param)
            ' When ExecuteSql returns Nothing, the method falls through and returns False.
            If Not QueryRes Is Nothing Then
                Dim Tbl As DataTable = CType(QueryRes, DataTable)
                Result = Tbl.Rows.Count > 1
            End If
            Return Result
        End Function

        Public Function GetParentProcesses() As Processes
            If Not Me.Parent Is Nothing Then
                Return CType(Me.Parent, Processes)
            Else
                Return Nothing
            End If
        End Function

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' The link properties below are Friend and hidden in the grid. Their setters skip
        ''' SetModifiedState, so changing them does not mark the process modified.
        ''' </summary>
        <Browsable(False)> _
        Friend Property FeatureCaseId() As Guid
            Get
                Return m_FeatureCaseId
            End Get
            Set(ByVal value As Guid)
                m_FeatureCaseId = value
            End Set
        End Property

        <Browsable(False)> _
        Friend Property FeatureTypeId() As Guid
            Get
                Return m_FeatureTypeId
            End Get
            Set(ByVal value As Guid)
                m_FeatureTypeId = value
            End Set
        End Property

        <Browsable(False)> _
        Friend Property ValueIds() As List(Of Guid)
            Get
                Return m_ValueIds
            End Get
            Set(ByVal value As List(Of Guid))
                m_ValueIds = value
            End Set
        End Property

        ''' <summary>
        ''' This is public but hidden in the grid, and it is not included in the modified state
        ''' either.
        ''' </summary>
        <Browsable(False)> _
        Public Property FeatureCaseExactMatch() As Boolean
            Get
                Return m_FeatureCaseExactMatch
            End Get
            Set(ByVal value As Boolean)
                m_FeatureCaseExactMatch = value
            End Set
        End Property

        <Browsable(True)> _
        <Category("General")> _
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                If value.Length > 500 Then ThrowInvalidStringLengthError(Globals.Strings("String10"), 500)
                If Not m_Name = value Then
                    m_Name = value
                    SetModifiedState()
                End If
            End Set
        End Property

        <Browsable(True)> _
        <Category("General")> _
        <Editor(GetType(PropertyGridSupport.MultiLineStringEditor), GetType(Drawing.Design.UITypeEditor))> _
        <PropertyGridSupport.MultiLineMaxCharacters(1000)> _
        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal value As String)
                ' Descriptions longer than 1000 characters throw, which matches the limit of the
                ' multi-line editor attribute.
                If value.Length > 1000 Then ThrowInvalidStringLengthError(Globals.Strings("String9"), 1000)
                If Not m_Description = value Then
                    m_Description = value
                    SetModifiedState()
                End If
            End Set
        End Property

        <Browsable(True)> _
        <Category("General")> _
        <TypeConverter(GetType(PropertyGridSupport.espUnitEnumConverter))> _
        Public Property Unit() As espUnit
            Get
                Return m_Unit
            End Get
            Set(ByVal value As espUnit)
                ' Any assignment, even of the same unit, marks the process modified.
                m_Unit = value
                SetModifiedState()
            End Set
        End Property

        <Browsable(True)> _
        <Category("Advanced")> _
        <Editor(GetType(PropertyGridSupport.RecognitionRuleEditor), GetType(Drawing.Design.UITypeEditor))> _
        Public Property RecognitionRule() As String
            Get
                Return m_RecognitionRule
            End Get
            Set(ByVal value As String)
                ' Rules over 250 characters are rejected before the comparison with the stored
                ' rule.
                If value.Length > 250 Then ThrowInvalidStringLengthError(Globals.Strings("String11"), 250)
                If Not m_RecognitionRule = value Then
                    m_RecognitionRule = value
                    SetModifiedState()
                End If
            End Set
        End Property

        <Browsable(False)> _
        Public Property Id() As Guid
            Get
                Return m_Id
            End Get
            Set(ByVal value As Guid)
                ' Assigning an unchanged Id leaves the state as it is.
                If m_Id <> value Then
                    m_Id = value
                    SetModifiedState()
                End If
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function

#End Region

    End Class

    Public Class ProcessPropertySorter
        Inherits PropertyGridSupport.PropertySorter

        Public Sub New()
            MyBase.New()
            ' Lists Name, Description, Unit and RecognitionRule in the property grid, in that
            ' order.
            SortOrder = New String() {"Name", "Description", "Unit", "RecognitionRule"}
        End Sub
    End Class

    Public NotInheritable Class ProcessTypeDescriptionProvider
        Inherits TypeDescriptionProvider

        Private _baseProvider As TypeDescriptionProvider

        Public Sub New()
            Me._baseProvider = TypeDescriptor.GetProvider(GetType(Process))
        End Sub

        Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As ICustomTypeDescriptor
            ' Localizes the property names and categories through the assembly's resource manager
            ' around the default descriptor.
            Return New PropertyGridSupport.LocalizedCustomTypeDescriptor(Me._baseProvider.GetTypeDescriptor(objectType), My.Resources.Resources.ResourceManager)
        End Function
    End Class

End Namespace
