''' <summary>
''' The data set of the certificate report rptRobAtest. It holds the report's own table; the
''' images are added at run time as a second table, "Items".
''' </summary>
Partial Public Class DataSet1
    Inherits DataSet

    Public Sub New()
        DataSetName = "DataSet1"
        Tables.Add("DataTable1")
    End Sub
End Class
