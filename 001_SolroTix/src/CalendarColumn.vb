' The date column of the interval grids (lower and upper limits of the date analyses): its cells
' hold Date values, shown and typed as short dates.
Public Class CalendarColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New DataGridViewTextBoxCell())
        CellTemplate.ValueType = GetType(Date)
        DefaultCellStyle.Format = "d"
    End Sub
End Class
