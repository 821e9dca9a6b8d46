Imports EspritProperties
Imports EspritConstants
Imports Infragistics.Win

Partial Public Class KeyManager
    Implements IDisposable

    Private m_FTEventSink As List(Of CustomProperty)
    Friend Const CYBERIO_Key = "CYBERIO_Key"



    ''' <summary>
    ''' initializes a new instance of key manager
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Colours are read once at construction, so later changes to the settings are not seen by
        ' this instance.
        Dim CYBERIOColors As New KBMDAL.CYBERIOSettings.Colors
        m_TrueRuleForeColor = CYBERIOColors.TrueRule
        m_MissingDataColor = CYBERIOColors.MissingData
        CYBERIOColors = Nothing
        m_FTEventSink = New List(Of CustomProperty)

    End Sub
    ''' <summary>
    ''' Checks that the values for keys are valid
    ''' </summary>
    ''' <param name="FeaTypeProp"></param>
    ''' <remarks></remarks>
    Friend Sub ValidateKeys(ByRef FeaTypeProp As EspritProperties.CustomProperty)
        Connect.AddInApp.espEvents.FireModifyGeoEvents = False 'Don't associate any CYBERIO attribute changes in our data with an ESPRIT file delta
        Dim KeyProps As List(Of CustomProperty)
        KeyProps = GetKeyProperties(FeaTypeProp)
        For Each sKey As CustomProperty In KeyProps
            ValidateKeyValues(sKey)
        Next
        ' The refresh makes the rebuilt lists and their colours visible.
        Connect.AddInApp.espApplication.Document.Refresh(espRefreshType.espRefreshAll)
    End Sub
    ''' <summary>
    ''' Initializes a feature type with key properties
    ''' </summary>
    ''' <param name="FeaTypeProp"></param>
    ''' <remarks></remarks>
    Friend Sub InitializeFeatureType(ByRef FeaTypeProp As EspritProperties.CustomProperty)
        Connect.AddInApp.espEvents.FireModifyGeoEvents = False 'Don't associate any CYBERIO attribute changes in our data with an ESPRIT file delta
        RemoveKeyProperties(FeaTypeProp)
        AddKeyProperties(FeaTypeProp)
        Connect.AddInApp.espApplication.Document.Refresh(espRefreshType.espRefreshAll)
    End Sub
    ''' <summary>
    ''' Purpose is to get a list of key properties because they are
    ''' defined as linked to a CYBERIO group key
    ''' </summary>
    ''' <param name="FeaTypeProp"></param>
    ''' <returns> Collection of key properties
    ''' </returns>
    ''' <remarks></remarks>
    Private Function GetKeyProperties(ByRef FeaTypeProp As EspritProperties.CustomProperty) As List(Of CustomProperty)

        Dim col As New List(Of CustomProperty)
        Dim oProperty As CustomProperty
        Dim oProperties As CustomProperties
        oProperties = FeaTypeProp.Parent
        ' Iterates backwards, so the returned list is in reverse collection order.
        For i As Integer = oProperties.Count To 1 Step -1
            oProperty = oProperties.Item(i)
            ' This is a case-insensitive prefix test. A name shorter than the prefix yields a
            ' shorter string and never matches.
            If LCase(Mid(oProperty.Name, 1, CYBERIO_Key.Length)).Equals(LCase(CYBERIO_Key)) Then
                col.Add(oProperty)
            End If
        Next
        Return col

    End Function
    ''' <summary>
    ''' Purpose is to remove properties that have been defined as linked to a CYBERIO group key
    ''' </summary>
    ''' <param name="FeaTypeProp"></param>
    ''' <remarks></remarks>
    Friend Sub RemoveKeyProperties(ByRef FeaTypeProp As EspritProperties.CustomProperty)

        Dim oProperty As CustomProperty
        Dim oProperties As CustomProperties
        oProperties = FeaTypeProp.Parent
        ' Walks backwards because Remove(i) shifts the later items down. A forward loop over the
        ' 1-based collection would skip the item after each removal.
        For i As Integer = oProperties.Count To 1 Step -1
            oProperty = oProperties.Item(i)
            If LCase(Mid(oProperty.Name, 1, CYBERIO_Key.Length)).Equals(LCase(CYBERIO_Key)) Then
                oProperties.Remove(i)
            End If
        Next

    End Sub
    Private Function KeyHandlerExists(ByRef KeyProp As EspritProperties.CustomProperty) As Boolean
        For Each prop As CustomProperty In m_FTEventSink
            ' Handlers are matched by exact, case-sensitive property name.
            If prop.Name.Equals(KeyProp.Name) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Purpose is to initiallize the key property for this new feature type.
    ''' </summary>
    ''' <param name="FeaTypeProp"></param>
    ''' <remarks></remarks>
    Friend Sub InitializeKeys(ByRef FeaTypeProp As EspritProperties.CustomProperty)

        Dim oProperty As CustomProperty
        Dim oProperties As CustomProperties
        oProperties = FeaTypeProp.Parent
        For i As Integer = oProperties.Count To 1 Step -1
            oProperty = oProperties.Item(i)
            If LCase(Mid(oProperty.Name, 1, CYBERIO_Key.Length)).Equals(LCase(CYBERIO_Key)) Then
                AddKeyValues(oProperty)
            End If
        Next

    End Sub
    Private Function KeyExistsInDatabase(ByRef KeyProp As EspritProperties.CustomProperty) As Boolean
        Dim KeyId As Guid
        KeyId = GetKeyId(KeyProp)
        Dim key As New KBMDAL.Collections.PartsFeaturesProcesses.Keys
        key.Fill(KeyId)
        ' The key exists when the fill by id returns at least one row. An unparsable name gives
        ' Guid.Empty here.
        If key.Count > 0 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Checks the current list item value for the key to determine whether the currently assigned
    ''' value is still valid.
    ''' pre: The rules for the key values may or may not be valid- the user may have changed the rules
    ''' post: If the current data is not valid, the datanow matches one that is
    ''' </summary>
    ''' <param name="KeyProp"></param>
    ''' <remarks></remarks>
    Friend Sub ValidateKeyValues(ByRef KeyProp As CustomProperty)

        Dim espUDFListLItem As CustomPropertyListItem
        ' The current item is looked up before AddKeyValues runs, because AddKeyValues clears the
        ' list and overwrites KeyProp.Value. Reading it afterwards would lose the previously
        ' chosen caption and id.
        espUDFListLItem = GetListItem(KeyProp.List, KeyProp.Value)

        ' After this call KeyProp.Value holds the first value whose recognition rule is true, or
        ' "-1" (Any) if none matched. The comparison below therefore checks the old choice against
        ' the rule-derived one.
        AddKeyValues(KeyProp) 'Add rule conform values to the options for this key
        If espUDFListLItem Is Nothing Then
            Return
        End If
        If CStr(espUDFListLItem.Value) = "-1" Then
            KeyProp.Value = "-1"
            Return
        End If

        ' Stays Guid.Empty when the old item's value does not parse as a Guid, because the parse
        ' error is swallowed.
        Dim sExistingKeyDBID As Guid = Guid.Empty
        Try
            If Not CStr(espUDFListLItem.Value) = "" Then
                sExistingKeyDBID = New Guid(CStr(espUDFListLItem.Value))
            End If
        Catch ex As Exception
        End Try
        Dim sCurrentKeyDBID As Guid = Guid.Empty
        If Not CStr(KeyProp.Value) = "-1" Then
            sCurrentKeyDBID = New Guid(CStr(KeyProp.Value))
        End If
        If sCurrentKeyDBID.Equals(sExistingKeyDBID) Then
            Return
        End If
        If Not KeyProp.List Is Nothing Then
            For Each item As CustomPropertyListItem In KeyProp.List
                ' The match is on strings, so it relies on list values being written with
                ' Guid.ToString, as AddKeyValues does.
                If item.Value.Equals(sExistingKeyDBID.ToString) Then 'The key is in the list for this feature, so pick it.
                    KeyProp.Value = sExistingKeyDBID.ToString
                    Return
                End If
            Next
        End If
        'We need to add a value into the property list so we can choose it (we know the id)
        Dim NewEspProperties As CustomPropertyList = New CustomPropertyListClass
        If KeyProp.List Is Nothing Then
            KeyProp.List = NewEspProperties
        End If
        Dim NewPropListItem As CustomPropertyListItem = New CustomPropertyListItemClass
        With NewPropListItem
            .BackColor = ColorTranslator.ToWin32(Color.White)
            .ForeColor = ColorTranslator.ToWin32(m_MissingDataColor)
            .Caption = espUDFListLItem.Caption
            .Value = sExistingKeyDBID.ToString
        End With
        CType(KeyProp.List, CustomPropertyList).Add(NewPropListItem)
        KeyProp.Value = NewPropListItem.Value

    End Sub
    ''' <summary>
    ''' Adds key values from the database into the Esprit list property
    ''' pre: The rules for the key values may or may not be valid- the user may have changed the rules
    ''' </summary>
    ''' <param name="KeyProp"></param>
    ''' <remarks></remarks>
    Friend Sub AddKeyValues(ByRef KeyProp As CustomProperty)
        Dim K As New KBMDAL.Collections.PartsFeaturesProcesses.Values
        Dim KeyId As Guid
        KeyId = GetKeyId(KeyProp)

        Dim Keys As KBMDAL.Collections.PartsFeaturesProcesses.Values
        Dim NewEspProperties As CustomPropertyList = New CustomPropertyListClass
        Dim TrueRuleProperty As CustomPropertyListItem = Nothing
        If KeyProp.List Is Nothing Then
            KeyProp.List = NewEspProperties
        End If
        With CType(KeyProp.List, CustomPropertyList)
            .RemoveAll()
        End With
        Keys = New KBMDAL.Collections.PartsFeaturesProcesses.Values
        Keys.FillByKey(KeyId)
        Dim espUDF As Object = GetespGraphicObjectFromKeyProp(KeyProp)

        Dim bTrueRule As Boolean = False
        Dim MyBackcolor As Color = Color.Black

        ' Create the "Any" key property
        Dim NewPropListItem As CustomPropertyListItem = New CustomPropertyListItemClass
        With NewPropListItem
            .BackColor = ColorTranslator.ToWin32(Color.White)
            .ForeColor = ColorTranslator.ToWin32(MyBackcolor)
            .Caption = My.Resources.Any
            ' "-1" marks the Any choice. ValidateKeyValues treats it as "no database id".
            .Value = "-1"
        End With
        NewEspProperties.Add(NewPropListItem)

        ' Each value's recognition rule is evaluated against the feature's graphic object. The
        ' first value that evaluates true becomes the selection, and every true value gets the
        ' true-rule colour.
        For Each Key As KBMDAL.Collections.PartsFeaturesProcesses.Value In Keys

            NewPropListItem = New CustomPropertyListItemClass
            'Default Color
            MyBackcolor = Color.Black
            Dim bTrueRuleEvaluation As Boolean = False
            'Note recognition formulas do not use C or R because they are THE CHARACTERISTIC
            bTrueRuleEvaluation = Connect.AddInApp.ExpressionEvaluator.ProcessBooleanRule(Key.RecognitionRule, espUDF, "", Nothing)
            If bTrueRuleEvaluation Then
                MyBackcolor = m_TrueRuleForeColor
                If TrueRuleProperty Is Nothing Then
                    TrueRuleProperty = NewPropListItem
                End If
            End If

            With NewPropListItem
                .BackColor = ColorTranslator.ToWin32(Color.White)
                .ForeColor = ColorTranslator.ToWin32(MyBackcolor)
                .Caption = Key.Name
                .Value = Key.Id.ToString
            End With
            NewEspProperties.Add(NewPropListItem)

        Next
        KeyProp.List = NewEspProperties

        ' Any is always added first, so the fallback to item 1 (1-based) selects Any when no rule
        ' matched, including when the key has no database values.
        If Not TrueRuleProperty Is Nothing Then
            KeyProp.Value = TrueRuleProperty.Value
        ElseIf NewEspProperties.Count > 0 Then
            KeyProp.Value = NewEspProperties(1).Value
        End If

    End Sub
    ''' <summary>
    ''' Gets the Espsrit graphic object from the key's great grand parent (grand parent's parent.)
    ''' </summary>
    ''' <param name="KeyProp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetespGraphicObjectFromKeyProp(ByRef KeyProp As CustomProperty) As Esprit.GraphicObject

        ' Expects the chain key, list property, rule property, graphic object. A missing parent or
        ' a parent of another type ends in the catch, which returns Nothing.
        Try
            'The parent of this key is a custom property
            'Its parent is an entity rule property
            'That property's parent is a UDF
            Dim ListProp As CustomProperty
            Dim RuleProp As CustomProperty
            Dim espUDF As Esprit.GraphicObject
            ListProp = KeyProp.Parent
            RuleProp = ListProp.Parent
            espUDF = RuleProp.Parent
            Return espUDF
        Catch ex As Exception
            Return Nothing 'The out of pattern key is an orphan
        End Try
    End Function

    ''' <summary>
    ''' Returns an Esprit custom property list item.  Warning, case sensitive
    ''' </summary>
    ''' <param name="List">The custom property list to query</param>
    ''' <param name="Val">The value that must match the value of the list item</param>
    ''' <returns>Returns the custom property list item having the appropriate value</returns>
    ''' <remarks></remarks>
    Private Function GetListItem(ByRef List As CustomPropertyList, ByVal Val As String) As CustomPropertyListItem

        ' A Nothing value or list yields no item rather than an error. The comparison below is
        ' ordinal and case-sensitive.
        If Val Is Nothing Then
            Return Nothing
        End If
        If List Is Nothing Then
            Return Nothing
        End If
        Dim i As Integer
        For i = 1 To List.Count
            Dim LPropertyListItem As CustomPropertyListItem = List.Item(i)
            If Val.Equals(LPropertyListItem.Value) Then
                Return LPropertyListItem
            End If
        Next
        Return Nothing

    End Function
    ''' <summary>
    ''' Returns the database id that is linked to this ESPRIT property
    ''' </summary>
    ''' <param name="KeyProp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetKeyId(ByRef KeyProp As CustomProperty) As Guid
        ' The key name is "CYBERIO_Key" followed by the database id. For "CYBERIO_Key {id} text" the first
        ' parse fails, so the text is cut after the first "}" and parsed again. With no "}", InStr
        ' gives 0, the cut string is empty and Guid.Empty is returned.
        Dim sId As String = Trim(Mid(KeyProp.Name, CYBERIO_Key.Length + 1))
        GetKeyId = Guid.Empty
        Try
            GetKeyId = New Guid(sId)
        Catch ex As Exception
        End Try
        If Not GetKeyId.Equals(Guid.Empty) Then
            Return GetKeyId
        End If
        sId = Mid(sId, 1, InStr(sId, "}"))
        Try
            GetKeyId = New Guid(sId)
        Catch ex As Exception
        End Try
        Return GetKeyId
    End Function
    Private m_TrueRuleForeColor As Color
    Private m_MissingDataColor As Color

    Private Sub Key_OnValueChanged(ByVal pProperty As CustomProperty)

    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Repeated Dispose calls do nothing after the first.
        If Not Me.disposedValue Then
            DisposeDocuementEventSinks()
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class
