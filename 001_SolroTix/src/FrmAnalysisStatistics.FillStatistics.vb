' Builds three statistics grids on the form, one for numeric, one for character and one for date
' fields, by running one aggregate query per chosen statistic and per chosen field against the
' sheet table over OLE DB. Each statistic becomes a grid row: column 0 holds the label and column
' j+1 holds the result for field j, in the order of the global field lists. Rows whose label
' contains "==>>" are also copied into NumDataTable or CharDatatable and are highlighted. A few
' statistics read the active Excel sheet directly instead of querying. Excel alerts and screen
' updating are switched off while this runs.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Permissions
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Collections
Imports System.Linq

Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does all the work in one pass. It opens the connection, fills the numeric grid, then the
    ''' character grid, then the date grid, and closes the connection. It then sizes, colours and
    ''' hides rows, and finally runs the inconsistent-date pass. The order matters because later
    ''' steps address rows by fixed index (Rows(24), Rows(31) and the visibility flags), so they
    ''' depend on how many rows the earlier blocks, CharacterStatistics and DateStatistics_NewRows
    ''' have added. An exception escaping the three grid sections lands in the Catch after them,
    ''' which only closes the connection; the styling that follows still runs.
    ''' </summary>
    Private Sub FillStatistics()
        ' Alerts and screen updating are switched off for the many Select and Delete calls made on
        ' the sheet. They are turned back on at the end of the character section, on the early
        ' exit in the date pass and in the final Try and Catch, so any new exit path added to this
        ' method has to restore them as well.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim connection As System.Data.OleDb.OleDbConnection
        ' gREeCAATDemo selects a fixed database file; otherwise the workbook whose path is held in
        ' s is opened through the ACE OLE DB provider. Either way, tabname must name a table in
        ' the opened source, because every query below reads FROM [tabname].
        If gREeCAATDemo Then
            connection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            ' HDR=YES makes the first sheet row supply the column names. That is what lets each
            ' query below address a field as [name] using exactly the names stored in the
            ' gCFStatsFlds lists.
            connection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        ' Open runs before the Try, so a failure to open reaches the caller directly and none of
        ' the grids are touched.
        connection.Open()
        Dim command As New OleDb.OleDbCommand()
        ' With the new-row line enabled, Clear leaves that empty line behind, so Rows(0) still
        ' exists for the placeholder message written when no numeric field or option is chosen.
        DataGridViewNumStat.AllowUserToAddRows = True
        DataGridViewNumStat.Rows.Clear()
        Dim reader As OleDb.OleDbDataReader
        Try
            ' No numeric field chosen: the grid is reduced to one STATISTICS column whose only
            ' line carries the message, and the whole numeric section, including the copy into
            ' NumDataTable, is skipped.
            If gCFStatsFldsNum.Count = 0 Then
                'No Item Selected
                Me.DataGridViewNumStat.Rows.Clear()
                Me.DataGridViewNumStat.ColumnCount = 1
                Me.DataGridViewNumStat.Columns(0).Name = "STATISTICS"
                Me.DataGridViewNumStat.Rows(0).Cells(0).Value = "No Numeric Field"
            Else

                Dim selQueryNum As String = Nothing

                If gCFStatsFldsNum.Count = 0 Then
                    'No Item Selected
                    Me.DataGridViewNumStat.ColumnCount = 1
                    Me.DataGridViewNumStat.Columns(0).Name = "STATISTICS"
                    Me.DataGridViewNumStat.Rows(0).Cells(0).Value = "No Numeric Field"
                ElseIf gCFSelStatsOptionNumeric.Count = 0 Then
                    'No Statistics Option Selected
                    Me.DataGridViewNumStat.ColumnCount = 1
                    Me.DataGridViewNumStat.Columns(0).Name = "STATISTICS"
                    Me.DataGridViewNumStat.Rows(0).Cells(0).Value = "No Numeric Option Selected"
                Else
                    DataGridViewNumStat.AllowUserToAddRows = False ' Mono cannot add a column while the new-row line is shown
                    ' One label column plus one column per field. With fields Qty and Rate the
                    ' grid has three columns, STATISTICS, Qty and Rate, and the value for field j
                    ' goes into cell j+1.
                    Me.DataGridViewNumStat.ColumnCount = gCFStatsFldsNum.Count + 1
                    Me.DataGridViewNumStat.Columns(0).Name = "STATISTICS"
                    For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                        ' Columns are named after the fields so that the alignment loop after the
                        ' statistics can look each one up by name instead of by position.
                        Me.DataGridViewNumStat.Columns(j + 1).Name = gCFStatsFldsNum(j)
                    Next
                    'Process All Statistics
                    Dim rowIndex As Integer = Me.DataGridViewNumStat.Rows.Add
                    Dim statName As String = Nothing
                    DataGridViewNumStat.AllowUserToAddRows = True
                    ' Each statistic sits in its own Try with an empty Catch. A query that fails,
                    ' for example because a field name is not in the table, drops only that
                    ' statistic's row, since Rows.Add(row) is never reached, and the remaining
                    ' blocks still run.
                    Try
                        'Average of Positive Records
                        If gCFSelStatsOptionNumeric.Contains("Average of Positive Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            ' Unlike the later blocks, this one writes straight into cell j+1 of
                            ' row 0 instead of building a detached row and adding it at the end.
                            DataGridViewNumStat.Rows(0).Cells(0).Value = "Average of Positive Records"
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1

                                selQueryNum = "SELECT "

                                ' Format(..., "#0.00") returns text with two decimals, so the
                                ' average of 10 and 5 comes back as "7.50". The doubled quotes in
                                ' the VB literal become plain quotes in the SQL.
                                selQueryNum = selQueryNum & "format(AVG([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"")"
                                ' The > 0 filter leaves out zero, negative and Null values, so the
                                ' average covers strictly positive values only.
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "> 0"
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    ' A Null result or one equal to 0 is shown as "NULL" in this top row.
                                    If IsDBNull(reader(0)) OrElse reader(0) = 0 Then
                                        DataGridViewNumStat.Rows(0).Cells(j + 1).Value = "NULL"
                                    Else
                                        DataGridViewNumStat.Rows(0).Cells(j + 1).Value = reader(0).ToString
                                    End If
                                End While
                                reader.Close()
                                ' The reader is closed before the next iteration because the same
                                ' connection runs the next ExecuteReader. Cancel on a command
                                ' whose reader has already finished has no further effect.
                                command.Cancel()
                            Next
                            ' row has no cells at this point, so this appends a blank line below
                            ' row 0. Every later numeric statistic row therefore sits one position
                            ' further down.
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Average of Negative Records
                        If gCFSelStatsOptionNumeric.Contains("Average of Negative Records") = True Then
                            ' From here on each block builds a detached row: the label cell first,
                            ' then one cell per field in list order. After the loop, cell j+1
                            ' lines up with column j+1 of the grid, and the row is added in one
                            ' call.
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Average of Negative Records"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                selQueryNum = selQueryNum & "format(AVG([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"")"
                                ' The < 0 filter restricts the average to negative values. A field
                                ' with no negatives yields no value, which is shown as "NULL".
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "< 0"
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    ' An aggregate query without grouping returns one row, so the
                                    ' loop assigns once and statName holds that text for the cell
                                    ' built next.
                                    statName = reader(0).ToString

                                End While
                                cell = New DataGridViewTextBoxCell
                                ' Under VB string comparison an empty string equals Nothing, so a
                                ' Null result, whose ToString is empty, is shown as "NULL" just
                                ' like a missing value.
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Average of All Records
                        If gCFSelStatsOptionNumeric.Contains("Average of All Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Average of All Records"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                selQueryNum = selQueryNum & "format(AVG([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"")"
                                ' There is no WHERE clause, so AVG covers every non-Null value.
                                ' For example 10, -4 and a blank cell average to 3.00, because the
                                ' blank is ignored rather than counted as zero.
                                selQueryNum = selQueryNum & " FROM [" & tabname & "]"
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString

                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'No Of Negative Records
                        If gCFSelStatsOptionNumeric.Contains("No. of Negative Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            ' The "==>>" suffix marks count-type rows. Only rows whose label
                            ' contains it are copied into NumDataTable and receive the white-label
                            ' and highlight styling further down.
                            cell.Value = "No. of Negative Records ==>>"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "

                                'Count Rows in Selected Rows Only
                                selQueryNum = selQueryNum & "COUNT(*)"
                                ' COUNT(*) returns 0 rather than Null when nothing matches, so a
                                ' field with no negatives shows "0" here, not "NULL". The
                                ' highlight passes then leave that cell unhighlighted.
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "<0"
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'No Of Positive Records
                        If gCFSelStatsOptionNumeric.Contains("No. of Positive Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "No. of Positive Records ==>>"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "

                                'Count Rows in Selected Rows Only
                                selQueryNum = selQueryNum & "COUNT(*)"
                                ' The > 0 filter counts strictly positive values. Zeros are
                                ' counted by the zero-value row and blanks by the null-value row.
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & ">0"
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Total No of Records
                        If gCFSelStatsOptionNumeric.Contains("Total No. of Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Total No. of Records"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                ' The total row count does not depend on the field, so the same
                                ' query runs once per column and each cell of this row gets the
                                ' same number.
                                selQueryNum = "Select Count(*)" & " FROM [" & tabname & "]"
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'No Of Null Value Records
                        If gCFSelStatsOptionNumeric.Contains("No. of Null Value Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "No. of Null Value Records ==>>"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "

                                selQueryNum = selQueryNum & "COUNT(*) "

                                ' isnull() tests the field inside the WHERE clause. In a sheet
                                ' source a blank cell reads as Null, so this counts the empty
                                ' cells of the column.
                                selQueryNum = selQueryNum & " FROM [" & tabname & "]  " & "WHERE isnull(" & "[" & gCFStatsFldsNum.Item(j) & "])"

                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        'No Of Zero Value
                        If gCFSelStatsOptionNumeric.Contains("No. of Zero Value Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "No. of Zero Value Records ==>>"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                ' The alias has no effect on what is shown, because the reader is
                                ' read by ordinal position 0.
                                selQueryNum = selQueryNum & "COUNT(*) AS [" & gCFStatsFldsNum.Item(j) & "]"


                                ' Only exact zeros are counted; Null cells do not satisfy = 0 and
                                ' are left to the null-value row.
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "= 0"

                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'No Of Distinct Records
                        If gCFSelStatsOptionNumeric.Contains("No. of Distinct Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "No. of Distinct Records ==>>"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                ' DISTINCT in the subquery collapses repeated values, and the
                                ' outer COUNT(*) counts what is left. Values 5, 5, 7 and one blank
                                ' give 3, because the blank forms its own Null group.
                                selQueryNum = "SELECT Count(*) As N From (SELECT DISTINCT([" & gCFStatsFldsNum.Item(j) & "]) From [" & tabname & "])"
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Sum of Negative Records
                        If gCFSelStatsOptionNumeric.Contains("Sum of Negative Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Sum of Negative Records"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                selQueryNum = selQueryNum & "format(SUM([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"")"
                                ' Sum of the negative values only: -3 and -7 give "-10.00". A
                                ' field with no negatives yields no value and shows "NULL".
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "< 0"
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Sum of Positive Records
                        If gCFSelStatsOptionNumeric.Contains("Sum of Positive Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Sum of Positive Records"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                ' Positives 10 and 5 give "15.00"; zero and negative values are
                                ' excluded by the filter on the next line.
                                selQueryNum = selQueryNum & "format(SUM([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"")"
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "> 0"
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try

                    'Total  All  Record
                    Try
                        'Sum of All Records
                        If gCFSelStatsOptionNumeric.Contains("Sum of All Records") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Sum of All Records"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                ' The comma appended here is removed again by the Substring on the
                                ' next line. The select list therefore holds a single formatted
                                ' SUM over every non-Null value of the field.
                                selQueryNum = selQueryNum & "format(SUM([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"")" & ","
                                selQueryNum = selQueryNum.Substring(0, selQueryNum.Length - 1)
                                selQueryNum = selQueryNum & " FROM [" & tabname & "]"
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString

                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Maximum Value 
                        If gCFSelStatsOptionNumeric.Contains("Maximum Value") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Maximum Value ==>>"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                selQueryNum = selQueryNum & "format(MAX([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"") "
                                ' The > 0 filter means the maximum is taken over positive values
                                ' only. A column holding -8 and -2 has no qualifying rows and
                                ' shows "NULL".
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "> 0"
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Minimum Value 
                        If gCFSelStatsOptionNumeric.Contains("Minimum Value") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Minimum Value ==>>"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                selQueryNum = selQueryNum & "format(MIN([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"") "
                                ' This is also limited to positives, so for -8, 2 and 9 the result
                                ' is "2.00", the smallest positive value, and not -8.
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "> 0"
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Absolute Value Of Max
                        If gCFSelStatsOptionNumeric.Contains("Absolute Value") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Absolute Value"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                ' ABS inside MAX gives the largest magnitude: for -12 and 5 the
                                ' result is "12.00", shown without its sign.
                                selQueryNum = selQueryNum & "format(MAX(ABS([" & gCFStatsFldsNum.Item(j) & "])),""#0.00"")"
                                ' The <> 0 filter keeps negative values, so their magnitude counts
                                ' towards this result.
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "<> 0"

                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                Dim curRowIndex1 As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()

                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Net  Variance
                        If gCFSelStatsOptionNumeric.Contains("Netvalue") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Netvalue"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                ' This local s hides the s used in the connection string, but only
                                ' inside this loop. It holds the text for the current field's cell
                                ' and starts as Nothing for each field.
                                Dim s As String = Nothing
                                Dim NetResult As Double = 0
                                ' Value2 is the sum of the negative values, so adding it gives the
                                ' net sum. Positives 10 and 5 with a negative -3 give 15 + (-3)
                                ' = 12. If a column has no positive or no negative values, that
                                ' side is Null and counts as 0.
                                selQueryNum = "Select IIF(IsNull(A.Value1),0,A.Value1)+IIF(IsNull(B.value2),0,B.value2) as NetValue from (select sum([" & gCFStatsFldsNum.Item(j) & "]) as Value1 from [" & tabname & "] where [" & gCFStatsFldsNum.Item(j) & "] >0) A,(select sum([" & gCFStatsFldsNum.Item(j) & "]) as Value2 from [" & tabname & "] where [" & gCFStatsFldsNum.Item(j) & "] < 0) B"
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    If reader(0) Is System.DBNull.Value Then
                                        s = Nothing
                                    Else
                                        ' The net sum comes back as a number and is rounded to two
                                        ' places, so 12.3456 becomes 12.35. Converting to text
                                        ' drops trailing zeros, so 12.5 shows as "12.5" rather
                                        ' than the "12.50" that the Format-based rows would give.
                                        NetResult = reader(0)
                                        NetResult = Math.Round(NetResult, 2)
                                        s = NetResult
                                    End If
                                End While

                                reader.Close()
                                command.Cancel()
                                cell = New DataGridViewTextBoxCell
                                ' A field with no positive and no negative values gets 0 from the
                                ' IIF wrappers in the query and shows "0". "NULL" appears only if
                                ' the reader returned DBNull.
                                If s = Nothing Then
                                    s = "NULL"
                                    cell.Value = s
                                Else
                                    cell.Value = s
                                End If
                                row.Cells.Add(cell)
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Find Range
                        If gCFSelStatsOptionNumeric.Contains("Range") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Range"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                ' Range is MAX minus MIN over positive values: 2, 9 and -8 give 9
                                ' - 2 = "7.00". A single positive value gives "0.00".
                                selQueryNum = selQueryNum & "format(MAX([" & gCFStatsFldsNum.Item(j) & "])-MIN([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"") "
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "> 0"
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'Variance of Array
                        If gCFSelStatsOptionNumeric.Contains("Variance") = True Then
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "Variance"
                            row.Cells.Add(cell)
                            For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                                selQueryNum = "SELECT "
                                ' VAR is the sample variance, which divides by n-1. Positives 2
                                ' and 4 have mean 3 and squared deviations 1 and 1, so the result
                                ' is 2 / 1 = "2.00". With only one positive value VAR returns Null
                                ' and the cell shows "NULL".
                                selQueryNum = selQueryNum & "format(VAR([" & gCFStatsFldsNum.Item(j) & "]),""#0.00"")"
                                selQueryNum = selQueryNum & " FROM [" & tabname & "] " & " WHERE [" & gCFStatsFldsNum.Item(j) & "]" & "> 0"
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryNum, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    statName = reader(0).ToString
                                End While
                                cell = New DataGridViewTextBoxCell
                                If statName = Nothing Then
                                    cell.Value = "NULL"
                                Else
                                    cell.Value = statName
                                End If
                                row.Cells.Add(cell)
                                reader.Close()
                                command.Cancel()

                            Next
                            DataGridViewNumStat.Rows.Add(row)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        'No Of Cells with Inconsistent Form
                        If gCFSelStatsOptionNumeric.Contains("No. of Cells with Inconsistent Formula") = True Then
                            ' This statistic is not computed in SQL. It reads formulas from the
                            ' active worksheet, so it assumes that sheet is the one the table came
                            ' from, with headers in row 1 and data from row 2.
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Dim row As New DataGridViewRow
                            Dim cell As New DataGridViewTextBoxCell
                            cell.Value = "No. of Cells with Inconsistent Formula ==>>"
                            row.Cells.Add(cell)
                            Try

                                Dim SheetName As String = Nothing
                                Dim OriginNum As String = Nothing
                                Dim columnVal As Integer = 0
                                Dim lst As New List(Of String)
                                Dim df As New System.Data.DataTable
                                ' The active sheet name is kept so the same sheet can be
                                ' reselected before each range Select, because Excel refuses to
                                ' select a range on a sheet that is not active.
                                OriginNum = Globals.ThisAddIn.Application.ActiveSheet.Name
                                Globals.ThisAddIn.Application.Worksheets(OriginNum).Select()
                                Dim tRows As Object
                                ' The used-range row count serves as the last data row, which
                                ' holds only when the used range starts in row 1.
                                tRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                                Dim avalue() As Object = Nothing
                                Dim VarVal As Object = Nothing
                                Dim colu As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.count
                                ' The address of the last used header cell, for example "$D$1",
                                ' splits on "$" into "", "D" and "1". Element 1 is the column
                                ' letter D, so the header range becomes A1:D1. This assumes the
                                ' used range starts in column A.
                                Dim SLetter As String = Split(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, colu).Address, "$")(1)
                                VarVal = Globals.ThisAddIn.Application.ActiveSheet.Range("A1:" & SLetter & "1").Value
                                ' A repeated header text makes DataTable.Columns.Add throw. That
                                ' is caught by the outer Catch of this block, and no formula row
                                ' is added to the grid.
                                For Each v As Object In VarVal
                                    df.Columns.Add(v)
                                Next
                                Try
                                    For nnm As Integer = 0 To gCFStatsFldsNum.Count - 1
                                        Dim v As String = gCFStatsFldsNum.Item(nnm).ToString()
                                        ' Match with 0 finds the exact header position in row 1.
                                        ' If the field name is not there, Excel raises an error,
                                        ' the Catch around this loop ends it, and the formula row
                                        ' is never added.
                                        Dim ColIx As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(v, Globals.ThisAddIn.Application.Sheets(OriginNum).Rows(1), 0)
                                        Dim ttt As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, ColIx)
                                        ' Only the first data cell, in row 2, decides whether the
                                        ' column counts as a formula column. Without a formula
                                        ' there, the field shows "NULL" and the loop moves on to
                                        ' the next field.
                                        If ttt.HasFormula = True Then
                                        Else
                                            cell = New DataGridViewTextBoxCell
                                            cell.Value = "NULL"
                                            row.Cells.Add(cell)
                                            Continue For
                                        End If
                                        Globals.ThisAddIn.Application.Worksheets(OriginNum).Select()
                                        ' The range runs from row 2 to the last used row in the
                                        ' field's column. Selecting it makes row 2 the active
                                        ' cell, which is the reference for the comparison just
                                        ' below.
                                        Dim oneCell As Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, ColIx), Globals.ThisAddIn.Application.Cells(tRows, ColIx))
                                        oneCell.Select()
                                        ' ColumnDifferences compares each selected cell with the
                                        ' active cell, which is row 2 after the Select above, and
                                        ' selects the cells that differ. Formulas are compared in
                                        ' their relative (R1C1) form, so a formula copied down
                                        ' counts as the same. If no cell differs, Excel raises an
                                        ' error, and this field's cell then shows "NULL".
                                        Try
                                            Globals.ThisAddIn.Application.Selection.ColumnDifferences(Globals.ThisAddIn.Application.ActiveCell).Select()
                                        Catch ex As Exception
                                            cell = New DataGridViewTextBoxCell
                                            cell.Value = "NULL"
                                            row.Cells.Add(cell)
                                            Continue For
                                        End Try
                                        Dim getCol As String = Nothing
                                        Dim getRow As String = Nothing
                                        ' The address lists the differing cells, possibly as
                                        ' several areas, for example "$C$5,$C$9:$C$12".
                                        getCol = Globals.ThisAddIn.Application.Selection.Address
                                        Dim mRowDiff As Integer = 0
                                        Dim empty1 As Boolean = False
                                        Try
                                            ' After a successful ColumnDifferences the address is
                                            ' not empty, so empty1 ends up True. In the False
                                            ' branch mRowDiff stays 0 and the cell shows "NULL".
                                            If getCol = Nothing Then
                                                empty1 = False
                                            Else
                                                empty1 = True
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        If empty1 = True Then
                                            Dim sz() As String = Nothing
                                            Dim rowDiff As Integer = 0
                                            ' The count is taken from the selected cells, not from
                                            ' the address parts, so "$C$5,$C$9:$C$12" gives 5.
                                            sz = getCol.Split(","c)
                                            lst = sz.ToList()
                                            Dim arr4() As String = Nothing
                                            Try
                                                For j As Integer = 0 To sz.Length - 1
                                                    getRow = getRow & sz(j) & ":"

                                                Next
                                                Try
                                                    getRow = getRow.TrimEnd(":"c)
                                                Catch ex As Exception
                                                End Try
                                            Catch ex As Exception
                                            End Try
                                            Dim rowParts() As String = Nothing
                                            Try
                                                rowParts = getRow.Split(":"c)
                                            Catch ex As Exception
                                            End Try
                                            ' Cells.Count of the selection counts every differing
                                            ' cell across all areas, including each cell inside a
                                            ' multi-cell area.
                                            mRowDiff = Globals.ThisAddIn.Application.Selection.Cells.Count
                                            cell = New DataGridViewTextBoxCell
                                            cell.Value = mRowDiff
                                            ' Or evaluates both comparisons. A count of 0 is shown
                                            ' as "NULL", matching how the other rows show an empty
                                            ' result.
                                            If cell.Value = Nothing Or cell.Value = 0 Then
                                                cell.Value = "NULL"
                                            End If
                                            row.Cells.Add(cell)
                                        Else
                                            cell = New DataGridViewTextBoxCell
                                            cell.Value = mRowDiff
                                            If cell.Value = Nothing Or cell.Value = 0 Then
                                                cell.Value = "NULL"
                                            End If
                                            row.Cells.Add(cell)
                                        End If
                                    Next

                                    ' The row is added only after every field has its cell. An
                                    ' error on any single field therefore loses the whole
                                    ' inconsistent-formula row.
                                    DataGridViewNumStat.Rows.Add(row)

                                    ' Selecting A1 collapses the selection left by
                                    ' ColumnDifferences, so the sheet is not left with a block of
                                    ' cells selected.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                Catch ex As Exception
                                End Try
                            Catch ex As Exception
                            End Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                        End If
                    Catch ex As Exception
                    End Try
                    For j As Integer = 0 To gCFStatsFldsNum.Count - 1
                        ' Alignment is set for each field column by name, which relies on the
                        ' names given when the columns were created.
                        Me.DataGridViewNumStat.Columns(gCFStatsFldsNum.Item(j).ToString).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Next
                End If
                ' NumDataTable gets one column per grid column in the same order, so a grid cell's
                ' ColumnIndex can be used directly as the DataRow index in the copy below.
                For Each col As DataGridViewColumn In Me.DataGridViewNumStat.Columns
                    NumDataTable.Columns.Add(col.Name)
                Next col
                Dim str As String = ""

                For Each row As DataGridViewRow In Me.DataGridViewNumStat.Rows
                    Try
                        str = CType(row.Cells.Item(0).Value, String)
                    Catch ex As Exception
                        str = ""
                    End Try
                    Try

                        ' Minimum and Maximum carry the "==>>" marker but are left out of the
                        ' table. Of the marked rows, only the counts and the inconsistent-formula
                        ' row are copied.
                        If Not str = "Minimum Value ==>>" And Not str = "Maximum Value ==>>" Then
                            ' And evaluates both sides, so a row whose first cell is Nothing
                            ' throws in Contains. The empty Catch then leaves that row out, which
                            ' is the same result the Nothing test would give.
                            If Not str = Nothing And str.Contains("==>>") Then
                                Dim dataRow As DataRow = NumDataTable.NewRow()

                                For Each cell As DataGridViewCell In row.Cells
                                    dataRow(cell.ColumnIndex) = cell.Value
                                Next cell

                                NumDataTable.Rows.Add(dataRow)
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next row
                'Select Number
            End If
            ' The character grid follows the same pattern as the numeric one: a placeholder
            ' message when nothing is chosen, and otherwise a label column plus one column per
            ' character field.
            If gCFStatsFldsChar.Count = 0 Then
                Me.DataGridViewCharStat.AllowUserToAddRows = True
                DataGridViewCharStat.Rows.Clear()
                DataGridViewCharStat.ColumnCount = 1
                Me.DataGridViewCharStat.Columns(0).Name = "STATISTICS"
                DataGridViewCharStat.Rows(0).Cells(0).Value = "No Character Field"
            ElseIf gCFSelStatsOptionCharacter.Count = 0 Then
                Me.DataGridViewCharStat.AllowUserToAddRows = True
                DataGridViewCharStat.Rows.Clear()
                DataGridViewCharStat.ColumnCount = 1
                Me.DataGridViewCharStat.Columns(0).Name = "STATISTICS"
                DataGridViewCharStat.Rows(0).Cells(0).Value = "No Character Option Selected"
            Else
                'Character Search

                Dim selQueryChar As String = Nothing

                Dim statName As String = Nothing
                DataGridViewCharStat.Rows.Clear()
                DataGridViewCharStat.ColumnCount = gCFStatsFldsChar.Count + 1
                Me.DataGridViewCharStat.Columns(0).Name = "STATISTICS"
                For j As Integer = 0 To gCFStatsFldsChar.Count - 1
                    Me.DataGridViewCharStat.Columns(j + 1).Name = gCFStatsFldsChar(j)
                Next
                'Process All Statistics
                Dim rowIndexChar As Integer = Me.DataGridViewCharStat.Rows.Add()

                Try
                    'Total No of Rows
                    If gCFSelStatsOptionCharacter.Contains("Total No of Rows") = True Then
                        Dim row As New DataGridViewRow
                        DataGridViewCharStat.Rows(0).Cells(0).Value = "Total No of Rows"
                        For j As Integer = 0 To gCFStatsFldsChar.Count - 1
                            selQueryChar = "Select Count(*)" & " FROM [" & tabname & "]"
                            Dim curRowIndex As Integer = Me.DataGridViewCharStat.Rows.Count
                            command = New OleDb.OleDbCommand(selQueryChar, connection)
                            reader = command.ExecuteReader
                            While reader.Read()
                                ' An empty table gives a count of 0, which is shown as "NULL" in
                                ' this row.
                                If reader(0) = 0 Then
                                    DataGridViewCharStat.Rows(0).Cells(j + 1).Value = "NULL"
                                Else
                                    DataGridViewCharStat.Rows(0).Cells(j + 1).Value = reader(0).ToString
                                End If
                            End While
                            reader.Close()
                            command.Cancel()
                        Next
                        DataGridViewCharStat.Rows.Add(row)
                    End If
                Catch ex As Exception
                End Try
                Try
                    'no of null value
                    If gCFSelStatsOptionCharacter.Contains("Number of Null Values") = True Then
                        Dim row As New DataGridViewRow
                        Dim DataGridCharRowIndex As Integer = gCFStatsFldsChar.Count
                        Dim Cell As New DataGridViewTextBoxCell
                        Cell.Value = "Number of Null Values ==>>"
                        row.Cells.Add(Cell)
                        For j As Integer = 0 To gCFStatsFldsChar.Count - 1
                            selQueryChar = "SELECT "
                            selQueryChar = selQueryChar & "COUNT(*) "
                            selQueryChar = selQueryChar & " FROM [" & tabname & "]  " & "WHERE isnull(" & "[" & gCFStatsFldsChar.Item(j) & "])"
                            Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                            command = New OleDb.OleDbCommand(selQueryChar, connection)
                            reader = command.ExecuteReader
                            ' The cell is created inside the read loop, one per result row.
                            ' COUNT(*) without grouping yields exactly one row, so each field gets
                            ' exactly one cell and the columns stay aligned.
                            While reader.Read()
                                Cell = New DataGridViewTextBoxCell
                                Cell.Value = reader(0).ToString
                                If Cell.Value = Nothing Then
                                    Cell.Value = "NULL"
                                End If
                                row.Cells.Add(Cell)
                            End While
                            reader.Close()
                            command.Cancel()
                        Next
                        DataGridViewCharStat.Rows.Add(row)
                    End If
                Catch ex As Exception
                End Try
                'Start
                Try
                    'Start
                    If gCFSelStatsOptionCharacter.Contains("Starting Value") = True Then
                        Dim row As New DataGridViewRow
                        Dim DataGridCharRowIndex As Integer = gCFStatsFldsChar.Count
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "Starting Value ==>>"
                        row.Cells.Add(cell)
                        For j As Integer = 0 To gCFStatsFldsChar.Count - 1
                            selQueryChar = "SELECT "
                            ' MIN of a text column gives the first value in the provider's sort
                            ' order, for example "Alpha" among "Gamma", "Alpha" and "Beta". Null
                            ' cells are ignored, and an all-blank column shows "NULL".
                            selQueryChar = selQueryChar & "MIN([" & gCFStatsFldsChar.Item(j) & "]) "
                            selQueryChar = selQueryChar & " FROM [" & tabname & "] "
                            Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                            command = New OleDb.OleDbCommand(selQueryChar, connection)
                            reader = command.ExecuteReader
                            While reader.Read()
                                statName = reader(0).ToString
                                cell = New DataGridViewTextBoxCell
                                cell.Value = statName
                                If cell.Value = Nothing Then
                                    cell.Value = "NULL"
                                End If
                                row.Cells.Add(cell)
                            End While
                            reader.Close()
                            command.Cancel()
                        Next
                        DataGridViewCharStat.Rows.Add(row)
                    End If
                Catch ex As Exception
                End Try
                Try
                    'End
                    If gCFSelStatsOptionCharacter.Contains("Ending Value") = True Then
                        Dim row As New DataGridViewRow
                        Dim DataGridCharRowIndex As Integer = gCFStatsFldsChar.Count
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "Ending Value ==>>"
                        row.Cells.Add(cell)
                        For j As Integer = 0 To gCFStatsFldsChar.Count - 1
                            selQueryChar = "SELECT "
                            ' MAX gives the last value in the same sort order, "Gamma" in that
                            ' example.
                            selQueryChar = selQueryChar & "MAX([" & gCFStatsFldsChar.Item(j) & "]) "
                            selQueryChar = selQueryChar & " FROM [" & tabname & "] "
                            Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                            command = New OleDb.OleDbCommand(selQueryChar, connection)
                            reader = command.ExecuteReader
                            While reader.Read()
                                statName = reader(0).ToString
                                cell = New DataGridViewTextBoxCell
                                cell.Value = statName
                                If cell.Value = Nothing Then
                                    cell.Value = "NULL"
                                End If
                                row.Cells.Add(cell)
                            End While
                            reader.Close()
                            command.Cancel()
                        Next
                        DataGridViewCharStat.Rows.Add(row)
                    End If
                Catch ex As Exception
                End Try
                ' CharacterStatistics runs only when Svr_sCAAT_Active is False. It is called after
                ' the rows above exist and before row 31 is written below.
                If Svr_sCAAT_Active = False Then
                    CharacterStatistics()
                End If
                If gCFSelStatsOptionCharacter.Contains("No. of Cells with Inconsistent Data") Then
                    'No Of Cells with Inconsistent Data
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim row As New DataGridViewRow
                    Dim df As New System.Data.DataTable
                    Dim cell As New DataGridViewTextBoxCell
                    ' Rows(31) must already exist, so the grid needs at least 32 rows by now.
                    ' Otherwise the exception escapes to the outer Catch, which closes the
                    ' connection and skips the whole date grid.
                    Me.DataGridViewCharStat.Rows(31).Cells(0).Value = "No. of Cells with Inconsistent Data"
                    Dim tPosn As String = Nothing
                    Dim tLen As String = Nothing
                    Dim FldAll As New ArrayList
                    ' The field order comes from gCFOrderFields when it lists as many fields as
                    ' gCFAllFields, and from gCFAllFields otherwise. Date fields are then removed,
                    ' and ArrayList.Remove ignores a name that is not present.
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For z As Integer = 0 To gCFAllFields.Count - 1
                            FldAll.Add(gCFOrderFields(z))
                        Next
                    Else
                        For z As Integer = 0 To gCFAllFields.Count - 1
                            FldAll.Add(gCFAllFields(z))
                        Next
                    End If
                    ' REMOVE DATE FIELD
                    For z As Integer = 0 To gCFDate.Count - 1
                        FldAll.Remove(gCFDate(z))
                    Next
                    Dim ff1 As String = Nothing
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Dim eMpty As Integer = 0
                    Try
                        Dim sName As String = Nothing
                        Dim sheetName As String = Nothing
                        Dim lstCol As Integer = 0
                        Dim col As Integer = 0
                        Dim first_empty_row As Integer = 0
                        Dim max_row As Integer = 0
                        Dim mmRow As Long
                        Dim mRow As Integer

                        Try
                            For i As Integer = 0 To gCFOrderFields.Count - 1
                                ' Only the first selected character field is examined. col becomes
                                ' its 1-based position in gCFOrderFields, which assumes the sheet
                                ' columns are in that order, and LCase makes the name match
                                ' case-insensitive.
                                If LCase(gCFStatsFldsChar(0).ToString()) = LCase(gCFOrderFields(i).ToString()) Then
                                    sName = gCFStatsFldsChar(0).ToString()
                                    col = i + 1
                                    ' Despite its name, mmRow holds the used column count, so
                                    ' max_row is the first column past the data. With data in A:E,
                                    ' the two helper columns are F and G.
                                    mmRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.count
                                    mRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.count
                                    max_row = mmRow + 1

                                    'Add Header
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, max_row).Value = CheckListOfFieldName("Format Character")
                                    tPosn = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, max_row).Value
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, max_row).font.bold = True
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, max_row + 1).Value = CheckListOfFieldName("Field Length")
                                    tLen = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, max_row + 1).Value
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, max_row + 1).font.bold = True
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        ' In demo mode at most 5000 rows are scanned, whatever the sheet size.
                        If gREeCAATDemo Then
                            If mRow > 5000 Then mRow = 5000
                        End If

                        Dim s1 As String = Nothing
                        s1 = sName
                        ' The two patterns classify one character at a time. An ASCII letter
                        ' becomes C, a digit becomes N and any other character is kept, so "AB-12"
                        ' gives the shape "CC-NN" with length 5.
                        Dim pattern As String = "^[a-zA-Z]"
                        Dim pattern1 As String = "^[0-9]"
                        For i As Integer = 0 To FldAll.Count - 1

                            ' Option Compare Text makes this comparison case-insensitive, so the
                            ' field is found in FldAll regardless of letter case.
                            If s1 = FldAll(i).ToString Then
                                Try
                                    For j As Integer = 2 To mRow

                                        ff1 = Nothing
                                        Dim avalue As Object
                                        Try

                                            Dim count As Integer
                                            avalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(j, col)
                                            ' A blank cell has a Nothing value, so ToString
                                            ' throws. The Catch then writes length 0 and leaves
                                            ' the shape cell empty.
                                            Dim temp As String = avalue.value.ToString()
                                            Dim opchar() As Char = temp
                                            count = opchar.Count
                                            For k As Integer = 0 To count - 1
                                                Dim ch1 As String = Nothing
                                                ch1 = opchar(k)
                                                Dim match As Match = Regex.Match(ch1, pattern)
                                                Dim match1 As Match = Regex.Match(ch1, pattern1)

                                                If match.Success Then
                                                    ff1 = ff1 + "C"
                                                ElseIf match1.Success Then
                                                    ff1 = ff1 + "N"
                                                Else
                                                    ff1 = ff1 + ch1
                                                End If
                                            Next
                                            ' The shape and its length go into the two helper
                                            ' columns of the same row as the source cell.
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(j, max_row).value = ff1
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(j, max_row + 1).value = Len(ff1)
                                        Catch ex As Exception
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(j, max_row + 1).value = 0
                                        End Try
                                    Next
                                    Globals.ThisAddIn.Application.Columns(max_row).EntireColumn.AutoFit()
                                    Globals.ThisAddIn.Application.Columns(max_row + 1).EntireColumn.AutoFit()
                                Catch ex As Exception
                                End Try

                                ' eMpty = 1 records that the field was found and scanned, and Exit
                                ' For stops at the first match.
                                eMpty = 1
                                Exit For
                            End If
                        Next
                        sheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Dim getCol1 As String = Nothing
                        Dim colm1 As String = Nothing
                        Try
                            Dim findVal As String = ""
                            ' Row 2's shape is the reference. Each later row with a different
                            ' shape is selected and its address appended, so a row 5 reading "CCN"
                            ' against "CCNN" adds "$F$5,". A blank shape cell differs from a
                            ' non-blank reference and is counted.
                            findVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, max_row).Value
                            For j As Integer = 2 To mRow
                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(j, max_row).Value = findVal Then
                                    Continue For
                                End If
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(j, max_row).Select()
                                getCol1 = getCol1 & Globals.ThisAddIn.Application.Selection.Address & ","
                            Next
                            ' When no row differs, getCol1 is still Nothing, TrimEnd throws, and
                            ' the empty Catch leaves it Nothing.
                            getCol1 = getCol1.TrimEnd(","c)
                        Catch ex As Exception
                        End Try
                        If eMpty = 0 Then
                            Dim nameChars() As Char = sName
                            For k As Integer = 0 To nameChars.Count - 1
                                Dim ch2 As String = Nothing
                                ch2 = nameChars(k)
                                Dim matchAlpha As Match = Regex.Match(ch2, pattern)
                                Dim matchDigit As Match = Regex.Match(ch2, pattern1)
                                If matchAlpha.Success Then
                                    ff1 = ff1 + "C"
                                ElseIf matchDigit.Success Then
                                    ff1 = ff1 + "N"
                                Else
                                    ff1 = ff1 + ch2
                                End If
                            Next
                        End If
                        Dim addrList() As String = Nothing
                        Dim addrCount As Integer = 0
                        ' If every row matched, getCol1 is still Nothing and the list stays empty.
                        If getCol1 IsNot Nothing Then addrList = getCol1.Split(","c) Else addrList = New String() {}
                        Try
                            For j As Integer = 0 To addrList.Length - 1
                                ' Each collected address is a single cell, so joining with ":" and
                                ' splitting again yields one element per differing cell. For
                                ' example "$F$5,$F$9" becomes "$F$5:$F$9" and then 2 parts.
                                colm1 = colm1 & addrList(j) & ":"
                            Next
                            colm1 = colm1.TrimEnd(":"c)
                        Catch ex As Exception
                        End Try
                        Dim cellAddr() As String = Nothing
                        ' With no differing rows, colm1 stays Nothing because its TrimEnd threw,
                        ' so the array is empty and the count is 0.
                        If colm1 IsNot Nothing Then cellAddr = colm1.Split(":"c) Else cellAddr = New String() {}
                        Dim cellCount As Integer = 0
                        cellCount = cellAddr.Length
                        If cellCount = 0 Then
                            ' The result goes only to cell 1, the column of the first character
                            ' field, since only that field was scanned.
                            Me.DataGridViewCharStat.Rows(31).Cells(1).Value = "NULL"
                        Else
                            Me.DataGridViewCharStat.Rows(31).Cells(1).Value = cellCount
                        End If
                        ' EndPrb is called on both the normal path and the error path of this
                        ' section.
                        EndPrb()
                    Catch ex As Exception
                        EndPrb()
                    End Try
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Dim i As Integer
                        ' Columns are scanned from the last used column down to 1, so a deletion
                        ' shifts only columns already visited.
                        For i = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1 To 1 Step -1
                            ' The helper columns are found by their header text and deleted, which
                            ' returns the sheet to the column layout it had before the scan.
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = tPosn Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                                Globals.ThisAddIn.Application.Selection.Delete()
                            Else
                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = tLen Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                                    Globals.ThisAddIn.Application.Selection.Delete()
                                End If
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    ' The selection, cursor, screen updating and alerts are restored here, before
                    ' the date grid is filled. Later Excel calls in this method therefore run with
                    ' screen updating on.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                End If
                For j As Integer = 0 To gCFStatsFldsChar.Count - 1
                    Me.DataGridViewCharStat.Columns(gCFStatsFldsChar.Item(j).ToString).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next
                ' CharDatatable mirrors the character grid's columns. It receives the marked rows
                ' except Starting and Ending Value, using the same Nothing handling as the numeric
                ' copy.
                For Each col As DataGridViewColumn In Me.DataGridViewCharStat.Columns
                    CharDatatable.Columns.Add(col.Name)
                Next col
                Dim str As String = ""

                For Each row As DataGridViewRow In Me.DataGridViewCharStat.Rows
                    Try
                        str = CType(row.Cells.Item(0).Value, String)
                    Catch ex As Exception
                        str = ""
                    End Try
                    Try
                        If Not str = "Ending Value ==>>" And Not str = "Starting Value ==>>" Then
                            If Not str = Nothing And str.Contains("==>>") Then
                                Dim dataRow As DataRow = CharDatatable.NewRow()

                                For Each cell As DataGridViewCell In row.Cells
                                    dataRow(cell.ColumnIndex) = cell.Value
                                Next cell

                                CharDatatable.Rows.Add(dataRow)
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next row
            End If
            ' The date grid uses the same placeholder rule as the other two grids when no date
            ' field or no date option is chosen.
            If gCFStatsFldsDate.Count = 0 Then
                Me.DataGridViewDateStat.AllowUserToAddRows = True
                DataGridViewDateStat.Rows.Clear()
                DataGridViewDateStat.ColumnCount = 1
                Me.DataGridViewDateStat.Columns(0).Name = "STATISTICS"
                DataGridViewDateStat.Rows(0).Cells(0).Value = "No Date Field"
            ElseIf gCFSelStatsOptionDate.Count = 0 Then
                Me.DataGridViewDateStat.AllowUserToAddRows = True
                DataGridViewDateStat.Rows.Clear()
                DataGridViewDateStat.ColumnCount = 1
                Me.DataGridViewDateStat.Columns(0).Name = "STATISTICS"
                DataGridViewDateStat.Rows(0).Cells(0).Value = "No Date Option Selected"
            Else
                DataGridViewDateStat.AllowUserToAddRows = True
                Dim selQueryDate As String = Nothing

                'Process All Statistics
                DataGridViewDateStat.Rows.Clear()
                DataGridViewDateStat.AllowUserToAddRows = False ' Mono cannot add a column while the new-row line is shown
                DataGridViewDateStat.ColumnCount = gCFStatsFldsDate.Count + 1
                ' The new-row line is re-enabled once the column count is set, so the first
                ' Rows.Add below inserts its row above the new-row line.
                DataGridViewDateStat.AllowUserToAddRows = True
                Me.DataGridViewDateStat.Columns(0).Name = "STATISTICS"
                For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                    Me.DataGridViewDateStat.Columns(j + 1).Name = gCFStatsFldsDate(j)
                Next
                'Process All Statistics
                Dim rowIndexDate As Integer = Me.DataGridViewDateStat.Rows.Add
                Try
                    If gCFSelStatsOptionDate.Contains("Total No of Records") = True Then
                        Dim row As New DataGridViewRow
                        DataGridViewDateStat.Rows(0).Cells(0).Value = "Total No of Records"
                        For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                            selQueryDate = "Select COUNT(*) " & " FROM [" & tabname & "]"
                            command = New OleDb.OleDbCommand(selQueryDate, connection)
                            reader = command.ExecuteReader
                            While reader.Read()
                                Dim asm As String = reader(0).ToString()
                                ' COUNT(*) returns a number, so asm is empty only if the reader
                                ' returned DBNull.
                                If asm = Nothing Then
                                    DataGridViewDateStat.Rows(0).Cells(j + 1).Value = "NULL"
                                Else
                                    DataGridViewDateStat.Rows(0).Cells(j + 1).Value = reader(0).ToString
                                End If
                            End While
                            reader.Close()
                            command.Cancel()
                        Next
                        DataGridViewDateStat.Rows.Add(row)
                    End If
                Catch ex As Exception
                End Try
                Try
                    'no of null value
                    If gCFSelStatsOptionDate.Contains("Number of Null Value") = True Then
                        Dim row As New DataGridViewRow
                        Dim Cell As New DataGridViewTextBoxCell
                        Cell.Value = "Number of Null Value ==>>"
                        row.Cells.Add(Cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                ' Counts rows whose date is Null; in a sheet source a blank cell
                                ' reads as Null.
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where isnull([" & gCFStatsFldsDate.Item(j) & "])"
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    Cell = New DataGridViewTextBoxCell
                                    Cell.Value = reader(0).ToString
                                    If Cell.Value = Nothing Then
                                        Cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(Cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                'Start
                Try
                    'Start
                    If gCFSelStatsOptionDate.Contains("Earliest Date") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "Earliest Date ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                ' Format with 'DD MMM YYYY' turns the earliest date into text with
                                ' a two-digit day, an abbreviated month name and a four-digit
                                ' year. The single quotes delimit the pattern inside the SQL.
                                selQueryDate = selQueryDate & "format(MIN([" & gCFStatsFldsDate.Item(j) & "]),'DD MMM YYYY')"
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'End
                    If gCFSelStatsOptionDate.Contains("Latest Date") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "Latest Date ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                ' The same formatting is used for the latest date. An all-blank
                                ' column gives Null, which shows as "NULL".
                                selQueryDate = selQueryDate & "format(MAX([" & gCFStatsFldsDate.Item(j) & "]),'DD MMM YYYY')"
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'January
                    If gCFSelStatsOptionDate.Contains("January") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "January ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                ' MONTH() ignores the year, so January dates from every year are
                                ' counted. Null dates give a Null month and do not match. The
                                ' blocks that follow repeat this with month numbers 2 to 12.
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 1 "
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'February
                    If gCFSelStatsOptionDate.Contains("February") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "February ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 2 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'March
                    If gCFSelStatsOptionDate.Contains("March") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "March ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 3 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'April
                    If gCFSelStatsOptionDate.Contains("April") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "April ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 4 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'May
                    If gCFSelStatsOptionDate.Contains("May") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "May ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 5 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'June
                    If gCFSelStatsOptionDate.Contains("June") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "June ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 6 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'July
                    If gCFSelStatsOptionDate.Contains("July") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "July ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 7 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'August
                    If gCFSelStatsOptionDate.Contains("August") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "August ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 8 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'September
                    If gCFSelStatsOptionDate.Contains("September") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "September ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 9 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'October
                    If gCFSelStatsOptionDate.Contains("October") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "October ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 10 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    'November
                    If gCFSelStatsOptionDate.Contains("November") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "November ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 11 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try
                ' December is the last month block. Each month row is added only when its name is
                ' among the selected date options, so the position of any later row depends on how
                ' many months were chosen.
                Try
                    'December
                    If gCFSelStatsOptionDate.Contains("December") = True Then
                        Dim row As New DataGridViewRow
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = "December ==>>"
                        row.Cells.Add(cell)
                        If gCFStatsFldsDate.Count = 0 Then
                        Else
                            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                                selQueryDate = "SELECT "
                                selQueryDate = selQueryDate & "COUNT(*) "
                                selQueryDate = selQueryDate & " FROM [" & tabname & "] where MONTH([" & gCFStatsFldsDate.Item(j) & "]) = 12 "
                                Dim curRowIndex As Integer = Me.DataGridViewNumStat.Rows.Count
                                command = New OleDb.OleDbCommand(selQueryDate, connection)
                                reader = command.ExecuteReader
                                While reader.Read()
                                    cell = New DataGridViewTextBoxCell
                                    cell.Value = reader(0).ToString
                                    If cell.Value = Nothing Then
                                        cell.Value = "NULL"
                                    End If
                                    row.Cells.Add(cell)
                                End While
                                reader.Close()
                                command.Cancel()
                            Next
                            DataGridViewDateStat.Rows.Add(row)
                        End If
                    End If
                Catch ex As Exception
                End Try

            End If
            ' The connection is closed here on success; the Catch below closes it on failure.
            connection.Close()
            ' Autosizing runs before the fixed widths of the later styling pass, which override
            ' the widths of the marked columns.
            DataGridViewCharStat.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)
            DataGridViewCharStat.AutoResizeRows(System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells)
            DataGridViewDateStat.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)
            DataGridViewDateStat.AutoResizeRows(System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells)
            DataGridViewNumStat.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)
            DataGridViewNumStat.AutoResizeRows(System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells)
            'Set width
            Try
                ' GetPreferredWidth only returns a width and its result is not used, so the
                ' MinimumWidth set on the previous line is what takes effect.
                DataGridViewNumStat.Columns("STATISTICS").MinimumWidth = 100
                DataGridViewNumStat.Columns("STATISTICS").GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            Catch ex As Exception
            End Try
            Try
                DataGridViewCharStat.Columns("STATISTICS").MinimumWidth = 150
                DataGridViewCharStat.Columns("STATISTICS").GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            Catch ex As Exception
            End Try
            Try
                DataGridViewDateStat.Columns("STATISTICS").MinimumWidth = 100
                DataGridViewDateStat.Columns("STATISTICS").GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            Catch ex As Exception
            End Try
            Try
                ' In all three grids the label column is left-aligned and the result columns are
                ' right-aligned.
                For Each col1 As DataGridViewColumn In Me.DataGridViewNumStat.Columns
                    Try
                        If col1.Index = 0 Then
                            col1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Else
                            col1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                    Catch ex As Exception
                    End Try
                Next col1
                For Each col1 As DataGridViewColumn In Me.DataGridViewDateStat.Columns
                    Try
                        If col1.Index = 0 Then
                            col1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Else
                            col1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                    Catch ex As Exception
                    End Try
                Next col1
                For Each col1 As DataGridViewColumn In Me.DataGridViewCharStat.Columns
                    Try
                        If col1.Index = 0 Then
                            col1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Else
                            col1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                    Catch ex As Exception
                    End Try
                Next col1
            Catch ex As Exception
            End Try
        Catch ex As Exception
            connection.Close()
        End Try

        Try
            ' First colouring pass: in rows marked "==>>", each non-"0" cell turns LightSteelBlue.
            ' Column 0 is visited first, which colours the label too, but the label is set back to
            ' white on every later column, so it ends white.
            For Each col As DataGridViewColumn In DataGridViewNumStat.Columns
                For Each r As DataGridViewRow In DataGridViewNumStat.Rows
                    Try
                        ' A row whose first cell has no value, such as the new-row line, throws on
                        ' ToString and is skipped by the Catch.
                        If DataGridViewNumStat.Item(0, r.Index).Value.ToString.Contains("==>>") Then
                            DataGridViewNumStat.Item(0, r.Index).Style.BackColor = Color.White
                            If DataGridViewNumStat.Item(col.Index, r.Index).Value.ToString = "0" Then
                            Else
                                DataGridViewNumStat.Item(col.Index, r.Index).Style.backcolor = Color.LightSteelBlue
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next r
            Next col
            For Each col As DataGridViewColumn In DataGridViewCharStat.Columns
                For Each r As DataGridViewRow In DataGridViewCharStat.Rows
                    Try
                        If DataGridViewCharStat.Item(0, r.Index).Value.ToString.Contains("==>>") Then
                            DataGridViewCharStat.Item(0, r.Index).Style.BackColor = Color.White
                            If DataGridViewCharStat.Item(col.Index, r.Index).Value.ToString = "0" Then
                            Else
                                DataGridViewCharStat.Item(col.Index, r.Index).Style.backcolor = Color.LightSteelBlue
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next r
            Next col
            For Each col As DataGridViewColumn In DataGridViewDateStat.Columns
                For Each r As DataGridViewRow In DataGridViewDateStat.Rows
                    Try
                        If DataGridViewDateStat.Item(0, r.Index).Value.ToString.Contains("==>>") Then
                            DataGridViewDateStat.Item(0, r.Index).Style.BackColor = Color.White
                            If DataGridViewDateStat.Item(col.Index, r.Index).Value.ToString = "0" Then
                            Else
                                DataGridViewDateStat.Item(col.Index, r.Index).Style.backcolor = Color.LightSteelBlue
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next r
            Next col
        Catch ex As Exception
        End Try
        ' EndEdit commits any cell still being edited before rows are hidden and restyled.
        DataGridViewNumStat.EndEdit()
        DataGridViewDateStat.EndEdit()
        DataGridViewCharStat.EndEdit()

        Try
        ' Rows are hidden by fixed position, so each index must match the order in which rows
        ' ended up in the grid. An index past the last row throws, and the Catch then skips the
        ' remaining flags of that grid.
        If Not gStatNumTotRows Then DataGridViewNumStat.Rows(0).Visible = False

        If Not gStatNumAvgPos Then DataGridViewNumStat.Rows(1).Visible = False
        If Not gStatNumNOOfNeg Then DataGridViewNumStat.Rows(2).Visible = False
        If Not gStatNumNOOfPos Then DataGridViewNumStat.Rows(3).Visible = False

        If Not gStatNumSumNeg Then DataGridViewNumStat.Rows(4).Visible = False
        If Not gStatNumAVGNeg Then DataGridViewNumStat.Rows(5).Visible = False
        If Not gStatNumNoOfZero Then DataGridViewNumStat.Rows(6).Visible = False
        If Not gStatNumRecMax Then DataGridViewNumStat.Rows(7).Visible = False

        If Not gStatNumRecMIN Then DataGridViewNumStat.Rows(8).Visible = False
        If Not gStatNumNet Then DataGridViewNumStat.Rows(9).Visible = False
        If Not gStatNumAbs Then DataGridViewNumStat.Rows(10).Visible = False
        If Not gStatNumRange Then DataGridViewNumStat.Rows(11).Visible = False
        If Not gStatNumVar Then DataGridViewNumStat.Rows(12).Visible = False
        If Not gStatNumMax Then DataGridViewNumStat.Rows(13).Visible = False
        If Not gStatNumMin Then DataGridViewNumStat.Rows(14).Visible = False
        If Not gStatNumNoOfNull Then DataGridViewNumStat.Rows(15).Visible = False
        If Not gStatNumSum Then DataGridViewNumStat.Rows(16).Visible = False
        Catch ex As Exception
        End Try

        Try
        ' The date grid uses the same positional hiding, covering rows 0 to 17.
        If Not gStatDateTot Then DataGridViewDateStat.Rows(0).Visible = False
        If Not gStatDateJan Then DataGridViewDateStat.Rows(1).Visible = False
        If Not gStatDateFeb Then DataGridViewDateStat.Rows(2).Visible = False
        If Not gStatDateMar Then DataGridViewDateStat.Rows(3).Visible = False
        If Not gStatDateApr Then DataGridViewDateStat.Rows(4).Visible = False
        If Not gStatDateMay Then DataGridViewDateStat.Rows(5).Visible = False
        If Not gStatDateJune Then DataGridViewDateStat.Rows(6).Visible = False
        If Not gStatDateJuly Then DataGridViewDateStat.Rows(7).Visible = False
        If Not gStatDateAug Then DataGridViewDateStat.Rows(8).Visible = False
        If Not gStatDateSep Then DataGridViewDateStat.Rows(9).Visible = False
        If Not gStatDateOct Then DataGridViewDateStat.Rows(10).Visible = False
        If Not gStatDateNov Then DataGridViewDateStat.Rows(11).Visible = False
        If Not gStatDateDec Then DataGridViewDateStat.Rows(12).Visible = False
        If Not gStatDateNoOfNull Then DataGridViewDateStat.Rows(13).Visible = False
        If Not gStatDateLatest Then DataGridViewDateStat.Rows(14).Visible = False
        If Not gStatDateRecEarl Then DataGridViewDateStat.Rows(15).Visible = False
        If Not gStatDateRecLate Then DataGridViewDateStat.Rows(16).Visible = False
        If Not gStatDateEarl Then DataGridViewDateStat.Rows(17).Visible = False
        Catch ex As Exception
        End Try

        Try
        ' In the character grid, only the first four rows are controlled by flags.
        If Not gStatCharTot Then DataGridViewCharStat.Rows(0).Visible = False
        If Not gStatCharStart Then DataGridViewCharStat.Rows(1).Visible = False
        If Not gStatCharNoOfNull Then DataGridViewCharStat.Rows(2).Visible = False
        If Not gStatCharEnd Then DataGridViewCharStat.Rows(3).Visible = False
        Catch ex As Exception
        End Try

        ' Freezing column 0 keeps the statistic labels visible while scrolling across many field
        ' columns.
        DataGridViewNumStat.Columns(0).Frozen = True
        DataGridViewDateStat.Columns(0).Frozen = True
        DataGridViewCharStat.Columns(0).Frozen = True
        Try
            For Each col As DataGridViewColumn In DataGridViewNumStat.Columns
                ' DoEvents lets the form repaint and handle messages while these loops visit every
                ' cell.
                System.Windows.Forms.Application.DoEvents()
                For Each r As DataGridViewRow In DataGridViewNumStat.Rows
                    Try
                        If DataGridViewNumStat.Item(0, r.Index).Value.ToString.Contains("==>>") Then
                            ' Second colouring pass: marked rows get fixed widths, 225 for the
                            ' label column and 200 for each visited column, and non-"0" cells turn
                            ' LightBlue, replacing the colour from the first pass.
                            DataGridViewNumStat.Columns(0).Width = 225
                            DataGridViewNumStat.Columns.Item(col.Index).Width = 200
                            DataGridViewNumStat.Item(0, r.Index).Style.BackColor = Color.White
                            If DataGridViewNumStat.Item(col.Index, r.Index).Value.ToString = "0" Then
                            Else
                                DataGridViewNumStat.Item(col.Index, r.Index).Style.backcolor = Color.LightBlue
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next r
            Next col
        Catch ex As Exception
        End Try
        Try
            For Each col As DataGridViewColumn In DataGridViewCharStat.Columns
                System.Windows.Forms.Application.DoEvents()
                For Each r As DataGridViewRow In DataGridViewCharStat.Rows
                    System.Windows.Forms.Application.DoEvents()
                    Try
                        If DataGridViewCharStat.Item(0, r.Index).Value.ToString.Contains("==>>") Then
                            DataGridViewCharStat.Columns(0).Width = 225
                            DataGridViewCharStat.Columns.Item(col.Index).Width = 200
                            DataGridViewCharStat.Item(0, r.Index).Style.BackColor = Color.White
                            If DataGridViewCharStat.Item(col.Index, r.Index).Value.ToString = "0" Then
                            Else
                                DataGridViewCharStat.Item(col.Index, r.Index).Style.backcolor = Color.LightBlue
                            End If

                        End If
                    Catch ex As Exception
                    End Try
                Next r
            Next col
            ' From row 4 down, any character result cell holding the text "0" is set back to
            ' white, which undoes the highlight for zero counts.
            For row As Integer = 4 To CInt(DataGridViewCharStat.RowCount - 1)
                For col As Integer = 1 To CInt(DataGridViewCharStat.Columns.Count - 1)

                    If DataGridViewCharStat.Rows(row).Cells(col).Value = "0" Then
                        DataGridViewCharStat.Item(col, row).Style.BackColor = Color.White
                    End If
                Next col
            Next row
        Catch err As Exception
            ' Errors here are written to the console and do not stop the remaining styling.
            Console.WriteLine(err.Message)
        End Try

        Try
            For Each col As DataGridViewColumn In DataGridViewDateStat.Columns
                System.Windows.Forms.Application.DoEvents()
                For Each r As DataGridViewRow In DataGridViewDateStat.Rows
                    System.Windows.Forms.Application.DoEvents()
                    Try
                        If DataGridViewDateStat.Item(0, r.Index).Value.ToString.Contains("==>>") Then
                            DataGridViewDateStat.Columns(0).Width = 225
                            DataGridViewDateStat.Columns.Item(col.Index).Width = 200
                            DataGridViewDateStat.Item(0, r.Index).Style.BackColor = Color.White
                            If DataGridViewDateStat.Item(col.Index, r.Index).Value.ToString = "0" Then
                            Else
                                DataGridViewDateStat.Item(col.Index, r.Index).Style.backcolor = Color.LightBlue
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next r
            Next col
        Catch ex As Exception
        End Try
        'Process Date Field Multiple
        If gCFStatsFldsDate.Count > 0 And gCFSelStatsOptionDate.Count > 0 Then
            If Svr_sCAAT_Active = False Then
                DateStatistics_NewRows()
            End If
        End If
        Try
            If gCFSelStatsOptionDate.Contains("No. of Cells with Inconsistent Dates") Then
                'No Of Cells with Inconsistent Data
                Dim row As New DataGridViewRow
                Dim cell As New DataGridViewTextBoxCell
                ' Rows(24) must exist at this point. With fewer rows, the exception falls to the
                ' final Catch, which restores alerts and screen updating but skips the alignment
                ' below.
                Me.DataGridViewDateStat.Rows(24).Cells(0).Value = "No. of Cells with Inconsistent Date ==>>"
                Try
                    Dim SheetName As String = Nothing
                    Dim OriginNum As String = Nothing
                    Dim columnVal As Integer = 0

                    OriginNum = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Globals.ThisAddIn.Application.Worksheets(OriginNum).Select()

                    Dim tRows As Object
                    tRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    Try
                        For nnm As Integer = 0 To gCFStatsFldsDate.Count - 1
                            Dim v As String = gCFStatsFldsDate.Item(nnm).ToString()
                            Dim ColIx As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(v, Globals.ThisAddIn.Application.Sheets(OriginNum).Rows(1), 0)
                            Dim ttt As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, ColIx)
                            ' If row 2 of a date field does not hold a date, the method ends here.
                            ' Screen updating and alerts are restored, but the remaining fields,
                            ' the date column alignment and the numeric new-row setting below are
                            ' skipped.
                            If IsDate(ttt.Value) = False Then
                                EndPrb()
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                            Globals.ThisAddIn.Application.Worksheets(OriginNum).Select()
                            ' Selecting the column range from row 2 to the last used row makes
                            ' that sheet and column current; the comparison itself reads number
                            ' formats below.
                            Dim oneCell As Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, ColIx), Globals.ThisAddIn.Application.Cells(tRows, ColIx))
                            oneCell.Select()

                            Dim ActvRowNo As Integer = 0
                            Dim FormatString As String = ""
                            ActvRowNo = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            Try
                                ' Row 2's NumberFormat is the reference. A cell whose format
                                ' differs, such as "General" against a date format, counts as
                                ' inconsistent even if its value is a valid date.
                                FormatString = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, ColIx).NumberFormat
                            Catch ex As Exception
                            End Try
                            Dim getCol1 As String = Nothing
                            Dim getArrCol As String = Nothing
                            Try
                                ' Rows 3 onward are compared. Each differing cell is selected so
                                ' that Selection.Address gives its single-cell address.
                                For J As Integer = 3 To ActvRowNo
                                    Dim cArr As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ColIx)
                                    If cArr.NumberFormat = FormatString Then
                                        Continue For
                                    End If
                                    Dim tem As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ColIx)
                                    tem.Select()
                                    getCol1 = getCol1 & Globals.ThisAddIn.Application.Selection.Address & ","
                                Next
                                ' With no differing cells getCol1 is Nothing, and each following
                                ' step throws into its empty Catch. cellCount then stays 0 and the
                                ' cell shows "NULL".
                                getCol1 = getCol1.TrimEnd(","c)
                            Catch ex As Exception
                            End Try
                            Dim sz1() As String = Nothing
                            Dim rowdiff1 As Integer = 0
                            Try
                                sz1 = getCol1.Split(","c)
                            Catch ex As Exception
                            End Try
                            Try
                                For J As Integer = 0 To sz1.Length - 1
                                    getArrCol = getArrCol & sz1(J) & ":"
                                Next
                                getArrCol = getArrCol.TrimEnd(":"c)
                            Catch ex As Exception
                            End Try
                            Dim arr2() As String = Nothing
                            Try
                                arr2 = getArrCol.Split(":"c)
                            Catch ex As Exception
                            End Try
                            Dim cellCount As Integer = 0
                            Try
                                ' There is one array element per collected address: "$D$7,$D$9"
                                ' becomes "$D$7:$D$9" and splits into 2.
                                cellCount = arr2.Length
                            Catch ex As Exception
                            End Try
                            If cellCount = 0 Then
                                DataGridViewDateStat.Rows(24).Cells(nnm + 1).Value = "NULL"
                            Else
                                DataGridViewDateStat.Rows(24).Cells(nnm + 1).Value = cellCount
                            End If

                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End If
            For j As Integer = 0 To gCFStatsFldsDate.Count - 1
                Me.DataGridViewDateStat.Columns(gCFStatsFldsDate.Item(j).ToString).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next

            ' The new-row line in the numeric grid is turned off at the end, so that grid shows
            ' only computed rows.
            DataGridViewNumStat.AllowUserToAddRows = False
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' Alerts and screen updating are restored on the error path too.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

End Class
