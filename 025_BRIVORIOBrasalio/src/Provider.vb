Imports EspritConstants
Imports ValvaFen
Imports Esprit
'   tech provider wrapper
Public Class Provider
    Implements IDisposable
#Region "Utilities"
    ''' <summary>
    ''' stNone is the value SetFeedbackOff sends when it clears feedback.
    ''' </summary>
    Public Enum FeedbackIconType
        stNone = 0
        stError
        stInformation
        stAsterisk
        stExclamation
        stHand
        stQuestion
        stShield
        stWarning
    End Enum
#End Region
#Region "Events"
    Public Event OnSetEnumeration(ByVal Sender As Object, ByVal e As SetEnumerationEventArgs)
    Public Event OnSetDynamicEnumeration(ByVal Sender As Object, ByVal e As SetDynamicEnumerationEventArgs)
    Public Event OnSetTabStatus(ByVal Sender As Object, ByVal e As SetStatusEventArgs)
    Public Event OnSetGroupStatus(ByVal Sender As Object, ByVal e As SetStatusEventArgs)
    Public Event OnSetFeedbackStatus(ByVal Sender As Object, ByVal e As SetFeedbackStatusEventArgs)
    Public Event OnSetDigitizeButtonStatus(ByVal Sender As Object, ByVal e As SetDigitizeButtonEventArgs)
    Public Event OnSuspendPainting(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event OnResumePainting(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event OnSetSeperatorStatus(ByVal Sender As Object, ByVal e As SetStatusEventArgs)
    Public Event OnSetLinkData(ByVal Sender As Object, ByVal e As SetDynamicEnumerationEventArgs)
    Public Event OnFireOnModifyByUser(ByVal Sender As Object, ByVal e As OnUserModifyEventArgs)
    Public Event OnGetParamHiddenStatus(ByVal Sender As Object, ByVal e As ParamHiddenStatusEventArgs)
#End Region
#Region "Member Variables"
    ''' <summary>
    ''' Held as Object and reached only through reflection, except in AfterGetExternalCutSettings.
    ''' </summary>
    Private m_TechProvider As Object
    Private m_OpNumber As Integer
    Private m_IsEdit As Boolean
    Private m_TechEditType As espTechEditType
    Private m_IsDoDefault As Boolean
    Private m_IsBeforeDoDefault As Boolean
#End Region
#Region "Constructor"
    Sub New(ByRef Tech As ValvaFen.Technology, _
            ByRef Doc As Esprit.Document, _
            ByVal bIsEdit As Boolean, _
            ByVal TechEditType As EspritConstants.espTechEditType)
        m_TechEditType = TechEditType
        m_IsEdit = bIsEdit
        m_IsDoDefault = False
        ' IsBeforeDoDefault stays True until DoDefaults runs for the first time.
        m_IsBeforeDoDefault = True

        ' TechnologyType is read in the search below, so a missing technology has to stop
        ' construction first.
        If (Tech Is Nothing) Then
            Throw New System.Exception("Technology object is null")
        End If

        'Zuerst ermitteln wir, ob es im Namespace dieser Assembly eine Klasse gibt,
        'die entweder die technoespecific Teile imolementiert, oder die Tooling per
        'Default enthält
        'Hierbei machen wir uns zunutze, dass wir die Klassen bei uns so benennen, dass
        'am Ende der null-basierte Index der Technologieart steht, getrennt von einer 
        'Underscore-Zeichen.
        'Ist kein TechProvider vorhanden, kann es also auch nicht zur Laufzeit zu Meldungen
        'kommen

        Dim lTechTypeNum As Integer
        Dim nPos As Integer
        Dim Assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ' Picks the helper class by name: the first type in this assembly whose name ends in
        ' "_<n>", with n equal to Tech.TechnologyType. For example, "Milling_3" is chosen for
        ' technology type 3. If nothing matches, m_TechProvider stays Nothing and every routed
        ' call below returns at once.
        For Each pInfo As System.Type In Assembly.GetTypes()
            ' Reset for every type so a type without an underscore never keeps the previous type's
            ' number.
            lTechTypeNum = -1
            ' InStrRev gives the 1-based position of the last underscore, so only the final suffix
            ' counts. For "A_B_12" nPos is 4 and the suffix is "12".
            nPos = InStrRev(pInfo.Name, "_")
            'Ist der Name der Klasse von der Form <irgend was>_<Int32>?
            ' Compiler-generated types such as "__StaticArrayInitTypeSize=12" have no number after
            ' their last underscore; they are skipped.
            If (nPos > 0) AndAlso Not Integer.TryParse(Mid$(pInfo.Name, nPos + 1), lTechTypeNum) Then
                lTechTypeNum = -1
            End If
            If (lTechTypeNum > -1) Then
                If (lTechTypeNum.Equals(Tech.TechnologyType)) Then
                    ' Needs a public parameterless constructor, because no arguments are passed.
                    ' Exit For keeps the first match even if several types end in the same number.
                    m_TechProvider = Assembly.CreateInstance(pInfo.FullName, True, System.Reflection.BindingFlags.Default, Nothing, Nothing, My.Resources.Culture, Nothing)
                    Exit For
                End If
            End If
        Next
        'Ist ein TechProvider vorhanden, prüfen wir nach, ob es unsere Idee
        'ist, Laufzeitmeldungen rauszugeben oder nicht
        If Not m_TechProvider Is Nothing Then
            'Kennt dieser TechProvider die Informationen über die Esprit-Objekte?
            Dim ProviderType As Type = m_TechProvider.GetType

            Dim ProviderProp As System.Reflection.PropertyInfo = Nothing
            Try
                ' The helper receives Provider, then Document, then Technology, in that order. If
                ' one property is missing, the constructor ends there and the later ones are never
                ' set.
                ProviderProp = ProviderType.GetProperty("Provider")
            Catch ex As Exception
                'Nada, rien, nothing, niks
            End Try
            If (ProviderProp Is Nothing) Then
                Exit Sub
            End If

            Try
                ' A failing setter is reported but does not stop the remaining assignments.
                ProviderProp.SetValue(m_TechProvider, Me, System.Reflection.BindingFlags.SetProperty, Nothing, Nothing, My.Resources.Culture)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Dim DocProp As System.Reflection.PropertyInfo = Nothing
            Try
                DocProp = ProviderType.GetProperty("Document")
            Catch ex As Exception
                'Nada, rien, nothing, niks
            End Try
            If (DocProp Is Nothing) Then
                Exit Sub
            End If

            Try
                DocProp.SetValue(m_TechProvider, Doc, System.Reflection.BindingFlags.SetProperty, Nothing, Nothing, My.Resources.Culture)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Dim TechProp As System.Reflection.PropertyInfo = Nothing
            Try
                TechProp = ProviderType.GetProperty("Technology")
            Catch ex As Exception
                'Nada, rien, nothing, niks
            End Try
            If (TechProp Is Nothing) Then
                Exit Sub
            End If

            Try
                TechProp.SetValue(m_TechProvider, Tech, System.Reflection.BindingFlags.SetProperty, Nothing, Nothing, My.Resources.Culture)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Liefert eine Kopie der Sichtbarkeit der Technologieparameter
    ''' </summary>
    ''' <returns>True, wenn der Parameter an der Oberfläche nicht angezeigt werden soll (weil unterdrückt oder leer)</returns>
    ''' <remarks></remarks>
    Friend Function ParameterIsHidden(ByVal CLCode As Integer) As Boolean
        Dim e As New ParamHiddenStatusEventArgs(CLCode)
        ' The hidden state comes from whoever handles the event; this class keeps no parameter
        ' state of its own.
        RaiseEvent OnGetParamHiddenStatus(Me, e)

        Return e.IsHidden
    End Function
    ''' <summary>
    ''' Legt manuell eine Änderung durch den Bearbeiter fest
    ''' </summary>
    ''' <param name="CLCode">Die Menüdefintion im Technoteil</param>
    ''' <remarks></remarks>
    Sub FireOnModifyByUser(ByVal CLCode As Integer)
        Dim e As New OnUserModifyEventArgs(CLCode)
        RaiseEvent OnFireOnModifyByUser(Me, e)
    End Sub
    Sub SuspendPainting()
        ' The event arguments are Nothing, so handlers must not use e.
        RaiseEvent OnSuspendPainting(Me, Nothing)
    End Sub
    Sub ResumePainting()
        ' The event arguments are Nothing here as well, so handlers must not use e.
        RaiseEvent OnResumePainting(Me, Nothing)
    End Sub
#Region "Routed Tech MEthods"
    'Die Routedmethods dienen dazu, eigene tpsetif-Aufrufe an die TechnoSpecific-Klasse zu routen
    Sub DoAfterSetSpeedFeeds()
        If m_TechProvider Is Nothing Then Exit Sub
        ' Routed calls other than DoDefaults always see IsDoDefault as False.
        m_IsDoDefault = False
        Dim ProviderType As Type = m_TechProvider.GetType
        Dim ProviderMet As System.Reflection.MethodInfo = Nothing
        Try
            ' Each helper method is optional and found by its exact public name. GetMethod throws
            ' when the name is overloaded; that case is swallowed and treated as if the method
            ' were absent.
            ProviderMet = ProviderType.GetMethod("DoAfterSetSpeedFeeds")
        Catch ex As Exception
            'Versuch ist das Ziel
        End Try

        If (ProviderMet Is Nothing) Then
            'Das ist OK. In diesem Fall wird die Standardmethode durchlaufen
            Exit Sub
        End If
        'try-Block, weil auch anwenderspäizifischer Code in der Methode abgearbeitet wird
        Try
            ' The method is called with no arguments, so helper methods must be parameterless.
            ProviderMet.Invoke(m_TechProvider, System.Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, My.Resources.Culture)
        Catch ex As Exception
            Utilities.ShowError(ex.Message)
            Exit Sub
        End Try

    End Sub
    Sub DoBeforeProcessOperationRules()
        If m_TechProvider Is Nothing Then Exit Sub
        m_IsDoDefault = False
        Dim ProviderType As Type = m_TechProvider.GetType
        Dim ProviderMet As System.Reflection.MethodInfo = Nothing
        Try
            ProviderMet = ProviderType.GetMethod("DoBeforeProcessOperationRules")
        Catch ex As Exception
            'Versuch ist das Ziel
        End Try
        If (ProviderMet Is Nothing) Then
            'Das ist OK. In diesem Fall wird die Standardmethode durchlaufen
            Exit Sub
        End If
        'try-Block, weil auch anwenderspäizifischer Code in der Methode abgearbeitet wird
        Try
            ProviderMet.Invoke(m_TechProvider, System.Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, My.Resources.Culture)
        Catch ex As Exception
            Utilities.ShowError(ex.Message)
            Exit Sub
        End Try
    End Sub
    Sub DoBeforeRebuild()
        If m_TechProvider Is Nothing Then Exit Sub
        m_IsDoDefault = False
        Dim ProviderType As Type = m_TechProvider.GetType
        Dim ProviderMet As System.Reflection.MethodInfo = Nothing
        Try
            ProviderMet = ProviderType.GetMethod("DoBeforeRebuild")
        Catch ex As Exception
            'Versuch ist das Ziel
        End Try
        If (ProviderMet Is Nothing) Then
            'Das ist OK. In diesem Fall wird die Standardmethode durchlaufen
            Exit Sub
        End If
        'try-Block, weil auch anwenderspäizifischer Code in der Methode abgearbeitet wird
        Try
            ' Errors from the helper's DoBeforeRebuild are discarded without any message.
            ProviderMet.Invoke(m_TechProvider, System.Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, My.Resources.Culture)
        Catch ex As Exception

        End Try
    End Sub
    Sub DoAfterRebuild()
        If m_TechProvider Is Nothing Then Exit Sub
        m_IsDoDefault = False
        Dim ProviderType As Type = m_TechProvider.GetType
        Dim ProviderMet As System.Reflection.MethodInfo = Nothing
        Try
            ProviderMet = ProviderType.GetMethod("DoAfterRebuild")
        Catch ex As Exception
            'Versuch ist das Ziel
        End Try
        If (ProviderMet Is Nothing) Then
            'Das ist OK. In diesem Fall wird die Standardmethode durchlaufen
            Exit Sub
        End If
        'try-Block, weil auch anwenderspäizifischer Code in der Methode abgearbeitet wird
        Try
            ' Errors from the helper's DoAfterRebuild are also discarded without any message.
            ProviderMet.Invoke(m_TechProvider, System.Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, My.Resources.Culture)
        Catch ex As Exception

        End Try
    End Sub

    Sub DoDefaults()
        If m_TechProvider Is Nothing Then Exit Sub
        Dim ProviderType As Type = m_TechProvider.GetType
        Dim ProviderMet As System.Reflection.MethodInfo = Nothing
        ' While the helper's DoDefaults runs, IsDoDefault is True, so the helper can tell default
        ' filling apart from user changes.
        m_IsDoDefault = True
        ' This is cleared before the lookup, so it turns False for good even when the helper has
        ' no DoDefaults.
        m_IsBeforeDoDefault = False
        Try
            ProviderMet = ProviderType.GetMethod("DoDefaults")
        Catch ex As Exception
            'Versuch ist das Ziel
        End Try
        If (ProviderMet Is Nothing) Then
            'Das kann eigentlich nicht passieren, denn wir kommen hierhin, wenn das Formular erstellt wird
            Exit Sub
        End If
        'try-Block, weil auch anwenderspäizifischer Code in der Methode abgearbeitet wird
        Try
            ProviderMet.Invoke(m_TechProvider, System.Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, My.Resources.Culture)
        Catch ex As Exception
            Utilities.ShowError(ex.Message)
        End Try
        ' Reached even after a helper error, because the exception is caught above.
        m_IsDoDefault = False
    End Sub
#End Region
#Region "Public Properties"
    Property OpNumber() As Integer
        Get
            Return m_OpNumber
        End Get
        Set(ByVal Value As Integer)
            m_OpNumber = Value
        End Set
    End Property
    ReadOnly Property IsEdit() As Boolean
        Get
            Return m_IsEdit
        End Get
    End Property
    ReadOnly Property TechEditType() As espTechEditType
        Get
            Return m_TechEditType
        End Get
    End Property
    ReadOnly Property IsDoDefault() As Boolean
        Get
            Return m_IsDoDefault
        End Get
    End Property
    ReadOnly Property IsBeforeDoDefault() As Boolean
        Get
            Return m_IsBeforeDoDefault
        End Get
    End Property
#End Region
#Region "Hidden Public Methods"
#Region "GUI"
    Friend Sub SetDynamicEnumeration(ByVal CLCode As Integer, ByVal Values() As NameValuePair)
        Dim e As New SetDynamicEnumerationEventArgs(CLCode, Values)
        RaiseEvent OnSetDynamicEnumeration(Me, e)
    End Sub
    Friend Sub SetEnumeration(ByVal CLCode As Integer, _
                              ByVal AllowedValues() As Integer)
        Dim e As New SetEnumerationEventArgs(CLCode, AllowedValues)
        RaiseEvent OnSetEnumeration(Me, e)
    End Sub

    Friend Sub SetDigitizeButtonStatus(ByVal Hidden As Boolean, ByVal ClCode As Integer)
        Dim e As New SetDigitizeButtonEventArgs(Hidden, ClCode)
        RaiseEvent OnSetDigitizeButtonStatus(Me, e)
    End Sub

    Friend Sub SetGroupStatus(ByVal Hidden As Boolean, ByVal Key As String)
        Dim e As New SetStatusEventArgs(Hidden, Key)
        RaiseEvent OnSetGroupStatus(Me, e)
    End Sub
    Friend Sub SetTabStatus(ByVal Hidden As Boolean, ByVal Key As String)
        Dim e As New SetStatusEventArgs(Hidden, Key)
        RaiseEvent OnSetTabStatus(Me, e)
    End Sub
    Friend Sub SetSeperatorStatus(ByVal Hidden As Boolean, ByVal Key As String)
        Dim e As New SetStatusEventArgs(Hidden, Key)
        RaiseEvent OnSetSeperatorStatus(Me, e)
    End Sub
    Friend Sub SetFeedbackOn(ByVal CLCode As Integer, ByVal Message As String, ByVal IsError As Boolean, ByVal IconType As FeedbackIconType)
        ' Feedback is only shown in espTechEdit mode. SetFeedbackOff below raises its event in
        ' every mode.
        If TechEditType = espTechEditType.espTechEdit Then
            Dim e As New SetFeedbackStatusEventArgs(CLCode, True, Message, IsError, IconType)
            RaiseEvent OnSetFeedbackStatus(Me, e)
        End If
    End Sub
    Friend Sub SetFeedbackOff(ByVal CLCode As Integer)
        Dim e As New SetFeedbackStatusEventArgs(CLCode, False, "", False, FeedbackIconType.stNone)
        RaiseEvent OnSetFeedbackStatus(Me, e)
    End Sub

#End Region
    Public Sub AfterGetExternalCutSettings(ByVal CLCode As Integer, ByVal CutSettingType As EspritConstants.espCutSettingsType)
        ' The helper must be a BaseTech; CType throws for any other helper type.
        Dim TechBase As BaseTech = CType(m_TechProvider, BaseTech)
        WireEDM.ResetTechnologyFileListLorvalor(TechBase, CLCode)
    End Sub

#End Region
#Region "Public Methods "
    ''' <summary>
    ''' Startet das Modify-Ereignis. Es löst den Aufruf der Modulfunktion CLxxx aus, wobei xxx der übergebene CLCode ist
    ''' </summary>
    ''' <param name="ClCode">Der Menüeintrag im Technologieteil</param>
    ''' <remarks></remarks>
    Public Sub DoModify(ByVal ClCode As Integer)
        If m_TechProvider Is Nothing Then Exit Sub
        Dim ProviderType As Type = m_TechProvider.GetType
        Dim ProviderMet As System.Reflection.MethodInfo = Nothing
        Try
            ' The handler name comes from the code. For example, ClCode 1234 calls the helper's
            ' CL1234, and a code with no handler does nothing.
            ProviderMet = ProviderType.GetMethod("CL" + ClCode.ToString)
        Catch ex As Exception
            'Versuch ist das Ziel
        End Try
        If (ProviderMet Is Nothing) Then
            'Das ist OK
            Exit Sub
        End If
        'try-Block, weil auch anwenderspäizifischer Code in der Methode abgearbeitet wird
        Try
            ProviderMet.Invoke(m_TechProvider, System.Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, My.Resources.Culture)
        Catch ex As Exception
            Utilities.ShowError(ex.Message)
            Exit Sub
        End Try
    End Sub
#Region "Resources"
    Public Function GetResourceString(ByVal ResId As String) As String
        Dim temp As String = ResId
        Try
            ' ResId is returned only when the lookup throws. A missing key makes
            ' ResourceManager.GetString return Nothing.
            temp = My.Resources.ResourceManager.GetString(ResId)
        Catch ex As Exception

        End Try
        Return temp
    End Function

#End Region
#End Region
#Region "Local DisposeCode"
    Private disposedValue As Boolean = False        ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Holds no resources, so only the flag is set.
        If Not Me.disposedValue Then


        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "


    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(ByVal disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
#End Region
End Class
