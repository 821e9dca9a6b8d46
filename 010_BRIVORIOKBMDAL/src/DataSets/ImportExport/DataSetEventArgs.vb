Namespace DataSets.ImportExport
''' <summary>
''' Event data for dataset import and export. Cancel starts False, and Exception stays Nothing
''' unless the two-argument constructor or the setter supplies one.
''' </summary>
Public Class DataSetEventArgs : Inherits EventArgs

#Region "Members"

    ''' <summary>
    ''' Dataset
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DataSet As DataSet = Nothing
    ''' <summary>
    ''' Exception information: if not null an exception has occured
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Exception As Exception = Nothing

    ''' <summary>
    ''' Whether the export or import should be cancelled
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Cancel As Boolean
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="DataSet">Dataset</param>
    ''' <param name="Ex">Exception information: if not null an exception has occured</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal DataSet As DataSet, ByVal Ex As Exception)
        m_Exception = Ex
        m_DataSet = DataSet
    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        m_DataSet = Nothing
    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="DataSet">The imported dataset</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal DataSet As DataSet)
        ' Exception is left Nothing here, so HasException reads False for args built this way.
        m_DataSet = DataSet
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The imported dataset
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DataSet() As DataSet
        Get
            Return m_DataSet
        End Get
        Set(ByVal value As DataSet)
            m_DataSet = value
        End Set
    End Property

    ''' <summary>
    ''' Wherether the exported object has an exception 
    ''' </summary>
    ''' <value></value>
    ''' <returns>True if an exception has occured, otherwise return false</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HasException() As Boolean
        Get
            ' HasException is not stored; it is True exactly when Exception is non-null, so
            ' setting Exception back to Nothing clears it.
            Return Not (Me.Exception Is Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Get or set the exception info
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Exception() As Exception
        Get
            Return m_Exception
        End Get
        Set(ByVal value As Exception)
            m_Exception = value
        End Set
    End Property

    ''' <summary>
    ''' Wherether the export or import should be cancelled
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
        Set(ByVal value As Boolean)
            ' This class only stores the flag; nothing in it reads Cancel.
            m_Cancel = value
        End Set
    End Property

#End Region

End Class
End Namespace
