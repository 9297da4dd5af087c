''' <summary>
''' The data set frmWorkflow fills with its own adapter: the workflow states of TBL_STATUS, in the
''' standing data's table shape.
''' </summary>
Public Class DataSet1
    Inherits DataSet

    Public ReadOnly TBL_STATUS As New StandingData.TBL_STATUSDataTable

    Public Sub New()
        DataSetName = "DataSet1"
        Tables.Add(TBL_STATUS)
    End Sub

End Class
