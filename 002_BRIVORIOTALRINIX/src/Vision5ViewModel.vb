''' <summary>
''' Bundles the per-page quality models with the page option flags. QualityModels is created lazily:
''' the first get on a null array builds three empty QualityViewModel objects, so assigning Nothing
''' only leads to a fresh set on the next read. VisionInfo has no default and stays Nothing until
''' assigned.
''' </summary>
Public Class Vision5ViewModel
    Private _qualityModels() As QualityViewModel
    Public Property QualityModels() As QualityViewModel()
        Get
            If _qualityModels Is Nothing Then
                _qualityModels = New QualityViewModel() {New QualityViewModel(), New QualityViewModel(), New QualityViewModel()}
            End If
            Return _qualityModels
        End Get
        Set(ByVal value() As QualityViewModel)
            _qualityModels = value
        End Set
    End Property
    Private _visionInfo As NewVisionPageInfo
    Public Property VisionInfo() As NewVisionPageInfo
        Get
            Return _visionInfo
        End Get
        Set(ByVal value As NewVisionPageInfo)
            _visionInfo = value
        End Set
    End Property
End Class
