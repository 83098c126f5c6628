' Adds seven weekday rows (indices 17 to 23) to DataGridViewDateStat and, for each date field in
' gCFStatsFldsDate, counts the records whose date falls on each weekday and writes the counts into
' that field's column. The counts come from one UNION ALL query per field, run against tabname in
' either a fixed Access database (demo mode) or the workbook at s. A weekday gets a visible label
' only when gCFSelStatsOptionDate lists it, and that label decides whether a non-zero count is
' shown. At the end, each labelled row except the earliest and latest date rows is copied into
' DateDataTable. Option Compare Text makes this file's = and <> string comparisons
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports SolroTix.MyDataGridViewResults
Imports SolroTix.PublicClass
Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    Public Sub DateStatistics_NewRows()
        ' Any exception ends the method silently, so the grid and DateDataTable keep whatever was
        ' done up to that point.
        Try
            Dim iRows As Integer
            iRows = DataGridViewDateStat.Rows.Count - 1

            ' This pads the grid up to the weekday block. For example, with 10 rows iRows starts
            ' at 9 and the loop runs for 9 through 16, adding 8 rows for 18 in total. If iRows is
            ' already above 16, the loop does not run.
            For iRows = iRows To 16
                DataGridViewDateStat.Rows.Add()
            Next
            ' These seven rows hold Monday to Sunday. The code below expects them at indices 17 to
            ' 23.
            DataGridViewDateStat.Rows.Add()
            DataGridViewDateStat.Rows.Add()
            DataGridViewDateStat.Rows.Add()
            DataGridViewDateStat.Rows.Add()
            DataGridViewDateStat.Rows.Add()
            DataGridViewDateStat.Rows.Add()
            DataGridViewDateStat.Rows.Add()

            ' The label is set only for selected days, but the Tag is always set. The count loop
            ' later matches on the label, so an unselected day keeps an empty first cell.
            If gCFSelStatsOptionDate.Contains("Monday") Then
                DataGridViewDateStat.Rows(17).Cells(0).Value = "Monday ==>>"
            End If
            DataGridViewDateStat.Rows(17).Cells(0).Tag = "Monday"
            If gCFSelStatsOptionDate.Contains("Tuesday") Then
                DataGridViewDateStat.Rows(18).Cells(0).Value = "Tuesday ==>>"
            End If
            DataGridViewDateStat.Rows(18).Cells(0).Tag = "Tuesday"
            If gCFSelStatsOptionDate.Contains("Wednesday") Then
                DataGridViewDateStat.Rows(19).Cells(0).Value = "Wednesday ==>>"
            End If
            DataGridViewDateStat.Rows(19).Cells(0).Tag = "Wednesday"
            If gCFSelStatsOptionDate.Contains("Thursday") Then
                DataGridViewDateStat.Rows(20).Cells(0).Value = "Thursday ==>>"
            End If
            DataGridViewDateStat.Rows(20).Cells(0).Tag = "Thursday"
            If gCFSelStatsOptionDate.Contains("Friday") Then
                DataGridViewDateStat.Rows(21).Cells(0).Value = "Friday ==>>"
            End If
            DataGridViewDateStat.Rows(21).Cells(0).Tag = "Friday"
            If gCFSelStatsOptionDate.Contains("Saturday") Then
                DataGridViewDateStat.Rows(22).Cells(0).Value = "Saturday ==>>"
            End If
            DataGridViewDateStat.Rows(22).Cells(0).Tag = "Saturday"
            If gCFSelStatsOptionDate.Contains("Sunday") Then
                DataGridViewDateStat.Rows(23).Cells(0).Value = "Sunday ==>>"
            End If
            DataGridViewDateStat.Rows(23).Cells(0).Tag = "Sunday"

            Dim cmd As New OleDb.OleDbCommand
            Dim QueryString As String = Nothing
            Dim Con As OleDb.OleDbConnection

            ' Demo mode reads a fixed Access database. Otherwise the workbook path s is opened
            ' through the ACE Excel driver, where HDR=YES takes the first sheet row as the column
            ' names.
            If gREeCAATDemo = True Then
                Con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                Con = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            ' One open connection is shared by every per-field query below.
            Con.Open()

            For j = 0 To CInt(gCFStatsFldsDate.Count) - 1
                Dim iCol As Integer
                ' iCol is a row index here. It resets to 17 for each field so that the seven
                ' counts land on the weekday rows.
                iCol = 17

                ' Each SELECT returns a single count of rows whose field, formatted with "dddd" as
                ' a full weekday name, equals one day. The seven results are read in
                ' Monday-to-Sunday order onto rows 17 to 23. The field and table names are placed
                ' in brackets.
                QueryString = "Select count(*) from [" & tabname & "] where Format(" & "[" & gCFStatsFldsDate(j).ToString & "],""dddd"")=" & "'Monday'" & " union all " & "Select count(*) from [" & tabname & "] where Format(" & "[" & gCFStatsFldsDate(j).ToString & "],""dddd"")=" & "'Tuesday'" & " union all " & "Select count(*) from [" & tabname & "] where Format(" & "[" & gCFStatsFldsDate(j).ToString & "],""dddd"")=" & "'Wednesday'" & " union all " & "Select count(*) from [" & tabname & "] where Format(" & "[" & gCFStatsFldsDate(j).ToString & "],""dddd"")=" & "'Thursday'" & " union all " & "Select count(*) from [" & tabname & "] where Format(" & "[" & gCFStatsFldsDate(j).ToString & "],""dddd"")=" & "'Friday'" & " union all " & "Select count(*) from [" & tabname & "] where Format(" & "[" & gCFStatsFldsDate(j).ToString & "],""dddd"")=" & "'Saturday'" & " union all " & "Select count(*) from [" & tabname & "] where Format(" & "[" & gCFStatsFldsDate(j).ToString & "],""dddd"")=" & "'Sunday'"

                cmd = New OleDb.OleDbCommand(QueryString, Con)
                Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader

                While dr.Read()
                    ' A zero count is written to any weekday row, labelled or not, and is not
                    ' highlighted.
                    If dr.Item(0) = 0 Then
                        DataGridViewDateStat.Rows(iCol).Cells(j + 1).Value = dr.Item(0).ToString
                    Else
                        ' A non-zero count is written and coloured LightBlue only when the row
                        ' carries its day's label. For example, if Tuesday is unselected, a
                        ' Tuesday count of 5 leaves row 18 blank, but a count of 0 would still
                        ' show "0".
                        If DataGridViewDateStat.Rows(iCol).Cells(0).Value = "Monday ==>>" Then
                            If gCFSelStatsOptionDate.Contains("Monday") Then
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Value = dr.Item(0).ToString
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Style.BackColor = Color.LightBlue
                            End If
                        ElseIf DataGridViewDateStat.Rows(iCol).Cells(0).Value = "Tuesday ==>>" Then
                            If gCFSelStatsOptionDate.Contains("Tuesday") Then
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Value = dr.Item(0).ToString
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Style.BackColor = Color.LightBlue
                            End If
                        ElseIf DataGridViewDateStat.Rows(iCol).Cells(0).Value = "Wednesday ==>>" Then
                            If gCFSelStatsOptionDate.Contains("Wednesday") Then
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Value = dr.Item(0).ToString
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Style.BackColor = Color.LightBlue
                            End If
                        ElseIf DataGridViewDateStat.Rows(iCol).Cells(0).Value = "Thursday ==>>" Then
                            If gCFSelStatsOptionDate.Contains("Thursday") Then
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Value = dr.Item(0).ToString
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Style.BackColor = Color.LightBlue
                            End If
                        ElseIf DataGridViewDateStat.Rows(iCol).Cells(0).Value = "Friday ==>>" Then
                            If gCFSelStatsOptionDate.Contains("Friday") Then
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Value = dr.Item(0).ToString
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Style.BackColor = Color.LightBlue
                            End If
                        ElseIf DataGridViewDateStat.Rows(iCol).Cells(0).Value = "Saturday ==>>" Then
                            If gCFSelStatsOptionDate.Contains("Saturday") Then
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Value = dr.Item(0).ToString
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Style.BackColor = Color.LightBlue
                            End If
                        ElseIf DataGridViewDateStat.Rows(iCol).Cells(0).Value = "Sunday ==>>" Then
                            If gCFSelStatsOptionDate.Contains("Sunday") Then
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Value = dr.Item(0).ToString
                                DataGridViewDateStat.Rows(iCol).Cells(j + 1).Style.BackColor = Color.LightBlue
                            End If
                        End If
                    End If
                    ' The row index advances once per result row, whatever branch was taken.
                    iCol = iCol + 1
                End While
                dr.Close()
                cmd.Cancel()
            Next

            ' The table gets one column per grid column, in the same order. Adding a name that
            ' DateDataTable already has throws, which ends the method through the outer Catch.
            For Each column As DataGridViewColumn In DataGridViewDateStat.Columns
                DateDataTable.Columns.Add(column.Name)
            Next

            Dim stValue As String = ""
            For Each row As DataGridViewRow In DataGridViewDateStat.Rows
                Try
                    ' The label is read into a String. If the read fails, the label is treated as
                    ' empty.
                    stValue = row.Cells(0).Value
                Catch ex As Exception
                    stValue = ""
                End Try
                Try
                    ' Only rows whose label contains "==>>" are kept, excluding the earliest and
                    ' latest date rows. Unselected weekday rows have no label, so they are never
                    ' copied.
                    If stValue <> "Earliest Date ==>>" And stValue <> "Latest Date ==>>" Then
                        If stValue <> Nothing And stValue.Contains("==>>") Then
                            Dim dRow As DataRow = DateDataTable.NewRow()
                            For Each cell As DataGridViewCell In row.Cells
                                ' Values are copied by column index, which lines up with the
                                ' columns added above.
                                dRow(cell.ColumnIndex) = cell.Value
                            Next
                            DateDataTable.Rows.Add(dRow)
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception
        End Try
    End Sub

End Class
