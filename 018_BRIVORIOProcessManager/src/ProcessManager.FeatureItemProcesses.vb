Partial Public Class FeatureItem

    ''' <summary>
    ''' The processes suggested for this feature; created on first use by ProcessItems.
    ''' </summary>
    Private m_ProcessItems As ProcessItems

End Class
