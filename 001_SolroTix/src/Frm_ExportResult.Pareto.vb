Option Compare Text

Partial Public Class Frm_ExportResult

    ''' <summary>
    ''' Display type (period type) of the Pareto / ABC / ABCD / percentile result the rows were
    ''' extracted from; the result forms set it before showing this window.
    ''' </summary>
    Public Pareto_DisplayType As String = Nothing

End Class
