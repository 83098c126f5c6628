' The DataSet component some forms place in their designer (DataSet11); no table of it is used.
Public Class DataSet1
    Inherits DataSet

    Public Sub New()
        DataSetName = "DataSet1"
    End Sub
End Class
