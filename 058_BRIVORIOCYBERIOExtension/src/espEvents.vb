' Handles ESPRIT application, operation and graphics events for the add-in. Every document-open
' path (file, new, template) runs KillDoc then NewDoc, and closing runs KillDoc alone. Rebuild and
' rule-processing events wrap the technology in a short-lived Utechno.Provider, plus a
' TechnologyHandler for BeforeRebuild and ProcessRules, call one hook and dispose them. Newly
' created graphic objects of feature types are passed one by one to
' AddInApp.FeatureManager.ProcessFeature.
Imports EspritConstants

Partial Class espEvents
    Implements IDisposable


#Region "Member Variables"

    Private m_espDocument As Esprit.Document
    Private m_Ops As Esprit.Operations
    Private m_GraphicsCollection As Esprit.GraphicsCollection

    Private m_technologyHandler As TechnologyHandler

    Private m_FireModifyGeoEvents As Boolean

#End Region 'Member Variables

#Region "Application Events"


    Private Sub AfterDocumentOpen(ByVal FileName As String)
        KillDoc()
        NewDoc()
    End Sub

    Private Sub AfterNewDocumentOpen()
        KillDoc()
        NewDoc()
    End Sub

    Private Sub AfterTemplateOpen(ByVal FileName As String)
        KillDoc()
        NewDoc()
    End Sub

    Private Sub BeforeDocumentClose()
        KillDoc()
    End Sub

#End Region 'Application Events

#Region "Operations Events"

    ''' <summary>
    ''' The TechnologyHandler's BeforeRebuild runs before the provider's DoBeforeRebuild; both
    ''' objects are created for this event and disposed before returning.
    ''' </summary>
    Private Sub m_Ops_BeforeRebuild(ByVal Operation As Object)
        Dim handler As New TechnologyHandler
        handler.BeforeRebuild(CType(Operation, Esprit.Operation))

        Dim cyberioProvider As New Utechno.Provider(CType(Operation, Esprit.Operation).Technology, AddInApp.espApplication.Document, True, EspritConstants.espTechEditType.espTechEditUnknown)
        cyberioProvider.DoBeforeRebuild()
        cyberioProvider.Dispose()
        cyberioProvider = Nothing

        handler.Dispose()
        handler = Nothing
    End Sub

    ''' <summary>
    ''' Runs the CMD_ToolTab_CleanUpKBTools command first, then the provider's after-rebuild hook;
    ''' no TechnologyHandler is used here.
    ''' </summary>
    Private Sub m_Ops_AfterRebuild(ByVal Operation As Object)
        AddInApp.espApplication.RunCommand("CMD_ToolTab_CleanUpKBTools")

        Dim cyberioProvider As New Utechno.Provider(CType(Operation, Esprit.Operation).Technology, AddInApp.espApplication.Document, True, EspritConstants.espTechEditType.espTechEditUnknown)
        cyberioProvider.DoAfterRebuild()
        cyberioProvider.Dispose()
    End Sub

    ''' <summary>
    ''' The argument is cast directly to ValvaFen.Technology instead of being taken from an
    ''' operation; the handler's BeforeOpApply runs before the provider's rule hook.
    ''' </summary>
    Private Sub m_Ops_ProcessRules(ByVal Technology As Object)
        Dim handler As New TechnologyHandler
        handler.BeforeOpApply(CType(Technology, ValvaFen.Technology))
        Dim cyberioProvider As New Utechno.Provider(CType(Technology, ValvaFen.Technology), AddInApp.espApplication.Document, True, EspritConstants.espTechEditType.espTechEditUnknown)
        cyberioProvider.DoBeforeProcessOperationRules()
        cyberioProvider.Dispose()
        cyberioProvider = Nothing


        handler.Dispose()
        handler = Nothing
    End Sub

#End Region 'Operations Events

#Region "Graphics Collection"

    ''' <summary>
    ''' Only creation events are forwarded; the modify handler below does nothing.
    ''' </summary>
    Private Sub m_GraphicsCollection_OnCreate(ByVal GraphicsArray As Object)
        CreateModifyGO(GraphicsArray)
    End Sub

    Private Sub m_GraphicsCollection_OnModify(ByVal GraphicsArray As Object)
    End Sub

    Property FireModifyGeoEvents() As Boolean
        Get
            Return m_FireModifyGeoEvents
        End Get
        Set(ByVal value As Boolean)
            m_FireModifyGeoEvents = value
        End Set
    End Property

#End Region 'Graphics Collection

#Region "Private Functions"

    ''' <summary>
    ''' Walks the 1-based array; TryCast skips items that are not GraphicObject, and only the eight
    ''' listed feature types reach ProcessFeature, called with False and True, while other object
    ''' types are ignored.
    ''' </summary>
    Private Sub CreateModifyGO(ByRef GraphicsArray As Object)
        Dim grArray As Esprit.GraphicsArray = CType(GraphicsArray, Esprit.GraphicsArray)
        Dim g As Esprit.GraphicObject
        Dim i As Integer
        For i = 1 To grArray.Count
            g = Nothing
            g = TryCast(grArray.Item(i), Esprit.GraphicObject)
            If g IsNot Nothing Then
                Select Case g.GraphicObjectType
                    Case espGraphicObjectType.espLinearGO, espGraphicObjectType.espDrillGO, espGraphicObjectType.espOrientGO, espGraphicObjectType.espPocketGO, espGraphicObjectType.espTabGO, espGraphicObjectType.espUserGO, espGraphicObjectType.espFaceMillGO, espGraphicObjectType.espHoleMillGO
                        AddInApp.FeatureManager.ProcessFeature(g, False, True)
                End Select
            End If
        Next
        grArray = Nothing
    End Sub

#End Region 'Private Functions

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls


    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


#End Region



End Class
