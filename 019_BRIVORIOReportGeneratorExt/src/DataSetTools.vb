''' <summary>
''' Typed data set of the document's tools: a technology row per tool and its parameters, linked by Tech_ID = Param_ID, which the report templates name by column.
''' Its DataSetName is dsTools.
''' </summary>
Partial Public Class DataSetTools
    Inherits TechnologyDataSet

    Private ReadOnly m_tblTechnology As tblTechnologyDataTable
    Private ReadOnly m_tblParameter As tblParameterDataTable

    Public Sub New()
        DataSetName = "dsTools"
        m_tblTechnology = New tblTechnologyDataTable()
        Tables.Add(m_tblTechnology)
        m_tblParameter = New tblParameterDataTable()
        Tables.Add(m_tblParameter)
    End Sub

    Public ReadOnly Property tblTechnology As tblTechnologyDataTable
        Get
            Return m_tblTechnology
        End Get
    End Property

    Public ReadOnly Property tblParameter As tblParameterDataTable
        Get
            Return m_tblParameter
        End Get
    End Property
End Class
