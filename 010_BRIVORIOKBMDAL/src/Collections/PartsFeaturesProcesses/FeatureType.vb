' Holds one feature type as an editable data object whose state changes to Modified through
' setters that check string lengths. The attributes on the class attach a property order
' (FeatureTypePropertySorter) and localized property descriptions
' (FeatureTypeTypeDescriptionProvider) for property-grid display. IsShared queries part types to
' find out whether more than one uses this feature type.
Imports System.ComponentModel
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses

Namespace Collections.PartsFeaturesProcesses

<TypeConverter(GetType(FeatureTypePropertySorter)), TypeDescriptionProvider(GetType(FeatureTypeTypeDescriptionProvider))> Public Class FeatureType
    Inherits DataObjectBase

    Private m_Name As String
    Private m_Description As String
    Private m_RecognitionRule As String
    Private m_Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.espUnit
    Private m_espFeatureType As BRIVORIO.KBMDAL.Database.DataBaseConstants.espFeatureType
    Private m_Id As Guid

    ''' <summary>
    ''' Always throws, so a FeatureType cannot be created through this constructor and must be built
    ''' with an id and values.
    ''' </summary>
    Friend Sub New(ByVal BindingListAddNew As Boolean)
        Throw New Exception(Globals.Strings("String3"))
    End Sub

    ''' <summary>
    ''' Passes the same values in a different argument order, with empty RecognitionRule and
    ''' Description.
    ''' </summary>
    Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal Unit As Integer, ByVal espFeatureType As Integer)
        Me.new(Id, Unit, espFeatureType, Name, "", "")
    End Sub

    ''' <summary>
    ''' The integer unit and feature-type values are stored as their enum types. A new object starts
    ''' in the Added state.
    ''' </summary>
    Public Sub New(ByVal Id As Guid, ByVal Unit As Integer, ByVal espFeatureType As Integer, ByVal Name As String, ByVal RecognitionRule As String, ByVal Description As String)
        With Me
            .m_Name = Name
            .m_Id = Id
            .m_Description = Description
            .m_espFeatureType = espFeatureType
            .m_Unit = Unit
            .m_RecognitionRule = RecognitionRule
        End With
        State = ObjectState.Added
    End Sub

    ''' <summary>
    ''' Returns Nothing when there is no parent; a parent that is not a FeatureTypes fails in the
    ''' CType cast.
    ''' </summary>
    Public Function GetParentFeatureTypes() As FeatureTypes
        If Not Parent Is Nothing Then
            Return CType(Parent, FeatureTypes)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Loads the part types that refer to this Id. A count of 0 or 1 returns False, and 2 or more
    ''' returns True.
    ''' </summary>
    Public Function IsShared() As Boolean
        Using pts As New PartTypes
            pts.FillByFeatureType(Id)
            Return pts.Count > 1
        End Using
    End Function

    <Category("General"), Browsable(True)> Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            ' Value must not be Nothing because Length is read first. A 501-character name goes to
            ' ThrowInvalidStringLengthError with the limit 500.
            If Value.Length > 500 Then
                ThrowInvalidStringLengthError(Globals.Strings("String10"), 500)
            End If
            ' Assigning an equal value leaves the state unchanged.
            If Not m_Name = Value Then
                m_Name = Value
                SetModifiedState()
            End If
        End Set
    End Property

    <Category("General"), Browsable(True), PropertyGridSupport.MultiLineMaxCharacters(1000), Editor(GetType(PropertyGridSupport.MultiLineStringEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            If Value.Length > 1000 Then
                ThrowInvalidStringLengthError(Globals.Strings("String9"), 1000)
            End If
            If Not m_Description = Value Then
                m_Description = Value
                SetModifiedState()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Matches the 1000-character limit checked in the Description setter.
    ''' </summary>
    <Browsable(False)> Public ReadOnly Property MaxDescriptionChars() As Integer
        Get
            Return 1000
        End Get
    End Property


    <Category("Advanced"), Browsable(True), Editor(GetType(PropertyGridSupport.RecognitionRuleEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property RecognitionRule() As String
        Get
            Return m_RecognitionRule
        End Get
        Set(ByVal Value As String)
            If Value.Length > 250 Then
                ThrowInvalidStringLengthError(Globals.Strings("String11"), 250)
            End If
            If Not m_RecognitionRule = Value Then
                m_RecognitionRule = Value
                SetModifiedState()
            End If
        End Set
    End Property

    <Category("General"), Browsable(True), TypeConverter(GetType(PropertyGridSupport.espUnitEnumConverter))> Public Property Unit() As BRIVORIO.KBMDAL.Database.DataBaseConstants.espUnit
        Get
            Return m_Unit
        End Get
        Set(ByVal Value As BRIVORIO.KBMDAL.Database.DataBaseConstants.espUnit)
            ' Unlike the string setters, this marks the object modified even when the value is
            ' unchanged.
            m_Unit = Value
            SetModifiedState()
        End Set
    End Property

    <Category("General"), Browsable(True), Editor(GetType(PropertyGridSupport.espFeatureTypeEnumEditor), GetType(System.Drawing.Design.UITypeEditor)), TypeConverter(GetType(PropertyGridSupport.espFeatureTypeEnumConverter))> Public Property espFeatureType() As BRIVORIO.KBMDAL.Database.DataBaseConstants.espFeatureType
        Get
            Return m_espFeatureType
        End Get
        Set(ByVal Value As BRIVORIO.KBMDAL.Database.DataBaseConstants.espFeatureType)
            m_espFeatureType = Value
            SetModifiedState()
        End Set
    End Property

    <Browsable(False)> Public Property Id() As Guid
        Get
            Return m_Id
        End Get
        Set(ByVal Value As Guid)
            If Not m_Id = Value Then
                m_Id = Value
                SetModifiedState()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lists and the property grid show the feature type by its name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function


End Class


Public Class FeatureTypePropertySorter
    Inherits PropertyGridSupport.PropertySorter

    Public Sub New()
        With Me
            ' Sets the order in which these property names are listed.
            .SortOrder = New String() {"Name", "Description", "Unit", "espFeatureType", "RecognitionRule"}
        End With
    End Sub
End Class


Public NotInheritable Class FeatureTypeTypeDescriptionProvider
    Inherits TypeDescriptionProvider

    Private _baseProvider As TypeDescriptionProvider = TypeDescriptor.GetProvider(GetType(FeatureType))

    Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As System.ComponentModel.ICustomTypeDescriptor
        ' The instance argument is not used; every descriptor wraps the default one for
        ' FeatureType and takes its texts from the resource manager.
        Return New PropertyGridSupport.LocalizedCustomTypeDescriptor(_baseProvider.GetTypeDescriptor(objectType), My.Resources.Resources.ResourceManager)
    End Function
End Class

End Namespace
