Imports System.ComponentModel
Imports System.Resources
Imports System.Windows.Forms
Namespace PropertyGridSupport

    'Provides a class for using dynamically some enums translatable strings
    Public NotInheritable Class LocalizedCustomTypeDescriptor
        Inherits CustomTypeDescriptor

        Private m_manager As ResourceManager

        ''' <summary>
        ''' A Visual Basic constructor must call MyBase.New first, so the argument checks can only
        ''' come after it.
        ''' </summary>
        Public Sub New(ByVal descriptor As ICustomTypeDescriptor, ByVal manager As ResourceManager)
            MyBase.New(descriptor)

            If descriptor Is Nothing Then Throw New ArgumentNullException("descriptor")

            If manager Is Nothing Then Throw New ArgumentNullException("manager")

            m_manager = manager

        End Sub

        Public Overrides Function GetProperties() As PropertyDescriptorCollection

            ' Routes through the filtered overload so that both overloads return localized
            ' descriptors.
            Return GetProperties(Nothing)

        End Function

        Public Overrides Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection

            ' Passing Nothing gives an empty collection that still accepts Add.
            Dim pdc As PropertyDescriptorCollection = New PropertyDescriptorCollection(Nothing)
            Dim pdl As LocalizedPropertyDescriptor
            Dim pd As PropertyDescriptor

            ' A new wrapper is built for every property on every call, so the resource strings are
            ' read again each time the grid asks.
            For Each pd In MyBase.GetProperties(attributes)
                pdl = New LocalizedPropertyDescriptor(pd, m_manager)
                pdc.Add(pdl)
            Next

            Return pdc

        End Function

    End Class

    'Class design for localized dropdowns
    Public MustInherit Class LocalizedEnumConverter
        Inherits EnumConverter

        ''' <summary>
        ''' m_Values and m_EnumValues are filled together from the same enum values, one entry each,
        ''' and are not changed afterwards.
        ''' </summary>
        Private m_Values As ArrayList
        Private m_EnumValues As List(Of EnumItem)
        Private m_BaseType As Type

        ''' <summary>
        ''' Reads every enum name and its localized text once, so a culture change after
        ''' construction does not reach this converter.
        ''' </summary>
        Public Sub New(ByVal mBaseType As Type)

            MyBase.New(mBaseType)
            m_BaseType = mBaseType
            m_Values = New ArrayList
            m_EnumValues = New List(Of EnumItem)
            Dim val As Integer
            Dim item As EnumItem
            Dim rs As String
            'Building array and dictionary of options for dropdown
            For Each val In System.Enum.GetValues(BaseType)
                ' Values are stored as Integer, so every enum member must fit in Integer; the
                ' conversion throws for any member that does not.
                m_Values.Add(val)
                ' For espUnit.espInch nested in DataBaseConstants the key is
                ' Enum_DataBaseConstants_espUnit_espInch. The enum must be a nested type, because
                ' a top-level enum has no DeclaringType and this line throws.
                rs = "Enum_" & BaseType.DeclaringType.Name & "_" & BaseType.Name & "_" & System.Enum.GetName(BaseType, val)
                item = New EnumItem(Globals.Strings(rs), val)
                m_EnumValues.Add(item)
            Next

        End Sub

        'Provides the base type for the dropdown values , leaving this class to be used for any type
        Public Overloads ReadOnly Property BaseType() As Type
            Get
                Return m_BaseType
            End Get
        End Property

        ''' <summary>
        ''' Returning True makes the grid offer a dropdown filled from GetStandardValues.
        ''' </summary>
        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean

            Return True
        End Function

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection

            ' The list holds Integer values in the order Enum.GetValues returned them, and the
            ' grid shows each one through ConvertTo.
            Return New StandardValuesCollection(m_Values)

        End Function

        ' Determines if this converter can convert an object in the given source type to the native type of the converter. 
        Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean

            If sourceType Is GetType(String) Then
                Return True
            Else
                Return MyBase.CanConvertFrom(context, sourceType)
            End If

        End Function

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            ' Only String is handled here; any other destination yields Nothing, and the base
            ' conversion is not used.
            If destinationType Is GetType(String) Then
                Dim item As EnumItem
                ' CType turns Nothing into 0, so Nothing matches a member whose value is 0. A
                ' value that cannot convert to Integer throws.
                For Each item In m_EnumValues
                    'for every item in the dictionary, we compare its itemdata (value) to the given value               
                    If CType(value, Integer) = item.Value Then
                        'if we have a match, then we return  the corresponding string for that enum value, as the destination type is
                        'string
                        Return item.LocalizedName
                    End If
                Next
                ' This fixed, untranslated text is returned for any value that matches no enum
                ' member.
                Return "Unknown"
            End If

            Return Nothing

        End Function

        'Converts the given object from a string to the converter's native type.
        Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object

            Dim name As String = ""
            ' value must not be Nothing, because GetType is called on it before any check.
            If (CType(value.GetType, Object) Is GetType(String)) Then
                name = CType(value, String).Trim
            End If
            ' Text that matches no localized name goes to the base EnumConverter. That includes
            ' the enum member names themselves. The base converter parses member names and throws
            ' for anything else.
            Dim item As EnumItem
            'we retrieve the value of the item whose string is the same as our string argument
            For Each item In m_EnumValues
                ' The input is trimmed and case is ignored. If two members share a localized text,
                ' the first one in enum order wins.
                If LCase(name).Equals(LCase(item.LocalizedName)) Then
                    ' Returns the Integer value, not the enum member.
                    Return item.Value
                End If

            Next

            'this would be the case if we have a string that is not one of the texts in our ComboBox
            Return MyBase.ConvertFrom(context, culture, value)

        End Function

        ''' <summary>
        ''' Pairs an enum value with the text shown for it in the dropdown.
        ''' </summary>
        Private Class EnumItem
            Private m_Value As Integer
            Private m_LocalizedName As String
            Friend Sub New(ByVal EnumLocalizedName As String, ByVal EnumValue As Integer)
                Me.LocalizedName = EnumLocalizedName
                Me.Value = EnumValue
            End Sub
            Public Property Value() As Integer
                Get
                    Return m_Value
                End Get
                Set(ByVal value As Integer)
                    m_Value = value
                End Set
            End Property
            Public Property LocalizedName() As String
                Get
                    Return m_LocalizedName
                End Get
                Set(ByVal value As String)
                    m_LocalizedName = value
                End Set
            End Property
        End Class

    End Class

    'Class design for localized dropdowns from ESPRIT
    Public MustInherit Class LocalizedESPRITEnumConverter
        Inherits EnumConverter

        Private m_Values As ArrayList
        Private m_EnumValues As List(Of EnumItem)
        Private m_BaseType As Type

        Public Sub New(ByVal mBaseType As Type)

            MyBase.New(mBaseType)
            m_BaseType = mBaseType
            m_Values = New ArrayList
            m_EnumValues = New List(Of EnumItem)
            Dim val As Integer
            Dim tu As ValvaFen.TechnologyUtility
            'Building array and dictionary of options for dropdown
            For Each val In System.Enum.GetValues(BaseType)
                tu = New ValvaFen.TechnologyUtility
            Next

        End Sub

        'Provides the base type for the dropdown values , leaving this class to be used for any type
        Public Overloads ReadOnly Property BaseType() As Type
            Get
                Return m_BaseType
            End Get
        End Property

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean

            Return True
        End Function

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection

            Return New StandardValuesCollection(m_Values)

        End Function

        ' Determines if this converter can convert an object in the given source type to the native type of the converter. 
        Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean

            If sourceType Is GetType(String) Then
                Return True
            Else
                Return MyBase.CanConvertFrom(context, sourceType)
            End If

        End Function

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            If destinationType Is GetType(String) Then
                Dim item As EnumItem
                For Each item In m_EnumValues
                    'for every item in the dictionary, we compare its itemdata (value) to the given value               
                    If CType(value, Integer) = item.Value Then
                        'if we have a match, then we return  the corresponding string for that enum value, as the destination type is
                        'string
                        Return item.LocalizedName
                    End If
                Next
                Return "Unknown"
            End If

            Return Nothing

        End Function

        'Converts the given object from a string to the converter's native type.
        Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object

            Dim name As String = ""
            If (CType(value.GetType, Object) Is GetType(String)) Then
                name = CType(value, String).Trim
            End If
            Dim item As EnumItem
            'we retrieve the value of the item whose string is the same as our string argument
            For Each item In m_EnumValues
                If LCase(name).Equals(LCase(item.LocalizedName)) Then
                    Return item.Value
                End If

            Next

            'this would be the case if we have a string that is not one of the texts in our ComboBox
            Return MyBase.ConvertFrom(context, culture, value)

        End Function

        Private Class EnumItem
            Private m_Value As Integer
            Private m_LocalizedName As String
            Friend Sub New(ByVal EnumLocalizedName As String, ByVal EnumValue As Integer)
                Me.LocalizedName = EnumLocalizedName
                Me.Value = EnumValue
            End Sub
            Public Property Value() As Integer
                Get
                    Return m_Value
                End Get
                Set(ByVal value As Integer)
                    m_Value = value
                End Set
            End Property
            Public Property LocalizedName() As String
                Get
                    Return m_LocalizedName
                End Get
                Set(ByVal value As String)
                    m_LocalizedName = value
                End Set
            End Property
        End Class

    End Class

    'Class design for localized properties
    Public NotInheritable Class LocalizedPropertyDescriptor
        Inherits PropertyDescriptor

        Private m_Descriptor As PropertyDescriptor
        Private m_LocalCategory As String
        Private m_LocalDescription As String
        Private m_LocalDisplayName As String

        ''' <summary>
        ''' Wraps an existing descriptor. Only the texts are localized; everything else is forwarded
        ''' to the wrapped descriptor.
        ''' </summary>
        Public Sub New(ByVal baseDescriptor As PropertyDescriptor, ByVal manager As ResourceManager)
            MyBase.New(baseDescriptor)

            If baseDescriptor Is Nothing Then Throw New ArgumentNullException("baseDescriptor")
            If manager Is Nothing Then Throw New ArgumentNullException("manager")

            m_Descriptor = baseDescriptor
            ' Texts are read once here. Because GetProperties builds new descriptors on every
            ' call, culture changes are picked up through it.
            GetResources(manager)

        End Sub

        Private Sub GetResources(ByVal manager As ResourceManager)

            'Gets the internationalized strings for the property from the resource file
            Dim prefix As String = "Property_" & m_Descriptor.Name & "_"


            ' GetString without a culture uses the current UI culture and returns Nothing for a
            ' missing key. Whole keys are lower-cased, so property Unit gives
            ' property_unit_displayname and category Misc gives propertycategory_misc. Lookups are
            ' case-sensitive unless the manager's IgnoreCase is set, so resource keys must be all
            ' lower case.
            m_LocalCategory = manager.GetString(LCase("PropertyCategory_" & m_Descriptor.Category))
            m_LocalDisplayName = manager.GetString(LCase(prefix & "DisplayName"))
            m_LocalDescription = manager.GetString(LCase(prefix & "Description"))

        End Sub

        'Gets the repository metadata for the category of the property if no resource is found
        Public Overrides ReadOnly Property Category() As String
            Get
                ' Falls back only when the key was missing. IIf evaluates both branches, so the
                ' wrapped descriptor's Category is read on every call.
                Return IIf(Not m_LocalCategory Is Nothing, m_LocalCategory, m_Descriptor.Category)
            End Get
        End Property

        'Gets the repository metadata for the description of the property if no resource is found
        Public Overrides ReadOnly Property Description() As String
            Get
                Return IIf(Not m_LocalDescription Is Nothing, m_LocalDescription, m_Descriptor.Description)
            End Get
        End Property

        'Gets the repository metadata for the DisplayName of the property if no resource is found
        Public Overrides ReadOnly Property DisplayName() As String
            Get
                Return IIf(Not m_LocalDisplayName Is Nothing, m_LocalDisplayName, m_Descriptor.DisplayName)

            End Get
        End Property

        ''' <summary>
        ''' These members forward unchanged to the wrapped descriptor.
        ''' </summary>
        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return m_Descriptor.ComponentType
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return m_Descriptor.IsReadOnly
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return m_Descriptor.PropertyType
            End Get
        End Property

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return m_Descriptor.CanResetValue(component)
        End Function

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return m_Descriptor.GetValue(component)
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
            m_Descriptor.ResetValue(component)
        End Sub

        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
            ' Errors from the wrapped setter are shown to the user and not rethrown. The grid
            ' never sees the failure and shows no error of its own, and the component keeps
            ' whatever state the failed setter left.
            Try
                m_Descriptor.SetValue(component, value)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return m_Descriptor.ShouldSerializeValue(component)
        End Function

    End Class

End Namespace
