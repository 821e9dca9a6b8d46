' Obtains a license from the security library at construction and answers per-feature checks
' afterwards. The constructor builds a license request, either from an explicit activation id with
' the shared server and port or from the library's default request, and tries to check it out. On
' failure it loops through the security GUI until a checkout succeeds or the GUI returns no
' activation id. A successful checkout registers the instance in Globals.ESPRITLicense,
' FeatureValid relies on the m_InvalidLicense flag left by the constructor, and Dispose checks the
' license back in.
Imports System.Windows.Forms
Imports DPTechnology.SecSystem
Imports DPTechnology.SecSystem.SecClasses
Imports DPTechnology.SecSystem.SecInterfaces

Namespace LicenseUtilities
    Public Class ESPRITLicense
        Implements IDisposable

        ''' <summary>
        ''' Integer ids passed to IsFeatureSecured through FeatureValid; the numeric value, not the
        ''' name, is what the library receives.
        ''' </summary>
        Public Enum LicenseFeature As Integer
            ESPRIT_Main = 1
            WED = 2
            WDNC = 3
            SolidWire_Gold = 4
            SolidWire_Platinum = 5
            SolidMill_Traditional = 6
            SolidMill_FreeForm = 7
            SolidMill_Production = 8
            SolidMill_FreeForm_5Axis = 9
            Surfaces = 10
            SolidTurn_Traditional = 11
            SolidMillTurn_Traditional = 12
            SolidTurn_Production = 13
            KnowledgeBase_Engine = 14
            CutData = 15
            Gear = 16
            Cam = 17
            Translator_CATIA_V4 = 18
            Translator_UG = 19
            Translator_Pro_E = 20
            Translator_GP = 21
            Translator_DXF = 22
            Translator_IGES = 23
            Translator_STEP = 24
            Translator_VDA = 25
            Translator_CATIA_V5 = 26
            Solids = 27
            FormTool = 28
            VBA = 29
            Advanced_Simulation = 30
            STL_ImportExport = 31
            SolidMillTurn_Advanced = 32
            SolidMillTurn_Production = 33
            SolidMillTurn_FreeForm = 34
            SolidMillTurn_FreeForm_5Axis = 35
            Cutting_Tool_KB = 36
            Default_KB = 37
            Parasolid_SE_SW = 38
            Rest_Material_Wire_Frame_Mill = 39
            CT_Expert = 40
            CYBERIO_Talvevio = 41
            CYBERIO_Brother = 42
            CYBERIO_Lorvalor = 43
            CYBERIO_Fanuc = 44
            CYBERIO_Generic = 45
            CYBERIO_Hansvedt = 46
            CYBERIO_Hitachi = 47
            CYBERIO_Selvotro = 48
            CYBERIO_Mitsubishi = 49
            CYBERIO_Dordatra = 50
            CYBERIO_Norrato = 51
            ACIS = 52
            Report_Generator = 53
            Feature_Exchange = 54
            Slug_Retention_Profile = 55
            Solid_Draft_Feature = 56
            Citizen = 57
            Mold_3Axis = 58
            Mold_5Axis = 59
            Mold_MillTurn_3Axis = 60
            Mold_MillTurn_5Axis = 61
            Operation_Save = 62
            Turn_Burn = 63
            Mori_Posts = 64
        End Enum


        Private m_IDptSecConfigMgr As IDptSecConfigMgr
        Private m_IDptSecEnforcementMgr As IDptSecEnforcementMgr
        Private m_CDptSecLicenseRequest As CDptSecLicenseRequest
        ''' <summary>
        ''' Set True when a checkout or feature check fails. Once set after construction,
        ''' FeatureValid returns False without asking the library again.
        ''' </summary>
        Private m_InvalidLicense As Boolean = False

        Private m_BitHash As Hashtable

        ''' <summary>
        ''' Shared across all instances and kept between constructions. A later construction with an
        ''' empty server or a negative port reuses the values stored by an earlier one. Port starts
        ''' at -1.
        ''' </summary>
        Public Shared Server As String = ""
        Public Shared Port As Integer = -1
        Public Shared EspritActivationId As Integer

        ''' <summary>
        ''' Example of the activation-id choice: an argument of 0 becomes -1. If EspritActivationId
        ''' holds 7, it replaces the -1. If it holds 1 or less, the id stays -1 and the config
        ''' manager's default request is used instead.
        ''' </summary>
        Public Sub New(ByVal ActivationId As Integer, ByVal lServer As String, ByVal lPort As Integer)
            If lPort >= 0 Then
                Port = lPort
            End If
            If lServer = "" Then
                'server not specified - do nothing
            Else
                Server = lServer
            End If
            If ActivationId = 0 Then ActivationId = -1
            If ActivationId < 1 Then
                If EspritActivationId > 1 Then ActivationId = EspritActivationId
            End If

            Dim secSystem As CDptSecSystem = Nothing

            secSystem = New CDptSecSystem()

            ' Init errors are caught and ignored, and construction goes on to fetch the config and
            ' enforcement managers either way.
            Try
                secSystem.Init(Threading.Thread.CurrentThread.CurrentUICulture.LCID, False)
            Catch ex As Exception
            End Try

            m_IDptSecConfigMgr = secSystem.GetConfigManager()
            m_IDptSecEnforcementMgr = secSystem.GetEnforcementMgr()


            ' Get application's licensing parameter
            Dim sLicenseRequest As IDptSecLicenseRequest = Nothing
            ' A failure while building the request is thrown again as a new exception that carries
            ' a resource message plus the original message; the original exception is not attached
            ' as the inner exception.
            Try
                If ActivationId > 0 Then
                    sLicenseRequest = New CDptSecLicenseRequest()
                    With sLicenseRequest
                        .ActivationId = ActivationId
                        .ProductType = 1
                        .OemId = 1
                        .Address = Server
                        .Port = Port
                    End With
                Else
                    sLicenseRequest = CType(m_IDptSecConfigMgr.GetDefaultLicenseRequest(1, 1), CDptSecLicenseRequest)
                End If
            Catch ex As Exception
                Throw New System.Exception(My.Resources.String70 & vbCrLf & vbCrLf & ex.Message)
            End Try
            ' Check for valid License
            Dim bPromptForLicense As Boolean = True
            Try
                ' GetAssemblyDate supplies the executing assembly's last-write time as the date
                ' argument for the checkout.
                m_IDptSecEnforcementMgr.CheckOutLicense(sLicenseRequest, GetAssemblyDate)
                Globals.ESPRITLicense = Me
                bPromptForLicense = False
                Me.m_InvalidLicense = False
            Catch ex As Exception
                ' This stop message is shown once, before the prompting loop starts.
                MessageBox.Show(My.Resources.String69, Application.ProductName, MessageBoxButtons.OK, _
                MessageBoxIcon.Stop)
                bPromptForLicense = True
                Me.m_InvalidLicense = True
            End Try
            ' Each pass builds a fresh request without server or port and lets the security GUI
            ' fill it in. If the GUI leaves ActivationId at 0, the loop ends with the license
            ' marked invalid. If the GUI throws, checkout is still tried with the request. The
            ' loop repeats until a checkout succeeds.
            While (bPromptForLicense)
                ' create a new license request
                sLicenseRequest = New CDptSecLicenseRequest()
                With sLicenseRequest
                    .ActivationId = ActivationId
                    .OemId = 1
                    .ProductType = 1
                End With
                ' call the GUI dll to load the assigned feature data
                Dim LocaleID As Int32 = 1033

                Dim objSecurityGUI As New DPTechnology.SecurityGUI.GUI

                Try
                    objSecurityGUI.GetLicenseRequestData(LocaleID, _
                    CType(sLicenseRequest, CDptSecLicenseRequest), GetAssemblyDate)
                    If sLicenseRequest.ActivationId = 0 Then
                        bPromptForLicense = True
                        Me.m_InvalidLicense = True
                        Exit While
                    End If
                    bPromptForLicense = False
                    Me.m_InvalidLicense = False
                Catch exSecurityGUI As Exception

                End Try

                ' Check for valid license
                Try
                    m_IDptSecEnforcementMgr.CheckOutLicense(sLicenseRequest, GetAssemblyDate)
                    Globals.ESPRITLicense = Me
                    bPromptForLicense = False
                    Me.m_InvalidLicense = False
                Catch exLicenseCheck As Exception
                    bPromptForLicense = True
                    Me.m_InvalidLicense = True
                End Try

            End While

        End Sub
        ''' <summary>
        ''' Converts the enum to its Integer id and defers to the Integer overload.
        ''' </summary>
        Public Function FeatureValid(ByVal Feature As LicenseFeature, ByVal ShowErrorMessage As Boolean) As Boolean
            Return FeatureValid(CInt(Feature), ShowErrorMessage)
        End Function
        ''' <summary>
        ''' Once the license is marked invalid, the stop message is shown regardless of
        ''' ShowErrorMessage and False is returned. Otherwise HasValidLicense runs first. An
        ''' exception there or from IsFeatureSecured returns False and marks the license invalid for
        ''' every later call. ShowErrorMessage controls only that second message.
        ''' </summary>
        Public Function FeatureValid(ByVal Feature As Integer, ByVal ShowErrorMessage As Boolean) As Boolean
            Dim bReturn As Boolean = False
            If Me.m_InvalidLicense Then
                MessageBox.Show(My.Resources.String69, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return False
            End If
            ' Check for valid feature
            Try
                m_IDptSecEnforcementMgr.HasValidLicense()
                bReturn = m_IDptSecEnforcementMgr.IsFeatureSecured(Feature)
            Catch ex As Exception
                Me.m_InvalidLicense = True
                If ShowErrorMessage Then
                    MessageBox.Show(My.Resources.String68 & vbCrLf & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            End Try
            Return bReturn
        End Function

        ''' <summary>
        ''' Last-write time of the executing assembly file, as an OLE Automation date held in a
        ''' Double.
        ''' </summary>
        Private Function GetAssemblyDate() As Double
            Return System.IO.File.GetLastWriteTime(System.Reflection.Assembly.GetExecutingAssembly.Location).ToOADate
        End Function

        ' IDisposable
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            ' The check-in runs at most once per instance; its errors are ignored and
            ' disposedValue is set either way.
            If Not Me.disposedValue Then
                ' check the license back in if you have not done so already
                Try
                    m_IDptSecEnforcementMgr.CheckInLicense()
                Catch
                End Try
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ''' <summary>
        ''' Guards Dispose(Boolean) so repeated Dispose calls do not check the license in again.
        ''' </summary>
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Namespace
