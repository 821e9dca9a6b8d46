' Maintains a knowledge-base custom property on features, with a nested feature-type property
' whose drop-down list is rebuilt from the feature types that match the document's part type, the
' feature's graphic object type and the document's unit system. ProcessAllFeatures and
' ProcessSelectedFeatures walk the document graphics or the current selection, filter by graphic
' object type and pass each feature to ProcessFeature. GetFeatureTypeProperty relies on
' GetKnowledgeBaseProperty to find or create the parent property. SetFeatureTypeList then fills
' the list and colours each entry by evaluating its recognition rule. On a value change, the
' KeyManager is initialised first and the list is then pruned to currently matching types. The
' colours loaded in the constructor are shared by all rebuilds, and Dispose releases the document
' event sinks once.
Imports System.Drawing
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports BRIVORIO.Brasalio

Partial Class FeatureManager
    Implements IDisposable


    ''' <summary>
    ''' Enumeration keys passed to ItemByEnumeration and AddByEnumeration to locate the
    ''' knowledge-base property on a feature and the feature-type property nested inside it.
    ''' </summary>
    Friend Const CYBERIO_Properties As EspritProperties.espReservedCustomPropertyType = 58
    Friend Const CYBERIO_FeatureType As EspritProperties.espReservedCustomPropertyType = 59

    Dim m_Initialize As Boolean = False

    ''' <summary>
    ''' Read once at construction: the true-rule colour marks entries whose recognition rule
    ''' evaluates true, and the missing-data colour marks a kept value that matches no current
    ''' feature type.
    ''' </summary>
    Dim m_TrueRuleForeColor As System.Drawing.Color
    Dim m_MissingDataColor As System.Drawing.Color

    ''--- New Code for events
    Dim m_FTEventSink As List(Of EspritProperties.CustomProperty)
    Dim m_KeyManager As KeyManager

    Public Sub New()
        Dim cls As KBMDAL.CYBERIOSettings.Colors = New KBMDAL.CYBERIOSettings.Colors
        m_TrueRuleForeColor = cls.TrueRule
        m_MissingDataColor = cls.MissingData
        cls = Nothing
        m_FTEventSink = New List(Of EspritProperties.CustomProperty)
    End Sub

    ''' <summary>
    ''' Created on first access, so every caller, including the value-changed handler, shares one
    ''' instance.
    ''' </summary>
    Public ReadOnly Property KeyManager() As KeyManager
        Get
            If m_KeyManager Is Nothing Then
                m_KeyManager = New KeyManager
            End If
            Return m_KeyManager
        End Get
    End Property


    ''' <summary>
    ''' When Rebuild is False the document event sinks are released before the loop; on a rebuild
    ''' they are left in place. The graphics collection is indexed from 1.
    ''' </summary>
    Friend Sub ProcessAllFeatures(ByVal Rebuild As Boolean)
        If Not Rebuild Then
            DisposeDocumentEventSinks()
        End If
        For Index As Integer = 1 To Connect.AddInApp.espApplication.Document.GraphicsCollection.Count
            Dim Feature As Esprit.GraphicObject = Nothing
            Feature = TryCast(Connect.AddInApp.espApplication.Document.GraphicsCollection(Index), Esprit.GraphicObject)
            If Not Feature Is Nothing Then
                Select Case Feature.GraphicObjectType
                    ' This case is empty but is not Case Else, so manufacturing features fall out
                    ' of the Select and are still processed like the types listed below.
                    Case EspritConstants.espGraphicObjectType.espManufacturingFeature
                    Case EspritConstants.espGraphicObjectType.espStockSolidPocket, _
                         EspritConstants.espGraphicObjectType.espIRPFeature, _
                         EspritConstants.espGraphicObjectType.espPocketRoughing, _
                         EspritConstants.espGraphicObjectType.espStockCylindricRoughing, _
                         EspritConstants.espGraphicObjectType.espStockCircularArray, _
                         EspritConstants.espGraphicObjectType.espStockLinearArray, _
                         EspritConstants.espGraphicObjectType.espStockCrossedArray
                    Case Else
                        Continue For
                End Select
                ' An exception from one feature is swallowed, so the remaining features are still
                ' processed.
                Try
                    ProcessFeature(Feature, Rebuild, False)
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub


    ''' <summary>
    ''' Accepts the same graphic object types as ProcessAllFeatures, but has no exception handling,
    ''' so an exception from one feature ends the loop and reaches the caller.
    ''' </summary>
    Friend Sub ProcessSelectedFeatures(ByVal Rebuild As Boolean)
        For Index As Integer = 1 To Connect.AddInApp.espApplication.Document.Group.Count
            Dim Feature As Esprit.GraphicObject = Nothing
            Feature = TryCast(Connect.AddInApp.espApplication.Document.Group.Item(Index), Esprit.GraphicObject)
            If Not Feature Is Nothing Then
                Select Case Feature.GraphicObjectType
                    Case EspritConstants.espGraphicObjectType.espIRPFeature, _
                         EspritConstants.espGraphicObjectType.espManufacturingFeature, _
                         EspritConstants.espGraphicObjectType.espPocketRoughing, _
                         EspritConstants.espGraphicObjectType.espStockSolidPocket, _
                         EspritConstants.espGraphicObjectType.espStockCylindricRoughing, _
                         EspritConstants.espGraphicObjectType.espStockCircularArray, _
                         EspritConstants.espGraphicObjectType.espStockLinearArray, _
                         EspritConstants.espGraphicObjectType.espStockCrossedArray
                        ProcessFeature(Feature, Rebuild, False)
                    Case Else
                        Continue For
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any exception from the lookup is treated as not found. The property is then added with the
    ''' resource caption and made visible, so repeated calls return the same property.
    ''' </summary>
    Private Function GetKnowledgeBaseProperty(ByRef Feature As Esprit.GraphicObject) As EspritProperties.CustomProperty
        Dim kbProp As EspritProperties.CustomProperty
        Dim espProperties As EspritProperties.CustomProperties

        espProperties = Feature.CustomProperties

        kbProp = Nothing
        Try
            kbProp = espProperties.ItemByEnumeration(CYBERIO_Properties)
        Catch ex As Exception
        End Try
        If kbProp Is Nothing Then
            kbProp = espProperties.AddByEnumeration(CYBERIO_Properties)
            kbProp.Caption = My.Resources.KnowledgeBase

            kbProp.Visible = True
        End If
        espProperties = Nothing

        Return kbProp
    End Function

    ''' <summary>
    ''' The knowledge-base property is assigned to a CustomProperties variable so its children can
    ''' be searched and added to. The feature-type child gets its caption when first created, but
    ''' Visible is not set here.
    ''' </summary>
    Private Function GetFeatureTypeProperty(ByRef Feature As Esprit.GraphicObject) As EspritProperties.CustomProperty
        Dim FeatureTypeProperty As EspritProperties.CustomProperty
        Dim kbProperty As EspritProperties.CustomProperty
        Dim kbProperties As EspritProperties.CustomProperties

        kbProperty = GetKnowledgeBaseProperty(Feature)
        kbProperties = kbProperty
        FeatureTypeProperty = Nothing
        Try
            FeatureTypeProperty = kbProperties.ItemByEnumeration(CYBERIO_FeatureType)
        Catch ex As Exception
        End Try
        If FeatureTypeProperty Is Nothing Then
            FeatureTypeProperty = kbProperties.AddByEnumeration(CYBERIO_FeatureType)
            FeatureTypeProperty.Caption = My.Resources.FeatureType
        End If
        kbProperties = Nothing
        Return FeatureTypeProperty
    End Function

    ''' <summary>
    ''' When Rebuild is False, the list item matching the current value is kept across the rebuild.
    ''' The list is then cleared and refilled with one entry per matching feature type, and a value
    ''' is chosen for the property.
    ''' </summary>
    Private Sub SetFeatureTypeList(ByRef Feature As Esprit.GraphicObject, ByRef FeaTypeProp As EspritProperties.CustomProperty, ByVal Rebuild As Boolean)
        Dim KnowsCurrentFeatureType As      Boolean = False
        Dim FeaturTypeList          As New  EspritProperties.CustomPropertyList
        Dim FeaTypePropListItem     As      EspritProperties.CustomPropertyListItem

        Dim FeatureTypeId           As      System.Guid

        ''--- Create new list, and if the feature already has a feature type then copy the property in the new list
        If FeaTypeProp.List Is Nothing Then
            ' If the property had no list, FeaturTypeList is attached here. That same object is
            ' cleared by RemoveAll below and then refilled.
            FeaTypeProp.List = FeaturTypeList
        End If

        FeaTypePropListItem = Nothing

        If Not Rebuild Then
            ''--- Save the current FeaTypeProp.Value in the List
            FeaTypePropListItem = GetListItem(FeaTypeProp.List, FeaTypeProp.Value)
        End If

        ''--- Get the recognition rule that matches the value
        FeatureTypeId = Guid.Empty
        If Not FeaTypePropListItem Is Nothing Then
            ' The Guid constructor accepts the value with or without braces and throws if it is
            ' not a GUID. The stored value is then rewritten without braces in lower case, the
            ' same form the new entries get from LCase(Id.ToString).
            FeatureTypeId = New Guid(CStr(FeaTypePropListItem.Value))
            FeaTypePropListItem.Value = Replace(FeaTypePropListItem.Value, "{", "")
            FeaTypePropListItem.Value = Replace(FeaTypePropListItem.Value, "}", "")
            FeaTypePropListItem.Value = LCase(FeaTypePropListItem.Value)
            FeaTypePropListItem.ForeColor = ColorTranslator.ToWin32(Color.Black)
            FeaTypePropListItem.BackColor = ColorTranslator.ToWin32(Color.White)
        End If

        ' The kept item was captured above as an object reference, so clearing the list does not
        ' lose it.
        FeaTypeProp.List.RemoveAll()


        Dim FTypes As FeatureTypes = GetFeatureTypes(Feature)

        KnowsCurrentFeatureType = False
        Dim StrTrueList As String = ""
        For Each FeaType As FeatureType In FTypes
            Dim PropListItem As New EspritProperties.CustomPropertyListItem
            Dim ForeColor As System.Drawing.Color = Color.Black
            Dim bTrueRule As Boolean

            ' Compared as Guid values, so case or braces in the old text do not affect the match.
            If FeatureTypeId.Equals(FeaType.Id) Then KnowsCurrentFeatureType = True

            bTrueRule = False
            ' Every type's rule is evaluated so that each entry gets its colour, but only the
            ' first type whose rule is true is remembered as the default.
            bTrueRule = Connect.AddInApp.ExpressionEvaluator.ProcessBooleanRule(FeaType.RecognitionRule, Feature, "", Nothing)
            If bTrueRule Then
                ForeColor = m_TrueRuleForeColor
                If StrTrueList = "" Then StrTrueList = LCase(FeaType.Id.ToString)
            End If
            With PropListItem
                .BackColor = ColorTranslator.ToWin32(Color.White)
                .ForeColor = ColorTranslator.ToWin32(ForeColor)
                .Caption = FeaType.Name
                .Value = LCase(FeaType.Id.ToString)
            End With

            FeaturTypeList.Add(PropListItem)
        Next
        FeaTypeProp.List = FeaturTypeList
        ' A kept value that matches no current type is appended last in the missing-data colour,
        ' so the user's earlier choice stays selectable.
        If Not KnowsCurrentFeatureType Then
            If Not FeaTypePropListItem Is Nothing Then
                FeaTypePropListItem.ForeColor = ColorTranslator.ToWin32(m_MissingDataColor)
                FeaturTypeList.Add(FeaTypePropListItem)
            End If
        End If
        ' Value priority is the kept item, then the first type whose rule was true, then the first
        ' list entry (index 1). For example, on a rebuild with types A (rule false), B (true) and
        ' C (true), the value becomes B's id. With an empty list and no kept item, Value is left
        ' unchanged.
        If Not FeaTypePropListItem Is Nothing Then
            ''--- Set the saved value of the listitem
            FeaTypeProp.Value = FeaTypePropListItem.Value
        ElseIf Not StrTrueList = "" Then
            FeaTypeProp.Value = StrTrueList
        ElseIf FeaturTypeList.Count > 0 Then
            FeaTypeProp.Value = FeaturTypeList.Item(1).Value
        End If

        ''--- Refresh all property dlgs
        Connect.AddInApp.espApplication.Document.Refresh(EspritConstants.espRefreshType.espRefreshPropertiesAllFeatures)
    End Sub

    ''' <summary>
    ''' Runs backwards so that Remove(Index) does not shift entries not yet visited. An entry
    ''' survives if its GUID is among the current feature types or its value equals the property's
    ''' current value.
    ''' </summary>
    Private Sub ValidateFeatureTypeListToDatabase(ByRef Feature As Esprit.GraphicObject, ByRef FeaTypeProp As EspritProperties.CustomProperty)
        Dim FTypes As FeatureTypes = GetFeatureTypes(Feature)
        Dim ListValue As String = FeaTypeProp.Value
        For Index As Integer = FeaTypeProp.List.Count To 1 Step -1
            ' Every remaining entry value must parse as a GUID, or the Guid constructor throws.
            Dim FType As FeatureType = FTypes.Find(New Guid(CStr(FeaTypeProp.List.Item(Index).Value)))
            If FType Is Nothing AndAlso Not String.Equals(FeaTypeProp.List.Item(Index).Value, ListValue) Then FeaTypeProp.List.Remove(Index)
        Next
    End Sub
    ''' <summary>
    ''' Returns the first item whose Value equals Val by String.Equals, which is case-sensitive.
    ''' Returns Nothing for a null value, a null list or no match.
    ''' </summary>
    Private Function GetListItem(ByVal List As EspritProperties.CustomPropertyList, ByVal Val As String) As EspritProperties.CustomPropertyListItem
        If Val Is Nothing Then Return Nothing
        If List Is Nothing Then Return Nothing
        For Index As Integer = 1 To List.Count
            Dim LitItem As EspritProperties.CustomPropertyListItem = List.Item(Index)
            If Val.Equals(List.Item(Index).Value) Then Return LitItem
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' A new collection is filled on every call, filtered by the document part type, the feature's
    ''' graphic object type and the document system unit, each passed as an integer. As a result,
    ''' SetFeatureTypeList and ValidateFeatureTypeListToDatabase each run their own query.
    ''' </summary>
    Private Function GetFeatureTypes(ByRef Feature As Esprit.GraphicObject) As FeatureTypes
        Dim kSysUnit            As      Int32
        Dim kFeatureType        As      Int32
        Dim kPartTypeID         As      Guid
        Dim FeatureTypes        As      FeatureTypes

        kPartTypeID = Connect.AddInApp.DocumentSettings.DocumentPartTypeID
        kSysUnit = CInt(Connect.AddInApp.espApplication.Document.SystemUnit)
        kFeatureType = CInt(Feature.GraphicObjectType)
        FeatureTypes = New FeatureTypes
        FeatureTypes.FillByPartType_espFeatureType_Unit(kPartTypeID, kFeatureType, kSysUnit)
        Return FeatureTypes
    End Function

    ''' <summary>
    ''' The KeyManager is initialised with the changed property before the list is pruned, so
    ''' pruning sees the value the user just chose as the current value.
    ''' </summary>
    Private Sub FeatureType_OnValueChanged(ByVal pProperty As EspritProperties.CustomProperty)
        KeyManager.InitializeFeatureType(pProperty)

        Dim Feature As Esprit.GraphicObject = GetespGraphicObjectFromFeatureProp(pProperty)
        ValidateFeatureTypeListToDatabase(Feature, pProperty)
    End Sub

    ''' <summary>
    ''' Walks three Parent levels up from the feature-type property to reach the graphic object. Any
    ''' failure along the way returns Nothing.
    ''' </summary>
    Friend Function GetespGraphicObjectFromFeatureProp(ByRef FeaTypeProp As EspritProperties.CustomProperty) As Esprit.GraphicObject
        Try
            Dim kbProperty As EspritProperties.CustomProperty = FeaTypeProp.Parent
            Dim pListProperty As EspritProperties.CustomProperty = kbProperty.Parent
            Return pListProperty.Parent
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    '####################################################################################################################
    '#
    '#   Handling the disposal of the extension object
    '#
    '####################################################################################################################
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue ensures the event sinks are released only once. The disposing flag does
        ' not change what is done.
        If Not Me.disposedValue Then
            ' Dispose of all event sinks
            DisposeDocumentEventSinks()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
