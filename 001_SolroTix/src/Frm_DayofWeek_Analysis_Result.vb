Option Compare Text

''' <summary>
''' Result window of the Day of Week Analysis: one tab per weekday with that day's records (the
''' display fields gRESelFld_ToDis and the date field gReFirstFld) and an "All" tab with the
''' aggregates of gRePeriodType per weekday (and group-by fields), read from the sheet with the
''' condition gReActualcond.
''' </summary>
Public Class Frm_DayofWeek_Analysis_Result

    Private loaded As Boolean = False

    Public Sub Frm_DayofWeek_Analysis_Result_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Event_Code()
    End Sub

    ''' <summary>Runs the queries and fills the tabs once (the load event and the callers may both call it).</summary>
    Public Sub Load_Event_Code()
        If loaded Then Exit Sub
        loaded = True
        Dim dateFld As String = gReFirstFld
        Dim extraCond As String = If(gReActualcond = Nothing, "", " AND (" & System.Text.RegularExpressions.Regex.Replace(Trim(gReActualcond), "^WHERE\s+", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase) & ")")
        Dim groupBy As String = If(gReGroupBy = Nothing, "", Trim(gReGroupBy).TrimEnd(","c))
        Try
            Dim summarySql As String = "Select Weekday(" & dateFld & ") As [WeekDayNo]" & If(groupBy = "", "", ", " & groupBy) &
                If(gRePeriodType = Nothing, ", Count(*) As [Count]", ", " & gRePeriodType) &
                " From [" & tabname & "] Where Not IsNull(" & dateFld & ")" & extraCond &
                " Group By Weekday(" & dateFld & ")" & If(groupBy = "", "", ", " & groupBy) & " Order By Weekday(" & dateFld & ")"
            Dim summary As DataTable = FillDataset(summarySql, CommandType.Text).Tables(0)
            summary.Columns.Add("WeekDay", GetType(String)).SetOrdinal(1)
            For Each row As DataRow In summary.Rows
                row("WeekDay") = WeekdayName(CInt(row("WeekDayNo")), False, FirstDayOfWeek.Sunday)
            Next
            DataGridView8.DataSource = summary
        Catch ex As Exception
        End Try
        Dim fields As String = "*"
        Try
            If gRESelFld_ToDis IsNot Nothing AndAlso gRESelFld_ToDis.Count > 0 Then
                Dim names As New List(Of String)
                For Each f In gRESelFld_ToDis
                    names.Add(If(f.ToString.StartsWith("["), f.ToString, "[" & f.ToString & "]"))
                Next
                If Not names.Contains(dateFld) Then names.Insert(0, dateFld)
                fields = String.Join(",", names)
            End If
        Catch ex As Exception
        End Try
        Dim grids As DataGridView() = {DataGridView1, DataGridView2, DataGridView3, DataGridView4, DataGridView5, DataGridView6, DataGridView7}
        For dayNo As Integer = 1 To 7
            Try
                Dim daySql As String = "Select " & fields & " From [" & tabname & "] Where Weekday(" & dateFld & ") = " & dayNo & extraCond & " Order By " & dateFld
                grids(dayNo - 1).DataSource = FillDataset(daySql, CommandType.Text).Tables(0)
            Catch ex As Exception
            End Try
            TabControl1.TabPages(dayNo - 1).Text = WeekdayName(dayNo, False, FirstDayOfWeek.Sunday)
        Next
    End Sub

    ''' <summary>
    ''' Writes each tab that has rows to a sheet named after the tab and lists the sheets in
    ''' AryClassifyFld and AryClassifyDel, which the caller copies to a new workbook and deletes.
    ''' </summary>
    Public Sub ExportToExcel()
        Load_Event_Code()
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>Export used by the template re-run: every tab with rows to a sheet of its own.</summary>
    Public Sub Export()
        Load_Event_Code()
        ResultFormShared.ExportTabGrids(TabControl1, False)
    End Sub

    ''' <summary>Exports the grid of the tab on view to a new sheet named after the tab.</summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ResultFormShared.ExportTabGrids(TabControl1, True)
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

End Class
