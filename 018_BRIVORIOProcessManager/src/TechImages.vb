' Loads the Process Manager's fixed icons from resources embedded in the executing assembly and
' exposes them as public Image fields. It also looks up a 16-pixel image for a technology type on
' request. Every fixed image is created in the constructor and released together in Dispose, so
' the fields must not be used after the owner is disposed. Technology-type images come from
' ValvaFen.TechnologyUtilityClass, and any held in m_Images are released with the rest.
Imports System.Drawing
Imports System.Windows.Forms

Friend Class TechImages
    Implements IDisposable

    ''' <summary>
    ''' Each resource name must match an embedded resource exactly; if GetManifestResourceStream
    ''' finds none it returns Nothing and the Bitmap or Icon constructor throws, so one misnamed
    ''' resource makes the whole constructor fail. Icon resources are converted with ToBitmap so
    ''' every field is a plain Image, while CheckBox is a PNG and goes straight into a Bitmap.
    ''' </summary>
    Public Sub New()
        CheckBox = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.CheckBox.png"))
        ' The Icon created here is not kept; only the bitmap copy made by ToBitmap is stored.
        FeatureChain = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureChain.ico")).ToBitmap()
        FeatureChainShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureChainShared.ico")).ToBitmap()
        FeatureDraft = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureDraft.ico")).ToBitmap()
        FeatureDraftShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureDraftShared.ico")).ToBitmap()
        FeatureKey = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureKey.ico")).ToBitmap()
        FeatureKeyShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureKeyShared.ico")).ToBitmap()
        FeaturePtop = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeaturePtop.ico")).ToBitmap()
        FeaturePtopShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeaturePtopShared.ico")).ToBitmap()
        FeatureRuled = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureRuled.ico")).ToBitmap()
        FeatureRuledShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureRuledShared.ico")).ToBitmap()
        FeatureSet = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureSet.ico")).ToBitmap()
        FeatureSetShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureSetShared.ico")).ToBitmap()
        FeatureType = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureType.ico")).ToBitmap()
        FeatureTypeShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FeatureTypeShared.ico")).ToBitmap()
        FreeFormFeature = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FreeFormFeature.ico")).ToBitmap()
        FreeFormFeatureShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.FreeFormFeatureShared.ico")).ToBitmap()
        Database = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.database.ico")).ToBitmap()
        DataBaseEdit = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.databaseedit.ico")).ToBitmap()
        Process = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.Process.ico")).ToBitmap()
        ProcessExactMatch = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.ProcessExactMatch.ico")).ToBitmap()
        ProcessExactMatchShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.ProcessExactMatchShared.ico")).ToBitmap()
        ProcessShared = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.ProcessShared.ico")).ToBitmap()
    End Sub

    ''' <summary>
    ''' Keyed by technology type. GetImage returns an entry from here when one exists, and Dispose
    ''' disposes every value, so entries must be Image objects.
    ''' </summary>
    Private m_Images As New System.Collections.Hashtable

    ''' <summary>
    ''' These are public fields, not properties: they are assigned once in the constructor and each
    ''' is disposed in Dispose, including any image a caller has put in its place.
    ''' </summary>
    Public DataBaseEdit As Image
    Public Database As Image
    Public FeatureChain As Image
    Public FeatureChainShared As Image
    Public FeatureDraft As Image
    Public FeatureDraftShared As Image
    Public FeatureKey As Image
    Public FeatureKeyShared As Image
    Public FeaturePtop As Image
    Public FeaturePtopShared As Image
    Public FeatureRuled As Image
    Public FeatureRuledShared As Image
    Public FeatureSet As Image
    Public FeatureSetShared As Image
    Public FeatureType As Image
    Public FeatureTypeShared As Image
    Public FreeFormFeature As Image
    Public FreeFormFeatureShared As Image
    Public CheckBox As Image
    Public Process As Image
    Public ProcessExactMatch As Image
    Public ProcessExactMatchShared As Image
    Public ProcessShared As Image

    ''' <summary>
    ''' Checks m_Images first; otherwise it asks a new ValvaFen.TechnologyUtilityClass for the icon
    ''' at size 16 and converts it with Utilities.IcontoImage. Any exception in that lookup is
    ''' swallowed, so an unknown type or a failed conversion yields Nothing and callers must handle
    ''' a missing image.
    ''' </summary>
    Public Function GetImage(ByVal TechType As Integer) As Image
        If m_Images.Contains(TechType) Then Return CType(m_Images(TechType), Image)
        Dim tutil As New ValvaFen.TechnologyUtilityClass, img As Image

        img = Nothing
        Try
            img = Utilities.IcontoImage(tutil.Icon(TechType, False, 16))
        Catch

        End Try
        tutil = Nothing
        Return img
    End Function
#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then

            ' Every field assigned in the constructor is released here; a new image field needs a
            ' matching line, or its GDI+ handle stays alive until finalization.
            If CheckBox IsNot Nothing Then CheckBox.Dispose()
            If DataBaseEdit IsNot Nothing Then DataBaseEdit.Dispose()
            If Database IsNot Nothing Then Database.Dispose()
            If FeatureChain IsNot Nothing Then FeatureChain.Dispose()
            If FeatureChainShared IsNot Nothing Then FeatureChainShared.Dispose()
            If FeatureDraft IsNot Nothing Then FeatureDraft.Dispose()
            If FeatureDraftShared IsNot Nothing Then FeatureDraftShared.Dispose()
            If FeatureKey IsNot Nothing Then FeatureKey.Dispose()
            If FeatureKeyShared IsNot Nothing Then FeatureKeyShared.Dispose()
            If FeaturePtop IsNot Nothing Then FeaturePtop.Dispose()
            If FeaturePtopShared IsNot Nothing Then FeaturePtopShared.Dispose()
            If FeatureRuled IsNot Nothing Then FeatureRuled.Dispose()
            If FeatureRuledShared IsNot Nothing Then FeatureRuledShared.Dispose()
            If FeatureSet IsNot Nothing Then FeatureSet.Dispose()
            If FeatureSetShared IsNot Nothing Then FeatureSetShared.Dispose()
            If FeatureType IsNot Nothing Then FeatureType.Dispose()
            If FeatureTypeShared IsNot Nothing Then FeatureTypeShared.Dispose()
            If FreeFormFeature IsNot Nothing Then FreeFormFeature.Dispose()
            If FreeFormFeatureShared IsNot Nothing Then FreeFormFeatureShared.Dispose()
            If Process IsNot Nothing Then Process.Dispose()
            If ProcessExactMatch IsNot Nothing Then ProcessExactMatch.Dispose()
            If ProcessExactMatchShared IsNot Nothing Then ProcessExactMatchShared.Dispose()
            If ProcessShared IsNot Nothing Then ProcessShared.Dispose()

            'dispose of techimages
            For Each img As Image In m_Images.Values
                img.Dispose()
            Next

        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Runs the cleanup once and tells the garbage collector that no finalization is needed for
    ''' this object.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
