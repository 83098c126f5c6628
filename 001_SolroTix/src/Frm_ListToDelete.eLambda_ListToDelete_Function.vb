' Builds one Jet/ACE SELECT from the form's choices, then runs it against each listed sheet, in
' each listed workbook, that the workbook actually contains. The type radio buttons pick the date,
' character or numeric branch. Each branch checks its inputs and turns the value list into an In
' list or an OR chain. In Summary mode it also adds aggregate columns, and their percentages
' divide by totals read beforehand with a separate OLE DB query. The finished SQL and its parts go
' into shared globals (gRe… and their ALgRe… copies), and then the sheet loop swaps in each
' sheet's table name, fetches results and saves each workbook.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Threading.Thread


Partial Public Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a Jet/ACE query from the form's field type, match mode and Details/Summary choice,
    ''' and stores it and its parts in globals for the audit log. It then closes the form and
    ''' exports results for each chosen workbook and sheet. A failure that reaches the outer
    ''' handler is shown to the user, and the run stops where it failed.
    ''' </summary>
    Private Sub eLambda_ListToDelete_Function()
        ' Any exception from eLambda_ListToDelete is swallowed, so building the query goes ahead
        ' whether or not that call succeeds.
        Try
            eLambda_ListToDelete()
        Catch ex As Exception

        End Try
        ' Clears the error marks from an earlier run first, so only the marks set by this run's
        ' checks stay visible.
        ErrorProvider1.Clear()

        ' Called before any of the gRe globals are written here; gReSecFld and gRePeriodType are
        ' later appended to, not assigned.
        EmptyGlobalVariables()
        ' Counts the "Blanks" entries in whichever value list the chosen branch reads. Any count
        ' of one or more adds an IS NULL test to the queries that check it.
        Dim blankerr As Integer = 0
        ' gReMinVal1 records Details or Summary, and gReMaxVal1 records the field type. gReMaxVal1
        ' is copied into gReMaxVal once the query is built.
        If Rb_Details.Checked = True Then
            gReMinVal1 = "Details"
        ElseIf Rb_Summary.Checked = True Then
            gReMinVal1 = "Summary"
        End If
        If Rb_DateType.Checked = True Then
            gReMaxVal1 = "Date"
        ElseIf Rb_CharacterType.Checked = True Then
            gReMaxVal1 = "Character"
        ElseIf Rb_NumericType.Checked = True Then
            gReMaxVal1 = "Numeric"
        End If
        Try
            Try
                ' The checked output fields, in list order. Details queries select exactly these
                ' columns, wrapped in brackets.
                gRESelFld_ToDis = New ArrayList
                For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString())
                    End If
                Next
                ' At least one output field is required. The form is shown again and the cursor
                ' reset, because the method returns before the form closes.
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' Stored later as gReRngFrom, so the audit values record this run as a find.
            List_To_Delete = "List_Find"

            ' Every assignment to sql below sits inside a Svr_sCAAT_Active = False test, so when
            ' that flag is True, sql stays Nothing and gREQryStr receives Nothing.
            Dim sql As String = Nothing
            If Rb_DateType.Checked = True Then

                gReMinVal = "DateType"
                Dim sql2 As String = Nothing
                ' Holds the chosen day names. The holiday Details query compares each name against
                ' a Switch over weekday().
                Dim sql3 As New ArrayList
                ' With no date field picked, the run stops with an error mark beside the combo box
                ' and no message box.
                If Cbo_DateField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_DateField, "Select Date Field")
                    Exit Sub
                Else
                    ' Summary needs at least one checked numeric field, because the aggregate
                    ' columns come from those fields.
                    If Rb_Summary.Checked Then
                        If lstSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstSelFlds, "Select a Numeric Field")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    ' The field name is wrapped in brackets so names with spaces work in SQL; a
                    ' field named Inv Date becomes [Inv Date].
                    gReFirstFld = "[" & Cbo_DateField.SelectedItem & "]"
                End If

                ' List-of-dates mode: every non-Blanks entry becomes a CDATE('...') literal in an
                ' In list.
                If Rb_DateListOfDates.Checked = True Then
                    If ListBox1.Items.Count = 0 Then
                        MessageBox.Show("Please Provide the dates.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                    For i As Integer = 0 To ListBox1.Items.Count - 1
                        ' "Blanks" is a marker, not a date. It is only counted, and in the date
                        ' branch the list-of-dates queries read the count to add an IS NULL test.
                        If ListBox1.Items.Item(i).ToString() = "Blanks" Then
                            blankerr += 1
                        Else
                            ' Single quotes inside an entry are doubled so the literal stays
                            ' closed. Two entries a and b give " CDATE('a'), CDATE('b')" once the
                            ' final comma is trimmed.
                            If Svr_sCAAT_Active = False Then
                                sql2 = sql2 & " CDATE('" & ListBox1.Items.Item(i).ToString().Replace("'", "''") & "')" & ","
                            End If
                        End If
                    Next
                    ' If every entry is "Blanks", sql2 is still Nothing, so Null stands in for
                    ' the list and only the IS NULL test can match.
                    If sql2 Is Nothing Then
                        sql2 = "Null"
                    Else
                        sql2 = sql2.TrimEnd(",")
                    End If

                ElseIf Rb_DateHolidayList.Checked = True Then
                    ' Holiday mode needs at least one weekday ticked, since the WHERE clause is
                    ' built only from the ticked days.
                    If Chk_Date_Monday.Checked = False And Chk_Date_Tuesday.Checked = False And Chk_Date_Wednesday.Checked = False And Chk_Date_Thursday.Checked = False And Chk_Date_Friday.Checked = False And Chk_Date_Saturday.Checked = False And Chk_Date_Sunday.Checked = False Then
                        MessageBox.Show("Please Select the Day to Perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                    ' weekday() with its default first day counts Sunday as 1 through Saturday as
                    ' 7, so Monday is 2. Each ticked day adds one test followed by " or ".
                    If Svr_sCAAT_Active = False Then
                        If Chk_Date_Monday.Checked = True Then
                            sql2 = sql2 & "weekday(" & gReFirstFld & ")=2 or "
                            sql3.Add("Monday")
                        End If
                        If Chk_Date_Tuesday.Checked = True Then
                            sql2 = sql2 & "weekday(" & gReFirstFld & ")=3 or "
                            sql3.Add("Tuesday")
                        End If
                        If Chk_Date_Wednesday.Checked = True Then
                            sql2 = sql2 & "weekday(" & gReFirstFld & ")=4 or "
                            sql3.Add("Wednesday")
                        End If
                        If Chk_Date_Thursday.Checked = True Then
                            sql2 = sql2 & "weekday(" & gReFirstFld & ")=5 or "
                            sql3.Add("Thursday")
                        End If
                        If Chk_Date_Friday.Checked = True Then
                            sql2 = sql2 & "weekday(" & gReFirstFld & ")=6 or "
                            sql3.Add("Friday")
                        End If
                        If Chk_Date_Saturday.Checked = True Then
                            sql2 = sql2 & "weekday(" & gReFirstFld & ")=7 or "
                            sql3.Add("Saturday")
                        End If
                        If Chk_Date_Sunday.Checked = True Then
                            sql2 = sql2 & "weekday(" & gReFirstFld & ")=1 or "
                            sql3.Add("Sunday")
                        End If
                    End If
                    ' The three trims remove the final " or ". Ticking Monday and Friday leaves
                    ' "weekday([D])=2 or weekday([D])=6". The trailing 6 stops the character
                    ' trims.
                    sql2 = sql2.TrimEnd(" ")
                    sql2 = sql2.TrimEnd("r")
                    sql2 = sql2.TrimEnd("o")
                End If

                ' Each grid row names a numeric field in cell 0. Cells 1 to 5 are the Sum, Avg,
                ' Max, Min and Count choices. The rows are read in Details mode too, so gReSecFld
                ' still lists them there.
                For Each Val As DataGridViewRow In DataGridView1.Rows
                    If Not Val.IsNewRow Then
                        ' gReSecFld becomes the inner select list of the date Summary query, for
                        ' example "[Amount],[Qty]," before the final comma is cut.
                        gReSecFld = gReSecFld & "[" & Val.Cells(0).Value & "],"
                        Dim ColumnName1 As String = Val.Cells(0).Value
                        ' Strips brackets and a leading quote to form the alias, so "[Amount]"
                        ' gives the alias names Sum_Amount and PercentageOfAmount.
                        ColumnName1 = ColumnName1.TrimStart("[")
                        ColumnName1 = ColumnName1.TrimEnd("]")
                        ColumnName1 = ColumnName1.TrimStart("'")

                        Dim total_rec_val As String = Nothing
                        Dim total_val As String = Nothing
                        If Svr_sCAAT_Active = False Then
                            Dim objConn As OleDbConnection = Nothing
                            Try
                                ' A grand total and a row count over the whole table, narrowed
                                ' only by gReActualcond. These are the denominators for the
                                ' percentage columns. tabname here is the table before the sheet
                                ' loop changes it.
                                Dim qrry = "select sum([" + Val.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                ' The demo flag reads a local Access file. Otherwise it reads the
                                ' workbook at path s as an Excel source with HDR=YES, so the first
                                ' row supplies the column names.
                                If gREeCAATDemo Then
                                    objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If
                                objConn.Open()
                                Dim objCmd As OleDbCommand

                                objCmd = New OleDbCommand(qrry, objConn)
                                objCmd.CommandType = CommandType.Text
                                Dim dr As OleDbDataReader
                                dr = objCmd.ExecuteReader
                                Do While dr.Read
                                    ' The total is written with the invariant culture, so a sum of
                                    ' 1234.5 goes into the SQL as 1234.5 and never as "1234,5",
                                    ' which would split the column list at the comma.
                                    total_val = CDbl(dr.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                    total_rec_val = dr.Item(1)
                                Loop
                                dr.Close()
                            Catch ex As Exception

                            Finally
                                ' Disposing the connection in Finally closes it even when the read
                                ' fails.
                                If objConn IsNot Nothing Then objConn.Dispose()
                            End Try
                        End If

                        If Svr_sCAAT_Active = False Then
                            If Val.Cells(1).Value = True Then
                                ' A zero total would divide by zero, so the percentage column is
                                ' then an empty string. Otherwise a group summing 250 out of 1000
                                ' shows 25.
                                If (total_val = 0) Or (total_val = "0") Then
                                    gRePeriodType = gRePeriodType & "(Sum([" & Val.Cells(0).Value & "])) As [Sum_" & ColumnName1 & "],'' As [PercentageOf" & ColumnName1 & "],"
                                Else
                                    gRePeriodType = gRePeriodType & "(Sum([" & Val.Cells(0).Value & "])) As [Sum_" & ColumnName1 & "],((Sum([" & Val.Cells(0).Value & "]))/" & total_val & ")*100 As [PercentageOf" & ColumnName1 & "],"
                                End If
                            End If
                            If Val.Cells(2).Value = True Then
                                gRePeriodType = gRePeriodType & "(Avg([" & Val.Cells(0).Value & "])) As [Avg_" & ColumnName1 & "],"
                            End If
                            If Val.Cells(3).Value = True Then
                                gRePeriodType = gRePeriodType & "(Max([" & Val.Cells(0).Value & "])) As [Max_" & ColumnName1 & "],"
                            End If
                            If Val.Cells(4).Value = True Then
                                gRePeriodType = gRePeriodType & "(Min([" & Val.Cells(0).Value & "])) As [Min_" & ColumnName1 & "],"
                            End If
                            If Val.Cells(5).Value = True Then
                                ' Count over IsNull(...) counts every row of the group, because
                                ' IsNull yields True or False and never Null. The percentage
                                ' divides by the table's row count, so 30 rows out of 120 gives
                                ' 25.
                                ' Without a row count the percentage column is left empty.
                                If String.IsNullOrEmpty(total_rec_val) Then
                                    gRePeriodType = gRePeriodType & "(Count(isnull([" & Val.Cells(0).Value & "]))) As [Count_" & ColumnName1 & "],'' As [PercentageOfCount_" & ColumnName1 & "],"
                                Else
                                    gRePeriodType = gRePeriodType & "(Count(isnull([" & Val.Cells(0).Value & "]))) As [Count_" & ColumnName1 & "], ((Count(isnull([" & Val.Cells(0).Value & "])))/" & total_rec_val & ")*100 As [PercentageOfCount_" & ColumnName1 & "],"
                                End If
                            End If
                        End If
                    End If
                Next
                ' Cuts the trailing comma. The Try covers an empty or unset string, where
                ' Substring would throw, and then leaves the value unchanged.
                Try
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                Catch ex As Exception

                End Try
                Try
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                Catch ex As Exception

                End Try

                If Svr_sCAAT_Active = False Then
                    If Rb_DateListOfDates.Checked = True Then
                        ' gReIncrVal names the grouping unit of the date result, Day or WeekDay,
                        ' and is copied to the audit values.
                        gReIncrVal = "Day"
                        If Rb_Summary.Checked = True Then
                            If blankerr >= 1 Then
                                ' datediff('y',0,field) counts whole days from day zero, so every
                                ' time on the same day falls into one group, and dateadd turns the
                                ' count back into that date. A Null date gives a Null offset,
                                ' which shows as an empty Day.
                                sql = "SELECT iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType & " FROM (  SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "  FROM [" & tabname & "] where " & gReFirstFld & " in (" & sql2 & ") or " & gReFirstFld & " IS NULL) x  GROUP BY MonthOffset ORDER BY MonthOffset "
                            Else
                                sql = "SELECT iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType & " FROM (  SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "  FROM [" & tabname & "] where " & gReFirstFld & " in (" & sql2 & ")) x  GROUP BY MonthOffset ORDER BY MonthOffset "
                            End If

                        ElseIf Rb_Details.Checked = True Then
                            ' Details mode drops the aggregate list and selects the checked output
                            ' fields instead, for example "[Name],[Amount]".
                            gRePeriodType = Nothing
                            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis.Item(i).ToString & "]" & ","
                            Next
                            gRePeriodType = gRePeriodType.TrimEnd(",")
                            sql = "Select " & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " in (" & sql2 & ")"
                            ' A Blanks entry widens the filter so that rows with an empty date
                            ' field also match.
                            If blankerr >= 1 Then sql = sql & " or " & gReFirstFld & " IS NULL"
                        End If
                    ElseIf Rb_DateHolidayList.Checked = True Then
                        gReIncrVal = "WeekDay"
                        If Rb_Summary.Checked = True Then
                            ' Groups by weekday number, and Switch turns that number into a day
                            ' name for the Day column. The filter is the weekday OR chain built
                            ' above.
                            sql = "select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gRePeriodType & " from [" & tabname & "] where " & sql2 & "  group by (weekday(" & gReFirstFld & ")) "
                        ElseIf Rb_Details.Checked = True Then
                            gRePeriodType = Nothing
                            ' sql2 is rebuilt from the day names, so the Details filter compares
                            ' the Switch result with each ticked name instead of with weekday
                            ' numbers.
                            sql2 = Nothing
                            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis.Item(i).ToString & "]" & ","
                            Next
                            gRePeriodType = gRePeriodType.TrimEnd(",")
                            For j As Integer = 0 To sql3.Count - 1
                                sql2 = sql2 & "Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') = '" & sql3.Item(j).ToString & "' Or "
                            Next
                            ' These trims strip the final " Or " whole: the space, then the r, the
                            ' O and the space before it. The first trim set uses lowercase "or"
                            ' and this one uses "Or", so the case of each trimmed letter matters.
                            sql2 = sql2.TrimEnd(" ")
                            sql2 = sql2.TrimEnd("r")
                            sql2 = sql2.TrimEnd("O")
                            sql2 = sql2.TrimEnd(" ")
                            sql = "Select " & gRePeriodType & " from [" & tabname & "] where " & sql2 & ""
                        End If
                    End If
                End If
            ElseIf Rb_CharacterType.Checked = True Then
                Dim sql2 As String = Nothing
                ' The character branch follows the same checks as the date branch, with its own
                ' combo box, checked list and value list.
                If Cbo_CharacterField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_CharacterField, "Select Character Field")
                    Exit Sub
                Else
                    If Rb_Summary.Checked Then
                        If lstCharSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstCharSelFlds, "Select a Numeric Field")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    gReFirstFld = "[" & Cbo_CharacterField.SelectedItem & "]"
                End If

                If ListBox2.Items.Count = 0 Then
                    MessageBox.Show("Please Provide the Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = DialogResult.None
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                For i As Integer = 0 To ListBox2.Items.Count - 1
                    If ListBox2.Items.Item(i).ToString() = "Blanks" Then
                        blankerr += 1
                    Else
                        ' Entire match builds an In list of quoted strings. Cell contains builds
                        ' an OR chain of Like tests that puts % on both sides, the wildcard used
                        ' through OLE DB.
                        If Rb_EntireMatch.Checked = True Then
                            sql2 = sql2 & " ('" & ListBox2.Items.Item(i).ToString().Replace("'", "''") & "'),"
                        ElseIf Rb_CellContains.Checked = True Then
                            sql2 = sql2 & gReFirstFld & " Like ('%" & ListBox2.Items.Item(i).ToString().Replace("'", "''") & "%') OR "
                        End If
                    End If
                Next
                ' If every entry was Blanks, Null stands in. It yields no In-list matches, and as
                ' a bare Like filter it matches nothing, so only an IS NULL test can return rows.
                If sql2 Is Nothing Then sql2 = "Null"
                If Rb_EntireMatch.Checked = True Then
                    sql2 = sql2.TrimEnd(",")
                ElseIf Rb_CellContains.Checked = True Then
                    ' Strips the final " OR " of the Like chain. "Null" ends in l and is left as
                    ' it is.
                    sql2 = sql2.TrimEnd(" ")
                    sql2 = sql2.TrimEnd("R")
                    sql2 = sql2.TrimEnd("O")
                    sql2 = sql2.TrimEnd(" ")
                End If
                ' The bracketed output field list for Details mode, built from the fields checked
                ' at the start.
                Dim selflds As String = Nothing
                For j As Integer = 0 To gRESelFld_ToDis.Count - 1
                    selflds = selflds & "[" & gRESelFld_ToDis.Item(j).ToString & "]" & ","
                Next
                selflds = selflds.TrimEnd(",")
                If Rb_Summary.Checked Then

                    ' Summary mode reads DataGridView2 the same way the date branch reads
                    ' DataGridView1: totals query first, then the aggregate columns chosen in
                    ' cells 1 to 5.
                    For Each Val As DataGridViewRow In DataGridView2.Rows
                        If Not Val.IsNewRow Then
                            gReSecFld = gReSecFld & "[" & Val.Cells(0).Value & "],"
                            Dim ColumnName1 As String = Val.Cells(0).Value
                            ColumnName1 = ColumnName1.TrimStart("[")
                            ColumnName1 = ColumnName1.TrimEnd("]")
                            ColumnName1 = ColumnName1.TrimStart("'")
                            Dim total_val As String = Nothing
                            Dim total_rec_val As String = Nothing
                            Dim objConn As OleDbConnection = Nothing
                            Try
                                If Svr_sCAAT_Active = False Then
                                    ' Same grand total and row count query as in the date branch,
                                    ' here for the character branch's grid fields.
                                    Dim qrry = "select sum([" + Val.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                    If gREeCAATDemo Then
                                        objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                    Else
                                        objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    End If
                                    objConn.Open()
                                    Dim objCmd As OleDbCommand

                                    objCmd = New OleDbCommand(qrry, objConn)
                                    objCmd.CommandType = CommandType.Text
                                    Dim dr As OleDbDataReader
                                    dr = objCmd.ExecuteReader
                                    Do While dr.Read
                                        total_val = CDbl(dr.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                        total_rec_val = dr.Item(1)
                                    Loop
                                    dr.Close()
                                End If

                            Catch ex As Exception

                            Finally
                                If objConn IsNot Nothing Then objConn.Dispose()
                            End Try
                            ' The percentage columns follow the same zero and missing total
                            ' fallbacks as the date branch.
                            If Svr_sCAAT_Active = False Then
                                If Val.Cells(1).Value = True Then
                                    If (total_val = 0) Or (total_val = "0") Then
                                        gRePeriodType = gRePeriodType & "(Sum([" & Val.Cells(0).Value & "])) As [Sum_" & ColumnName1 & "],'' As [PercentageOf" & ColumnName1 & "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Sum([" & Val.Cells(0).Value & "])) As [Sum_" & ColumnName1 & "],((Sum([" & Val.Cells(0).Value & "]))/" & total_val & ")*100 As [PercentageOf" & ColumnName1 & "],"
                                    End If
                                End If
                                If Val.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Avg([" & Val.Cells(0).Value & "])) As [Avg_" & ColumnName1 & "],"
                                End If
                                If Val.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Max([" & Val.Cells(0).Value & "])) As [Max_" & ColumnName1 & "],"
                                End If
                                If Val.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Min([" & Val.Cells(0).Value & "])) As [Min_" & ColumnName1 & "],"
                                End If
                                If Val.Cells(5).Value = True Then
                                    If String.IsNullOrEmpty(total_rec_val) Then
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & Val.Cells(0).Value & "]))) As [Count_" & ColumnName1 & "],'' As [PercentageOfCount_" & ColumnName1 & "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & Val.Cells(0).Value & "]))) As [Count_" & ColumnName1 & "], ((Count(isnull([" & Val.Cells(0).Value & "])))/" & total_rec_val & ")*100 As [PercentageOfCount_" & ColumnName1 & "],"
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' Unlike the date branch, these trims have no Try, so an empty string here
                    ' throws and the outer handler shows the message.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                    If Svr_sCAAT_Active = False Then
                        If Rb_EntireMatch.Checked = True Then
                            ' Groups by the character field itself, so each matched value gets one
                            ' row of aggregates. These Summary queries leave out the IS NULL test,
                            ' so Blanks changes only the Details results.
                            sql = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " In (" & sql2 & ") group by " & gReFirstFld & " "
                        ElseIf Rb_CellContains.Checked = True Then
                            sql = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & sql2 & " group by " & gReFirstFld & " "
                        End If
                    End If
                ElseIf Rb_Details.Checked Then
                    If Svr_sCAAT_Active = False Then
                        ' In Details mode a Blanks entry appends "IS NULL" to either filter form.
                        If blankerr >= 1 Then
                            If Rb_EntireMatch.Checked = True Then
                                sql = " SELECT " & selflds & " from [" & tabname & "] where " & gReFirstFld & " In (" & sql2 & ") or " & gReFirstFld & " IS NULL"
                            ElseIf Rb_CellContains.Checked = True Then
                                sql = " SELECT " & selflds & " from [" & tabname & "] where " & sql2 & " Or " & gReFirstFld & " IS NULL"
                            End If
                        Else
                            If Rb_EntireMatch.Checked = True Then
                                sql = " SELECT " & selflds & " from [" & tabname & "] where " & gReFirstFld & " In (" & sql2 & ")"
                            ElseIf Rb_CellContains.Checked = True Then
                                sql = " SELECT " & selflds & " from [" & tabname & "] where " & sql2 & ""
                            End If
                        End If
                    End If
                End If
            ElseIf Rb_NumericType.Checked = True Then
                Dim sql2 As String = Nothing
                ' The numeric branch mirrors the character branch, using combo box, list, grid and
                ' match buttons with the suffix 1.
                If Cbo_NumericField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_NumericField, "Select Numeric Field")
                    Exit Sub
                Else
                    If Rb_Summary.Checked Then
                        If lstNumSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstNumSelFlds, "Select a Numeric Field")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    gReFirstFld = "[" & Cbo_NumericField.SelectedItem & "]"
                End If

                If ListBox3.Items.Count = 0 Then
                    MessageBox.Show("Please Provide the Numeric Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = DialogResult.None
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                For i As Integer = 0 To ListBox3.Items.Count - 1
                    If ListBox3.Items.Item(i).ToString() = "Blanks" Then
                        blankerr += 1
                    Else
                        ' Entire match puts each value into the In list unquoted, so entries 5 and
                        ' 7.5 give "In ( (5), (7.5))". Cell contains matches the digits as text
                        ' with Like.
                        If Rb_EntireMatch1.Checked = True Then
                            sql2 = sql2 & " (" & ListBox3.Items.Item(i).ToString() & "),"
                        ElseIf Rb_CellContains1.Checked = True Then
                            sql2 = sql2 & gReFirstFld & " Like ('%" & ListBox3.Items.Item(i).ToString().Replace("'", "''") & "%') OR "
                        End If
                    End If
                Next
                ' An all-Blanks list leaves Null as the filter value, as in the character branch.
                If sql2 Is Nothing Then sql2 = "Null"
                If Rb_EntireMatch1.Checked = True Then
                    sql2 = sql2.TrimEnd(",")
                ElseIf Rb_CellContains1.Checked = True Then
                    sql2 = sql2.TrimEnd(" ")
                    sql2 = sql2.TrimEnd("R")
                    sql2 = sql2.TrimEnd("O")
                    sql2 = sql2.TrimEnd(" ")
                End If
                Dim selflds As String = Nothing
                For j As Integer = 0 To gRESelFld_ToDis.Count - 1
                    selflds = selflds & "[" & gRESelFld_ToDis.Item(j).ToString & "]" & ","
                Next
                selflds = selflds.TrimEnd(",")
                If Rb_Summary.Checked Then

                    ' Reads DataGridView3 in the same way as the other branches' summary grids.
                    For Each Val As DataGridViewRow In DataGridView3.Rows
                        If Not Val.IsNewRow Then
                            gReSecFld = gReSecFld & "[" & Val.Cells(0).Value & "],"
                            Dim ColumnName1 As String = Val.Cells(0).Value
                            ColumnName1 = ColumnName1.TrimStart("[")
                            ColumnName1 = ColumnName1.TrimEnd("]")
                            ColumnName1 = ColumnName1.TrimStart("'")

                            Dim total_val As String = Nothing
                            Dim total_rec_val As String = Nothing
                            Dim objConn As OleDbConnection = Nothing
                            Try
                                If Svr_sCAAT_Active = False Then
                                    ' Same totals query as in the other branches, built from the
                                    ' numeric branch's grid fields.
                                    Dim qrry = "select sum([" + Val.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                    If gREeCAATDemo Then
                                        objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                    Else
                                        objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    End If
                                    objConn.Open()
                                    Dim objCmd As OleDbCommand

                                    objCmd = New OleDbCommand(qrry, objConn)
                                    objCmd.CommandType = CommandType.Text
                                    Dim dr As OleDbDataReader
                                    dr = objCmd.ExecuteReader
                                    Do While dr.Read
                                        total_val = CDbl(dr.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                        total_rec_val = dr.Item(1)
                                    Loop
                                    dr.Close()
                                End If
                            Catch ex As Exception

                            Finally
                                If objConn IsNot Nothing Then objConn.Dispose()
                            End Try
                            ' Same aggregate and percentage rules as above; a count of 30 in a
                            ' 120-row table shows 25.
                            If Svr_sCAAT_Active = False Then
                                If Val.Cells(1).Value = True Then
                                    If (total_val = 0) Or (total_val = "0") Then
                                        gRePeriodType = gRePeriodType & "(Sum([" & Val.Cells(0).Value & "])) As [Sum_" & ColumnName1 & "],'' As [PercentageOf" & ColumnName1 & "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Sum([" & Val.Cells(0).Value & "])) As [Sum_" & ColumnName1 & "],((Sum([" & Val.Cells(0).Value & "]))/" & total_val & ")*100 As [PercentageOf" & ColumnName1 & "],"
                                    End If
                                End If
                                If Val.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Avg([" & Val.Cells(0).Value & "])) As [Avg_" & ColumnName1 & "],"
                                End If
                                If Val.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Max([" & Val.Cells(0).Value & "])) As [Max_" & ColumnName1 & "],"
                                End If
                                If Val.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Min([" & Val.Cells(0).Value & "])) As [Min_" & ColumnName1 & "],"
                                End If
                                If Val.Cells(5).Value = True Then
                                    If String.IsNullOrEmpty(total_rec_val) Then
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & Val.Cells(0).Value & "]))) As [Count_" & ColumnName1 & "],'' As [PercentageOfCount_" & ColumnName1 & "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & Val.Cells(0).Value & "]))) As [Count_" & ColumnName1 & "], ((Count(isnull([" & Val.Cells(0).Value & "])))/" & total_rec_val & ")*100 As [PercentageOfCount_" & ColumnName1 & "],"
                                    End If
                                End If
                            End If
                        End If
                    Next

                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                    If Svr_sCAAT_Active = False Then
                        If Rb_EntireMatch1.Checked = True Then
                            ' Groups by the numeric field, giving one row per matched value.
                            sql = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " In (" & sql2 & ") group by " & gReFirstFld & " "
                        ElseIf Rb_CellContains1.Checked = True Then
                            sql = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & sql2 & " group by " & gReFirstFld & " "
                        End If
                    End If
                ElseIf Rb_Details.Checked Then
                    If Svr_sCAAT_Active = False Then
                        ' Details mode adds the IS NULL test only when at least one Blanks entry
                        ' was seen.
                        If blankerr >= 1 Then
                            If Rb_EntireMatch1.Checked = True Then
                                sql = " SELECT " & selflds & " from [" & tabname & "] where " & gReFirstFld & " In (" & sql2 & ") or " & gReFirstFld & " is NULL"
                            ElseIf Rb_CellContains1.Checked = True Then
                                sql = " SELECT " & selflds & " from [" & tabname & "] where " & sql2 & " Or " & gReFirstFld & " is NULL"
                            End If
                        Else
                            If Rb_EntireMatch1.Checked = True Then
                                sql = " SELECT " & selflds & " from [" & tabname & "] where " & gReFirstFld & " In (" & sql2 & ")"
                            ElseIf Rb_CellContains1.Checked = True Then
                                sql = " SELECT " & selflds & " from [" & tabname & "] where " & sql2 & ""
                            End If
                        End If
                    End If
                End If

            End If
            ' Each sheet's pass puts its own table in place of QryTab, the one the query was built on.
            Dim QryTab As String = tabname
            ' gREQryStr first holds the query as built, and the sheet loop then replaces it for
            ' each sheet. GFName labels the function for the audit values.
            gREQryStr = sql
            GFName = "ListToDelete"
            ' Closing the form doesn't end this method. The lines below still run, reading the
            ' form's values already copied into globals.
            Me.Close()

            ' gReintFld keeps a copy of the SQL with single quotes doubled, so the text can sit
            ' inside a single-quoted literal.
            gReintFld = gREQryStr
            gReintFld = gReintFld.Replace("'", "''")
            gReMaxVal = gReMaxVal1

            ' The audit values are cleared first and then filled from the gRe globals, so each one
            ' reflects only this run.
            EmptyAuditLogVariables()

            gReRngFrom = List_To_Delete
            ALgRechkFunc = GFName
            ALgRetypofFunc = GFName
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReIncrVal = gReIncrVal
            ALgRePeriodType = gRePeriodType
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReintFld = gReintFld

            ' The results grid is emptied only when BG_TrendLine_Status is "Yes" and eCTemp is not
            ' "Yes".
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If

            ' Outer loop over the chosen workbooks. Each one is activated by its window caption so
            ' that ActiveWorkbook points to it below.
            For eWBN As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim eWorkbookName As String = eLambda_WorkbookNames(eWBN).ToString()

                Try
                    ' If activation fails, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(eWorkbookName & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try

                ' s becomes the full path of the activated workbook, so the code that runs from
                ' here on sees this workbook's path.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                ' Lists the sheet names of this workbook. If the listing fails partway, the
                ' missing sheets are later skipped.
                Dim sheets As New ArrayList
                Dim ws_lbl As Object
                Try
                    For Each ws_lbl In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        sheets.Add(ws_lbl.Name)
                    Next
                Catch ex As Exception

                End Try

                For eWSN As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim eWorksheetName As String = eLambda_WorksheetNames(eWSN).ToString()

                    ' ArrayList.Contains uses String.Equals, so this test is case-sensitive even
                    ' though Option Compare Text applies to = comparisons.
                    If sheets.Contains(eWorksheetName) Then
                    Else
                        ' A listed sheet missing from this workbook jumps to NextSheet, which
                        ' still ends the progress bar and saves the workbook.
                        GoTo NextSheet
                    End If

                    PRISAREX_PF.processThread.Show("Loading """ & eWorksheetName & """ Results...Please Wait")
                    ' OLE DB names an Excel sheet table with a trailing $, so a sheet named Data
                    ' is queried as [Data$].
                    tabname = eWorksheetName & "$"
                    ' Only the bracketed name of the table the query was built on is swapped, so
                    ' [Sheet1$] becomes [Data$]. The totals inside the percentage columns stay as
                    ' computed when the query was built.
                    gREQryStr = Replace(sql, "[" & QryTab & "]", "[" & tabname & "]")
                    PRISAREX_PF.processThread.Show("Extracting data...Please wait...")
                    Dim Results As New FrmNavigate
                    STartProgressBar()

                    With Results
                        If Svr_sCAAT_Active = False Then
                            ' When FrmResultsEarlyBinding returns True, cDs.Tables(0) holds this
                            ' sheet's rows. An empty table gets a message and the loop moves on to
                            ' the next sheet.
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    ' Alerts and screen updating are off during the load and
                                    ' export, and are turned back on after the loops end.
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    Results.LoadClassify()
                                    Results.ExportToExcel()
                                End If
                            Else
                                ' Exit Sub leaves the method here, past the closing lines, so
                                ' alerts and screen updating are turned back on first.
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                        End If
                    End With

NextSheet:
                    EndProgressBar()

                    ' Saves after each sheet, whether it was exported, empty or skipped, and again
                    ' after the workbook's last sheet.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next

                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
        Catch ex As Exception
            ' Any exception that reaches this handler stops all remaining workbooks and sheets.
            ' The message is shown and the closing lines below still run.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' Reached after a normal finish or a caught exception. It turns alerts and screen updating
        ' back on after the export.
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
