' Provides an abstract base for technology pages: derived classes implement the four required
' hooks and may override the two empty ones, while the base class holds the Provider, Document and
' Technology that are assigned from outside. Helpers read and write technology parameters by
' integer CL code, turning each code into the string key the Technology indexer takes and skipping
' codes it lacks. Visibility, enumeration, feedback and painting calls pass straight to the
' Provider. Tool reads a tool name from a parameter and looks it up in the document's tools.
Imports EspritConstants
Imports ValvaFen
Imports EspritTools
Imports System.Windows.Forms
Imports EspritProperties
Imports System.Diagnostics



Public MustInherit Class BaseTech

    ''' <summary>
    ''' Backing field for Provider; the forwarding members and edit-state properties dereference it
    ''' without a null check, so it must be assigned before any of them runs.
    ''' </summary>
    Private m_Provider As Provider

    ''' <summary>
    ''' The base class never calls these four hooks itself; every derived class must implement them.
    ''' </summary>
    Public MustOverride Sub DoDefaults()
    Public MustOverride Sub DoAfterRebuild()
    Public MustOverride Sub DoBeforeRebuild()
    Public MustOverride Sub DoBeforeProcessOperationRules()

    ' Publics:

    Public Overridable Sub DoAfterSetSpeedFeeds()
    End Sub

    ''' <summary>
    ''' Optional hooks with empty bodies, so a derived class overrides only the ones it needs.
    ''' </summary>
    Public Overridable Sub DOAfterGetExternalCutSettings(ByVal CLCode As Integer, ByVal CutSettingType As EspritConstants.espCutSettingsType)

    End Sub

    Public Property Provider() As Provider
        Get
            Return m_Provider
        End Get
        Set(ByVal value As Provider)
            m_Provider = value
        End Set
    End Property

    'Returns true if it's a process manager operation, not a direct NC operation
    Public Function IsProcessManagerEdit() As Boolean
        Dim pPrt As EspritProperties.CustomProperty
        With CType(Me.Technology.CustomProperties, EspritProperties.CustomProperties)
            pPrt = Nothing
            ' Only the presence of the ProcessManagerEdit custom property matters, not its value;
            ' a lookup that throws counts as missing and gives False.
            Try
                pPrt = .Item(Key:="ProcessManagerEdit")
            Catch ex As Exception
            End Try
            If pPrt Is Nothing Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Read from the provider on every access; SetFeedBackOn and both SetValue overloads branch on
    ''' it.
    ''' </summary>
    Public ReadOnly Property TechEditType() As EspritConstants.espTechEditType
        Get
            Return Me.Provider.TechEditType
        End Get
    End Property
    Public Sub SuspendPainting()
        Me.Provider.SuspendPainting()

    End Sub
    Public Sub ResumePainting()
        Me.Provider.ResumePainting()

    End Sub
    ''' <summary>
    ''' These members pass visibility, enumeration and digitize-button changes to the provider
    ''' unchanged, without the existence check the Technology-based setters below apply.
    ''' </summary>
    Friend Function IsParameterHidden(ByVal CLCode As Integer) As Boolean
        Return Me.Provider.ParameterIsHidden(CLCode)

    End Function
    Friend Sub SetSeperatorStatus(ByVal Hidden As Boolean, ByVal Key As String)
        Me.Provider.SetSeperatorStatus(Hidden, Key)

    End Sub
    Friend Sub SetGroupStatus(ByVal Hidden As Boolean, ByVal Key As String)
        Me.Provider.SetGroupStatus(Hidden, Key)

    End Sub
    Friend Sub SetTabStatus(ByVal Hidden As Boolean, ByVal Key As String)
        Me.Provider.SetTabStatus(Hidden, Key)
    End Sub
    Friend Sub SetEnumeration(ByVal CLCode As Integer, ByVal AllowedValues() As Integer)
        Me.Provider.SetEnumeration(CLCode, AllowedValues)
    End Sub
    ''' <summary>
    ''' Unlike SetEnumeration, which takes allowed integer values, this passes name/value pairs.
    ''' </summary>
    Friend Sub SetDynamicEnumeration(ByVal CLCode As Integer, ByVal Values() As NameValuePair)
        Me.Provider.SetDynamicEnumeration(CLCode, Values)

    End Sub
    Friend Sub SetDigitizeButtonStatus(ByVal Hidden As Boolean, ByVal ClCode As Integer)
        Me.Provider.SetDigitizeButtonStatus(Hidden, ClCode)

    End Sub

    ''' <summary>
    ''' Several names share one value, so turning a value back into a name is ambiguous; Tool uses
    ''' only the integer.
    ''' </summary>
    Public Enum eToolStyle
        Tool1_498 = 498
        Tool2_711 = 711
        Tool3_1707 = 1707
        ' The pages' own names for the tool they work with: each is the CL code of the parameter
        ' holding that tool's name. A balance rough's boring tool is its second tool.
        AdvancedMill = 498
        eMill = 498
        espTechMill = 498
        Router = 498
        TIP_DEPENDANT = 498
        eRoundOrBall = 498
        tlTurningExternal = 498
        Grooving = 498
        TILT_TOOL_STYLE = 498
        tlTurningBoring = 711
    End Enum


    ''' <summary>
    ''' Resolves a tool in two steps: the parameter whose CL code equals the enum value gives a tool
    ''' name, which is then looked up in the document's tools. For tlTurningBoring the value of
    ''' parameter 711 is read; if that value is empty or absent from Tools, or the lookup throws,
    ''' the result is Nothing.
    ''' </summary>
    Default Public ReadOnly Property Tool(ByVal ToolStyle As eToolStyle) As ValvaFen.Technology
        Get

            ' Nothing is returned before any lookup when the technology lacks the parameter or no
            ' document is attached.
            If Not Technology.HasClCode(CInt(ToolStyle)) Then
                Return Nothing
            End If
            Dim T As ValvaFen.Technology = Nothing
            If Tools Is Nothing Then
                Return Nothing
            End If
            Dim TN As String = ""
            TN = CStr(Technology(CStr(CInt(ToolStyle))).Value)
            If TN <> "" Then
                Try
                    If Tools.Contains(TN) Then
                        T = Tools(TN)
                    End If
                Catch ex As Exception

                End Try
            End If
            Return T
        End Get
    End Property

    ' Properties:
    Private m_Document As Esprit.Document
    ''' <summary>
    ''' Assigned from outside; Tools, and so Tool, give Nothing until it is set.
    ''' </summary>
    Public Property Document() As Esprit.Document
        Get
            Return m_Document
        End Get
        Set(ByVal value As Esprit.Document)
            m_Document = value
        End Set
    End Property

    Public ReadOnly Property OpNumber() As Integer
        Get
            Return Provider.OpNumber
        End Get
    End Property

    Private m_Technology As ValvaFen.Technology
    ''' <summary>
    ''' Every CL helper below dereferences this without a null check, so it must be set before they
    ''' are used.
    ''' </summary>
    Public Property Technology() As ValvaFen.Technology
        Get
            Return m_Technology
        End Get
        Set(ByVal value As ValvaFen.Technology)
            m_Technology = value
        End Set
    End Property

    Friend ReadOnly Property Tools() As EspritTools.Tools
        Get
            If Document Is Nothing Then
                Return Nothing
            End If
            Return CType(Document.Tools, EspritTools.Tools)
        End Get
    End Property

    ''' <summary>
    ''' Marks the parameter as computed rather than user-entered; a code the technology lacks is
    ''' skipped silently, the pattern the setters below share.
    ''' </summary>
    Friend Sub SetSourceToComputed(ByVal CLCode As Integer)
        If CLExists(CLCode) Then
            Technology(CStr(CLCode)).Source = EspritConstants.espTechItemSourceType.espSourceComputed
        End If
    End Sub
    ''' <summary>
    ''' True only when the array is non-empty and every code exists: an empty array gives False, and
    ''' so does any single missing code, which ends the loop early.
    ''' </summary>
    Friend Function CLCodesExist(ByVal CLCodes() As Integer) As Boolean
        Dim i As Integer

        For Each i In CLCodes

            If CLExists(i) = False Then
                Return False
            End If

        Next
        If CLCodes.Length > 0 Then
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' The one existence test that every helper here routes through.
    ''' </summary>
    Friend Function CLExists(ByVal CLCode As Integer) As Boolean
        Return Technology.HasClCode(CLCode)

    End Function

    ''' <summary>
    ''' A missing code is ignored through the empty Then branch, as in SetLockedStatus and both
    ''' SetHiddenStatus overloads.
    ''' </summary>
    Friend Sub SetCaption(ByVal CLCode As Integer, ByVal Caption As String)
        If Not CLExists(CLCode) Then

        Else
            Technology(CStr(CLCode)).Caption = Caption
        End If

    End Sub

    Friend Sub SetLockedStatus(ByVal CLCode As Integer, ByVal Locked As Boolean)
        If Not (CLExists(CLCode)) Then
        Else
            Technology(CStr(CLCode)).Locked = Locked
        End If

    End Sub

    Friend Sub SetFeedBackOn(ByVal CLCode As Integer, ByVal Message As String, ByVal IsError As Boolean, ByVal IconType As Provider.FeedbackIconType)
        ' Feedback is shown only in tech editing; SetFeedBackOff is always passed on.
        If TechEditType = EspritConstants.espTechEditType.espTechEdit Then
            Me.Provider.SetFeedbackOn(CLCode, Message, IsError, IconType)
        End If
    End Sub
    Friend Sub SetFeedBackOff(ByVal CLCode As Integer)
        Me.Provider.SetFeedbackOff(CLCode)


    End Sub

    ''' <summary>
    ''' Applies Hidden to each listed code that exists and carries on past missing ones.
    ''' </summary>
    Friend Sub SetHiddenStatus(ByVal CLCodes() As Integer, ByVal Hidden As Boolean)
        Dim i As Integer

        For Each i In CLCodes

            If Not CLExists(i) Then

            Else
                Technology(CStr(i)).Hidden = Hidden
            End If

        Next

    End Sub

    Friend Sub SetHiddenStatus(ByVal CLCode As Integer, ByVal Hidden As Boolean)
        If Not (CLExists(CLCode)) Then
        Else
            Technology(CStr(CLCode)).Hidden = Hidden
        End If

    End Sub

    ''' <summary>
    ''' Gives Nothing for a missing code, so a caller cannot tell a missing parameter from one whose
    ''' value is Nothing.
    ''' </summary>
    Friend Function GetValue(ByVal CLCode As Integer) As Object
        If Not CLExists(CLCode) Then
            Return Nothing

        End If
        Return Technology(CStr(CLCode)).Value


    End Function

    ''' <summary>
    ''' Copies the second parameter's value into the first, marks the first computed and clears its
    ''' expression so no expression is left beside the copied value; nothing changes unless both
    ''' codes exist.
    ''' </summary>
    Friend Sub SetValuesEqual(ByVal CLCode1 As Integer, ByVal ValCLCode2 As Integer)
        If Not CLExists(CLCode1) OrElse Not CLExists(ValCLCode2) Then
            Exit Sub
        End If
        SetSourceToComputed(CLCode1)
        Technology(CStr(CLCode1)).Value = Technology(CStr(ValCLCode2)).Value
        Technology(CStr(CLCode1)).Expression = ""

    End Sub

    ''' <summary>
    ''' With ForceOnModify the value is stored as a current user entry instead of computed, and the
    ''' provider's user-modify notification fires for the code even when the technology lacks it;
    ''' otherwise the two-argument overload does the work.
    ''' </summary>
    Friend Sub SetValue(ByVal CLCode As Integer, ByVal Value As Object, ByVal ForceOnModify As Boolean)
        If ForceOnModify Then
            If CLExists(CLCode) Then
                Technology(CStr(CLCode)).Source = espTechItemSourceType.espSourceUserCurrent
                Technology(CStr(CLCode)).Value = Value
                ' In expression editing the value's text becomes the expression; in other modes
                ' the expression is cleared.
                If TechEditType = espTechEditType.espExpressionTechEdit Then
                    Technology(CStr(CLCode)).Expression = Value.ToString
                Else
                    Technology(CStr(CLCode)).Expression = ""

                End If

            End If
            Me.Provider.FireOnModifyByUser(CLCode)
        Else
            SetValue(CLCode, Value)

        End If

    End Sub
    ''' <summary>
    ''' Writes the value as computed; a missing code leaves everything unchanged.
    ''' </summary>
    Friend Sub SetValue(ByVal CLCode As Integer, ByVal Value As Object)
        If Not (CLExists(CLCode)) Then
            Exit Sub
        End If
        SetSourceToComputed(CLCode)
        Technology(CStr(CLCode)).Value = Value
        If TechEditType = espTechEditType.espExpressionTechEdit Then
            Technology(CStr(CLCode)).Expression = Value.ToString
        Else
            Technology(CStr(CLCode)).Expression = ""

        End If


    End Sub

    ''' <summary>
    ''' Object.Equals on the boxed values also compares types, so a Double 1.0 and an Integer 1 are
    ''' unequal here.
    ''' </summary>
    Friend Function IsEqual(ByVal CLCode1 As Integer, ByVal CLCode2 As Integer) As Boolean
        If Not CLExists(CLCode1) OrElse Not CLExists(CLCode2) Then
            Return False
        End If
        Return (GetValue(CLCode1).Equals(GetValue(CLCode2)))

    End Function

    ''' <summary>
    ''' Both values go through CDbl, so numeric strings compare as numbers; a missing code gives
    ''' False, which a caller cannot tell apart from a real False.
    ''' </summary>
    Friend Function IsGreaterThen(ByVal CLCode1 As Integer, ByVal CLCode2 As Integer) As Boolean
        If Not CLExists(CLCode1) OrElse Not CLExists(CLCode2) Then
            Return False
        End If
        Return (CDbl(GetValue(CLCode1)) > CDbl(GetValue(CLCode2)))
    End Function

    ''' <summary>
    ''' Compares one parameter with a constant rather than with a second parameter; IsLessThen has
    ''' the same pair of overloads.
    ''' </summary>
    Friend Function IsGreaterThen(ByVal CLCode1 As Integer, ByVal Val As Double) As Boolean
        If Not CLExists(CLCode1) Then
            Return False
        End If
        Return (CDbl(GetValue(CLCode1)) > Val)
    End Function
    Friend Function IsLessThen(ByVal CLCode1 As Integer, ByVal CLCode2 As Integer) As Boolean
        If Not CLExists(CLCode1) OrElse Not CLExists(CLCode2) Then
            Return False
        End If
        Return (CDbl(GetValue(CLCode1)) < CDbl(GetValue(CLCode2)))
    End Function

    Friend Function IsLessThen(ByVal CLCode1 As Integer, ByVal Val As Double) As Boolean
        If Not CLExists(CLCode1) Then
            Return False
        End If
        Return (CDbl(GetValue(CLCode1)) < Val)
    End Function

    ''' <summary>
    ''' These edit-state flags are read from the provider on each access and never cached here.
    ''' </summary>
    Public ReadOnly Property IsEdit() As Boolean
        Get
            Return (Provider.IsEdit)
        End Get
    End Property
    Public ReadOnly Property IsDoDefault() As Boolean
        Get
            Return (Provider.IsDoDefault)
        End Get
    End Property
    Public ReadOnly Property IsBeforeDoDefault() As Boolean
        Get
            Return (Provider.IsBeforeDoDefault)
        End Get
    End Property
End Class
