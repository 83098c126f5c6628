' Builds an Access SQL query that lists the rows of a sheet left after removing those whose chosen
' date, text or numeric field matches a value the user listed or falls on a ticked weekday. The
' result is either raw rows of the ticked display fields (Details) or rows grouped with Sum, Avg,
' Max, Min and Count columns (Summary). Control flows from form validation, to the WHERE text, to
' per-field aggregate text whose percentages use a totals query run over the ACE OLE DB provider.
' The finished strings go into shared globals and the AL audit values, and the query is then
' pointed at each chosen worksheet and handed to FrmResultsEarlyBinding and FrmNavigate for
' export. Option Compare Text makes the = string tests here, such as the "Blanks" checks, ignore
' case.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data
Imports System.Drawing.Printing
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports System.Management
Imports PRISAREX_PF


Partial Public Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one query from the form's choices, stores it and the audit log values in globals,
    ''' then runs it on every chosen sheet of every chosen workbook and exports the results. An
    ''' exception that reaches the outer Catch is shown to the user, and the method ends there.
    ''' </summary>
    Private Sub eLambda_ListToDelete()
        ' Clears error marks left by an earlier attempt, then calls EmptyGlobalVariables before
        ' any global is rebuilt. gReSecFld and gRePeriodType are only ever appended to below, so
        ' the text they build depends on what they hold when this method starts.
        ErrorProvider1.Clear()
        EmptyGlobalVariables()
        ' Counts the "Blanks" entries in the active value list. In several branches one or more
        ' adds an IS NULL alternative to the WHERE clause, so rows whose field is empty are kept.
        Dim BlankCnt As Integer = 0
        ' gReMinVal1 and gReMaxVal1 record the chosen layout and field type. Of the two, only
        ' gReMaxVal1 is later copied into gReMaxVal and from there into ALgReMaxVal.
        If Rb_Details.Checked Then
            gReMinVal1 = "Details"
        ElseIf Rb_Summary.Checked Then
            gReMinVal1 = "Summary"
        End If
        If Rb_DateType.Checked Then
            gReMaxVal1 = "Date"
        ElseIf Rb_CharacterType.Checked Then
            gReMaxVal1 = "Character"
        ElseIf Rb_NumericType.Checked Then
            gReMaxVal1 = "Numeric"
        End If
        ' List_To_Delete later becomes gReRngFrom and then ALgReRngFrom, tagging the audit values
        ' with this function.
        List_To_Delete = "List_Delete"
        Try
            Try
                ' Collects the ticked display fields in list order, and Details queries select
                ' exactly these columns. The empty check returns before any query is built. The
                ' surrounding Try swallows errors from this block only, so a failure while reading
                ' the list still lets query building go on with whatever was collected.
                gRESelFld_ToDis = New ArrayList
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                    End If
                Next
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            ' SqlCmd stays Nothing unless one of the branches below assigns it. The sheet loop
            ' later copies it, retargeted, into gREQryStr for each sheet.
            Dim SqlCmd As String = Nothing
            If Rb_DateType.Checked Then
                ' Only the date branch sets gReMinVal, which then goes into ALgReMinVal.
                gReMinVal = "DateType"
                Dim SelDatesStr As String = Nothing
                ' WorkingDays gathers the names of the ticked weekdays in Monday-to-Sunday order.
                ' The holiday-list Details query turns each name into a Switch(...) <> 'Name'
                ' test.
                Dim WorkingDays As New ArrayList
                ' Each type branch checks its field picker first. For Summary only, it then checks
                ' that at least one aggregate field is ticked, and after that it checks its value
                ' list. Any failure marks the control or shows a message and returns before SqlCmd
                ' is set.
                If Cbo_DateField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_DateField, "Select Date Field")
                    Exit Sub
                Else
                    If Rb_Summary.Checked Then
                        If lstSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstSelFlds, "Select a Numeric Field")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    ' The field name is wrapped in brackets so names with spaces still parse in
                    ' Access SQL. Every later condition, Switch and GROUP BY uses gReFirstFld in
                    ' this bracketed form.
                    gReFirstFld = "[" & Cbo_DateField.SelectedItem & "]"
                    If Rb_DateListOfDates.Checked Then
                        If ListBox1.Items.Count = 0 Then
                            MessageBox.Show("Please Provide the dates.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Exit Sub
                        Else
                            ' Each listed entry other than "Blanks" becomes a CDATE('...') literal
                            ' with single quotes doubled and a trailing comma. In server mode no
                            ' literals are added, so only BlankCnt changes.
                            For i = 0 To ListBox1.Items.Count - 1
                                If ListBox1.Items(i).ToString = "Blanks" Then
                                    BlankCnt = BlankCnt + 1
                                Else
                                    If Svr_sCAAT_Active = False Then
                                        SelDatesStr = SelDatesStr + " CDATE('" & ListBox1.Items(i).ToString.Replace("'", "''") & "'),"
                                    End If
                                End If
                            Next
                            ' Removes the trailing comma so the list fits inside Not In (...). With
                            ' only "Blanks" listed SelDatesStr stays Nothing, and the queries below
                            ' then leave out no date (Is Not Null in place of Not In).
                            If SelDatesStr IsNot Nothing Then SelDatesStr = SelDatesStr.TrimEnd(",")
                        End If
                    ElseIf Rb_DateHolidayList.Checked Then
                        ' At least one weekday must be ticked, because the exclusion condition
                        ' built below would otherwise be empty.
                        If Chk_Date_Monday.Checked = False And Chk_Date_Tuesday.Checked = False And Chk_Date_Wednesday.Checked = False And Chk_Date_Thursday.Checked = False And Chk_Date_Friday.Checked = False And Chk_Date_Saturday.Checked = False And Chk_Date_Sunday.Checked = False Then
                            MessageBox.Show("Please Select the Day to Perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Exit Sub
                        End If
                        ' Weekday() uses its default Sunday=1 numbering, so Monday is 2 and Sunday
                        ' is 1. Ticking Monday and Friday gives weekday([F])<>2 and
                        ' weekday([F])<>6 after the trim, which leaves out rows falling on those
                        ' two days.
                        If Svr_sCAAT_Active = False Then
                            If Chk_Date_Monday.Checked = True Then
                                SelDatesStr = SelDatesStr + "weekday(" & gReFirstFld & ")<>2 and "
                                WorkingDays.Add("Monday")
                            End If

                            If Chk_Date_Tuesday.Checked = True Then
                                SelDatesStr = SelDatesStr + "weekday(" & gReFirstFld & ")<>3 and "
                                WorkingDays.Add("Tuesday")
                            End If

                            If Chk_Date_Wednesday.Checked = True Then
                                SelDatesStr = SelDatesStr + "weekday(" & gReFirstFld & ")<>4 and "
                                WorkingDays.Add("Wednesday")
                            End If

                            If Chk_Date_Thursday.Checked = True Then
                                SelDatesStr = SelDatesStr + "weekday(" & gReFirstFld & ")<>5 and "
                                WorkingDays.Add("Thursday")

                            End If

                            If Chk_Date_Friday.Checked = True Then
                                SelDatesStr = SelDatesStr + "weekday(" & gReFirstFld & ")<>6 and "
                                WorkingDays.Add("Friday")
                            End If

                            If Chk_Date_Saturday.Checked = True Then
                                SelDatesStr = SelDatesStr + "weekday(" & gReFirstFld & ")<>7 and "
                                WorkingDays.Add("Saturday")
                            End If

                            If Chk_Date_Sunday.Checked = True Then
                                SelDatesStr = SelDatesStr + "weekday(" & gReFirstFld & ")<>1 and "
                                WorkingDays.Add("Sunday")
                            End If
                        End If
                        ' Strips the trailing " and " one character class at a time: space, then
                        ' "d", "n" and "a". TrimEnd is case sensitive whatever Option Compare says,
                        ' so these letters must match the case of the joiner appended above.
                        SelDatesStr = SelDatesStr.TrimEnd(" ")
                        SelDatesStr = SelDatesStr.TrimEnd("d")
                        SelDatesStr = SelDatesStr.TrimEnd("n")
                        SelDatesStr = SelDatesStr.TrimEnd("a")

                    End If

                End If
                ' This loop runs for both Summary and Details. In Details, the aggregate text it
                ' builds in gRePeriodType is later replaced by the plain field list, while
                ' gReSecFld keeps the grid fields for the audit values.
                For Each rw As DataGridViewRow In DataGridView1.Rows
                    If rw.IsNewRow = False Then
                        ' gReSecFld collects every grid field in brackets with a trailing comma.
                        ' The inner SELECT of the date-list Summary query reads these columns.
                        gReSecFld = gReSecFld & "[" & rw.Cells(0).Value & "],"
                        ' fldnam is the name used in the output aliases, such as [Sum_Amount].
                        ' Leading [ and ' and trailing ] are stripped so the alias does not end up
                        ' double-bracketed.
                        Dim fldnam As String = rw.Cells(0).Value
                        fldnam = fldnam.TrimStart("[")
                        fldnam = fldnam.TrimEnd("]")
                        fldnam = fldnam.TrimStart("'")
                        Dim dumsql As String = Nothing
                        Dim MaxVal As String = Nothing
                        Dim Maxcnt As String = Nothing
                        If Svr_sCAAT_Active = False Then
                            Dim cnn As OleDbConnection = Nothing
                            Try
                                ' The totals query sums the field and counts the rows over the
                                ' whole table, with whatever gReActualcond holds appended. These
                                ' whole-table figures are the denominators of the percentage
                                ' columns built below.
                                dumsql = "select sum([" + rw.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""

                                If gREeCAATDemo Then
                                    ' In demo mode the totals come from the Access database file.
                                    ' Otherwise they come from workbook s read as an Excel source
                                    ' with HDR=YES, so the first row supplies column names and
                                    ' tabname must carry the sheet's $ suffix.
                                    cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT" & "\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If
                                cnn.Open()
                                Dim dtcmd As New OleDbCommand(dumsql, cnn)
                                dtcmd.CommandType = CommandType.Text
                                Dim Dr As OleDbDataReader
                                Dr = dtcmd.ExecuteReader
                                ' Only one row comes back. Formatting with the invariant culture
                                ' makes a sum such as 1234.5 print with a dot, so it can be pasted
                                ' into SQL as a number. An empty column sum makes CDbl fail, and
                                ' the empty Catch then leaves both MaxVal and Maxcnt as Nothing.
                                While Dr.Read
                                    MaxVal = CDbl(Dr.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                    Maxcnt = Dr.Item(1)
                                End While
                                Dr.Close()
                            Catch ex As Exception
                            Finally
                                ' Finally disposes the connection whether or not the query failed,
                                ' which also closes it.
                                If cnn IsNot Nothing Then cnn.Dispose()
                            End Try
                        End If
                        ' Grid columns 1 to 5 are the Sum, Avg, Max, Min and Count ticks. Each
                        ' ticked box appends one or two aliased expressions, each ending in a
                        ' comma.
                        If Svr_sCAAT_Active = False Then
                            If rw.Cells(1).Value = True Then
                                ' A zero total would make the percentage divide by zero, so it
                                ' gets an empty '' column instead. Otherwise the group sum is
                                ' shown as a share of the table total: a group summing 300 against
                                ' a total of 1200 gives (300/1200)*100 = 25.
                                If MaxVal = 0 Or MaxVal = "0" Then
                                    gRePeriodType = gRePeriodType & "(Sum([" & rw.Cells(0).Value & "])) As [Sum_" & fldnam & "],'' As [PercentageOf" & fldnam & "],"
                                Else
                                    gRePeriodType = gRePeriodType & "(Sum([" & rw.Cells(0).Value & "])) As [Sum_" & fldnam & "],((Sum([" & rw.Cells(0).Value & "]))/" & MaxVal & ")*100 As [PercentageOf" & fldnam & "],"
                                End If
                            End If
                            ' Avg, Max and Min need no denominator, so each adds a single aliased
                            ' column named after fldnam, for example [Max_Amount].
                            If rw.Cells(2).Value = True Then
                                gRePeriodType = gRePeriodType & "(Avg([" & rw.Cells(0).Value & "])) As [Avg_" & fldnam & "],"
                            End If
                            If rw.Cells(3).Value = True Then
                                gRePeriodType = gRePeriodType & "(Max([" & rw.Cells(0).Value & "])) As [Max_" & fldnam & "],"
                            End If
                            If rw.Cells(4).Value = True Then
                                gRePeriodType = gRePeriodType & "(Min([" & rw.Cells(0).Value & "])) As [Min_" & fldnam & "],"
                            End If
                            If rw.Cells(5).Value = True Then
                                ' IsNull returns True or False and never Null, so Count counts
                                ' every row of the group. Its share is taken against the total row
                                ' count: 30 of 120 rows gives 25.
                                ' Without a row count the percentage column is left empty.
                                If String.IsNullOrEmpty(Maxcnt) Then
                                    gRePeriodType = gRePeriodType & "(Count(isnull([" & rw.Cells(0).Value & "]))) As [Count_" & fldnam & "],'' As [PercentageOfCount_" & fldnam & "],"
                                Else
                                    gRePeriodType = gRePeriodType & "(Count(isnull([" & rw.Cells(0).Value & "]))) As [Count_" & fldnam & "], ((Count(isnull([" & rw.Cells(0).Value & "])))/" & Maxcnt & ")*100 As [PercentageOfCount_" & fldnam & "],"
                                End If
                            End If
                        End If

                    End If
                Next
                ' Drops the final comma. If nothing was appended the call throws, and the empty
                ' Catch leaves the value as it was.
                Try
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                Catch ex As Exception

                End Try
                Try
                    ' Same trim for the aggregate list. In Details this text is discarded anyway.
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                Catch ex As Exception

                End Try
                ' The date queries are built only outside server mode.
                If Svr_sCAAT_Active = False Then
                    If Rb_DateListOfDates.Checked Then
                        gReIncrVal = "Day"
                        If Rb_Summary.Checked = True Then
                            If BlankCnt >= 1 Then
                                ' datediff('y',0,date) turns each date into a whole number of days
                                ' from day zero, so every time of day on one date lands in the
                                ' same group. dateadd turns the number back into a date for the
                                ' [Day] column. This form adds OR field IS NULL, and those rows
                                ' group under a Null offset that iif shows as an empty string.
                                SqlCmd = "SELECT iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType & " FROM (  SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "  FROM [" & tabname & "] where " & If(SelDatesStr Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & SelDatesStr & ")") & " or " & gReFirstFld & " IS NULL) x  GROUP BY MonthOffset ORDER BY MonthOffset "
                            Else
                                ' Without a Blanks entry, rows with an empty date fail both Not In
                                ' and Is Not Null and are left out of the groups.
                                SqlCmd = "SELECT iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType & " FROM (  SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "  FROM [" & tabname & "] where " & If(SelDatesStr Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & SelDatesStr & ")") & ") x  GROUP BY MonthOffset ORDER BY MonthOffset "
                            End If
                        ElseIf Rb_Details.Checked = True Then
                            ' Details ignores the aggregates built above and selects the ticked
                            ' display fields, for example [Name],[Amount], filtered by the same
                            ' date exclusion.
                            gRePeriodType = Nothing
                            For i = 0 To gRESelFld_ToDis.Count - 1
                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis(i).ToString & "],"
                            Next
                            gRePeriodType = gRePeriodType.TrimEnd(",")
                            SqlCmd = "Select " & gRePeriodType & " from [" & tabname & "] where " & If(SelDatesStr Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & SelDatesStr & ")")

                        End If

                    ElseIf Rb_DateHolidayList.Checked Then
                        ' gReIncrVal records the grouping unit, Day or WeekDay, for ALgReIncrVal.
                        gReIncrVal = "WeekDay"
                        If Rb_Summary.Checked = True Then
                            ' Switch maps weekday numbers 1 to 7 to Sunday through Saturday for
                            ' the [Day] column. Rows are grouped by weekday number and filtered by
                            ' the ticked-day exclusions in SelDatesStr.
                            SqlCmd = "select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gRePeriodType & " from [" & tabname & "] where " & SelDatesStr & "  group by (weekday(" & gReFirstFld & ")) "
                        ElseIf Rb_Details.Checked = True Then
                            ' SelDatesStr is rebuilt here from WorkingDays: each ticked day adds a
                            ' test that the row's weekday name differs from it. Ticking Saturday
                            ' and Sunday therefore keeps only the Monday-to-Friday rows.
                            gRePeriodType = Nothing
                            SelDatesStr = Nothing
                            For i = 0 To gRESelFld_ToDis.Count - 1
                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis(i).ToString & "],"
                            Next
                            gRePeriodType = gRePeriodType.TrimEnd(",")
                            For i = 0 To WorkingDays.Count - 1
                                SelDatesStr = SelDatesStr & "Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') <> '" & WorkingDays(i).ToString & "' And "
                            Next
                            ' The joiner here is " And ", so the trims use "d", "n" and then "A",
                            ' followed by the leftover space.
                            SelDatesStr = SelDatesStr.TrimEnd(" ")
                            SelDatesStr = SelDatesStr.TrimEnd("d")
                            SelDatesStr = SelDatesStr.TrimEnd("n")
                            SelDatesStr = SelDatesStr.TrimEnd("A")
                            SelDatesStr = SelDatesStr.TrimEnd(" ")
                            ' The trailing "" adds nothing, so the WHERE clause is exactly the
                            ' joined name tests.
                            SqlCmd = "Select " & gRePeriodType & " from [" & tabname & "] where " & SelDatesStr & ""

                        End If
                    End If
                End If
            ElseIf Rb_CharacterType.Checked Then
                ' CharCondition gathers either quoted literals for Not In or Not Like tests,
                ' depending on the match option.
                Dim CharCondition As String = Nothing
                If Cbo_CharacterField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_CharacterField, "Select Date Field")
                    Exit Sub
                Else
                    If Rb_Summary.Checked Then
                        If lstCharSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstCharSelFlds, "Select a Numeric Field")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    ' Same bracketing as the date field, and every character query and GROUP BY
                    ' uses it.
                    gReFirstFld = "[" & Cbo_CharacterField.SelectedItem & "]"
                    If ListBox2.Items.Count = 0 Then
                        MessageBox.Show("Please Provide the Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Exit Sub
                    Else
                        ' With entire match, the values North and O'Hara give ('North'),
                        ' ('O''Hara') after the trim, and each parenthesised literal is one item
                        ' of the Not In list.
                        For i = 0 To ListBox2.Items.Count - 1
                            If ListBox2.Items(i).ToString = "Blanks" Then
                                BlankCnt = BlankCnt + 1
                            Else
                                If Rb_EntireMatch.Checked = True Then
                                    ' Entire match builds a quoted literal list for Not In.
                                    ' Contains builds Not Like with % wildcards, the ANSI form the
                                    ' OLE DB provider uses, joined by AND.
                                    CharCondition = CharCondition & " ('" & ListBox2.Items(i).ToString.Replace("'", "''") & "'),"
                                ElseIf Rb_CellContains.Checked = True Then
                                    CharCondition = CharCondition & gReFirstFld & " Not Like ('%" & ListBox2.Items(i).ToString.Replace("'", "''") & "%') AND "
                                End If
                            End If
                        Next
                        ' Only the joiner of the selected match option is trimmed. An entire-match
                        ' list made only of Blanks stays Nothing, and the queries then fall back
                        ' to Is Not Null.
                        If Rb_EntireMatch.Checked = True Then
                            If CharCondition IsNot Nothing Then CharCondition = CharCondition.TrimEnd(",")
                        ElseIf Rb_CellContains.Checked = True Then
                            ' With only "Blanks" listed no text is left out: every filled cell stays.
                            If CharCondition Is Nothing Then CharCondition = gReFirstFld & " Is Not Null"
                            ' Trims the trailing " AND " in upper case to match the joiner used
                            ' just above.
                            CharCondition = CharCondition.TrimEnd(" ")
                            CharCondition = CharCondition.TrimEnd("D")
                            CharCondition = CharCondition.TrimEnd("N")
                            CharCondition = CharCondition.TrimEnd("A")
                            CharCondition = CharCondition.TrimEnd(" ")
                        End If
                    End If
                End If
                ' seld is the Details column list built from the ticked display fields. It is
                ' bracketed and comma-joined, for example [Name],[City].
                Dim seld As String = Nothing
                For i = 0 To gRESelFld_ToDis.Count - 1
                    seld = seld & "[" & gRESelFld_ToDis(i).ToString & "],"
                Next
                seld = seld.TrimEnd(",")
                If Rb_Summary.Checked = True Then
                    ' Same totals query and aggregate build as the date branch, over
                    ' DataGridView2. Here the server check sits inside the Try, so in server mode
                    ' no connection is opened and MaxVal and Maxcnt stay Nothing.
                    For Each rw As DataGridViewRow In DataGridView2.Rows
                        If rw.IsNewRow = False Then
                            gReSecFld = gReSecFld & "[" & rw.Cells(0).Value & "],"
                            Dim fldnam As String = rw.Cells(0).Value
                            fldnam = fldnam.TrimStart("[")
                            fldnam = fldnam.TrimEnd("]")
                            fldnam = fldnam.TrimStart("'")
                            Dim dumsql As String = Nothing
                            Dim MaxVal As String = Nothing
                            Dim Maxcnt As String = Nothing
                            Dim cnn As OleDbConnection = Nothing
                            Try
                                If Svr_sCAAT_Active = False Then
                                    dumsql = "select sum([" + rw.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""

                                    If gREeCAATDemo Then
                                        cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT" & "\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                    Else
                                        cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    End If
                                    cnn.Open()
                                    Dim dtcmd As New OleDbCommand(dumsql, cnn)
                                    dtcmd.CommandType = CommandType.Text
                                    Dim Dr As OleDbDataReader
                                    Dr = dtcmd.ExecuteReader
                                    While Dr.Read
                                        MaxVal = CDbl(Dr.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                        Maxcnt = Dr.Item(1)
                                    End While
                                    Dr.Close()
                                End If
                            Catch ex As Exception
                            Finally
                                If cnn IsNot Nothing Then cnn.Dispose()
                            End Try
                            If Svr_sCAAT_Active = False Then
                                If rw.Cells(1).Value = True Then
                                    ' The zero test guards the division exactly as in the date
                                    ' branch. A total of 500 with a group sum of 125 gives 25.
                                    If MaxVal = 0 Or MaxVal = "0" Then
                                        gRePeriodType = gRePeriodType & "(Sum([" & rw.Cells(0).Value & "])) As [Sum_" & fldnam & "],'' As [PercentageOf" & fldnam & "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Sum([" & rw.Cells(0).Value & "])) As [Sum_" & fldnam & "],((Sum([" & rw.Cells(0).Value & "]))/" & MaxVal & ")*100 As [PercentageOf" & fldnam & "],"
                                    End If

                                End If
                                If rw.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Avg([" & rw.Cells(0).Value & "])) As [Avg_" & fldnam & "],"
                                End If
                                If rw.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Max([" & rw.Cells(0).Value & "])) As [Max_" & fldnam & "],"
                                End If
                                If rw.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Min([" & rw.Cells(0).Value & "])) As [Min_" & fldnam & "],"
                                End If
                                If rw.Cells(5).Value = True Then
                                    If String.IsNullOrEmpty(Maxcnt) Then
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & rw.Cells(0).Value & "]))) As [Count_" & fldnam & "],'' As [PercentageOfCount_" & fldnam & "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & rw.Cells(0).Value & "]))) As [Count_" & fldnam & "], ((Count(isnull([" & rw.Cells(0).Value & "])))/" & Maxcnt & ")*100 As [PercentageOfCount_" & fldnam & "],"
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' These trims have no Try of their own. If the grid added nothing, Substring
                    ' throws and the outer Catch shows the message and ends the method.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                    If Svr_sCAAT_Active = False Then
                        If Rb_EntireMatch.Checked = True Then
                            ' Summary groups by the chosen field and prints it as the first column
                            ' next to the aggregates. For example: SELECT [Region],(Sum([Amt])) As
                            ' [Sum_Amt],... WHERE [Region] Not In ('North') GROUP BY [Region].
                            SqlCmd = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & If(CharCondition Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & CharCondition & ")") & " group by " & gReFirstFld & " "
                        ElseIf Rb_CellContains.Checked = True Then
                            ' The Contains form uses the joined Not Like tests as the whole
                            ' filter, or Is Not Null when only Blanks were listed.
                            SqlCmd = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & CharCondition & " group by " & gReFirstFld & " "
                        End If
                    End If
                ElseIf Rb_Details.Checked = True Then
                    ' Details picks its WHERE form by BlankCnt. With a Blanks entry, OR field IS
                    ' NULL also keeps the rows whose cell is empty.
                    If Svr_sCAAT_Active = False Then
                        If BlankCnt >= 1 Then
                            If Rb_EntireMatch.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & tabname & "] where " & If(CharCondition Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & CharCondition & ")") & " or " & gReFirstFld & " IS NULL"
                            ElseIf Rb_CellContains.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & tabname & "] where " & CharCondition & " Or " & gReFirstFld & " IS NULL"
                            End If
                        Else
                            If Rb_EntireMatch.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & tabname & "] where " & If(CharCondition Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & CharCondition & ")")
                            ElseIf Rb_CellContains.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & tabname & "] where " & CharCondition & ""
                            End If
                        End If
                    Else
                        ' In server mode the query reads the table named by Svr_gReTblNo instead
                        ' of the sheet table. For entire match it tests the field with In rather
                        ' than Not In.
                        If BlankCnt >= 1 Then
                            If Rb_EntireMatch.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & Svr_gReTblNo & "] where " & gReFirstFld & " In (" & CharCondition & ") or " & gReFirstFld & " IS NULL"
                            ElseIf Rb_CellContains.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & Svr_gReTblNo & "] where " & CharCondition & " Or " & gReFirstFld & " IS NULL"
                            End If
                        Else
                            If Rb_EntireMatch.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & Svr_gReTblNo & "] where " & gReFirstFld & " In (" & CharCondition & ")"
                            ElseIf Rb_CellContains.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & Svr_gReTblNo & "] where " & CharCondition & ""
                            End If

                        End If
                    End If
                End If
            ElseIf Rb_NumericType.Checked Then
                ' numericsel plays the same part as CharCondition, holding either a Not In list or
                ' Not Like tests.
                Dim numericsel As String = Nothing
                If Cbo_NumericField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_NumericField, "Select Numeric Field")
                    Exit Sub
                Else
                    If Rb_Summary.Checked Then
                        If lstNumSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstNumSelFlds, "Select a Numeric Field")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    ' The bracketed numeric field becomes the grouping and filter column for every
                    ' query in this branch.
                    gReFirstFld = "[" & Cbo_NumericField.SelectedItem & "]"
                    If ListBox3.Items.Count = 0 Then
                        MessageBox.Show("Please Provide the Numeric Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Exit Sub
                    Else
                        For i = 0 To ListBox3.Items.Count - 1
                            If ListBox3.Items(i).ToString = "Blanks" Then
                                BlankCnt = BlankCnt + 1
                            Else
                                If Rb_EntireMatch1.Checked = True Then
                                    ' Numeric values go in unquoted and without quote doubling, so
                                    ' 100 and 250 give (100), (250) for Not In. Contains wraps
                                    ' each value in % wildcards exactly as for text.
                                    numericsel = numericsel & " (" & ListBox3.Items(i).ToString & "),"
                                ElseIf Rb_CellContains1.Checked = True Then
                                    numericsel = numericsel & gReFirstFld & " Not Like ('%" & ListBox3.Items(i).ToString & "%') AND "
                                End If
                            End If
                        Next
                        If Rb_EntireMatch1.Checked = True Then
                            If numericsel IsNot Nothing Then numericsel = numericsel.TrimEnd(",")
                        ElseIf Rb_CellContains1.Checked = True Then
                            ' With only Blanks listed, Contains falls back to Is Not Null, so
                            ' every filled cell stays.
                            If numericsel Is Nothing Then numericsel = gReFirstFld & " Is Not Null"
                            ' Same " AND " trim as the character branch.
                            numericsel = numericsel.TrimEnd(" ")
                            numericsel = numericsel.TrimEnd("D")
                            numericsel = numericsel.TrimEnd("N")
                            numericsel = numericsel.TrimEnd("A")
                            numericsel = numericsel.TrimEnd(" ")
                        End If
                    End If
                End If
                ' Same comma-joined Details column list as in the character branch.
                Dim seld As String = Nothing
                For i = 0 To gRESelFld_ToDis.Count - 1
                    seld = seld & "[" & gRESelFld_ToDis(i).ToString & "],"
                Next
                seld = seld.TrimEnd(",")
                If Rb_Summary.Checked = True Then
                    ' Same totals query and aggregate build again, over DataGridView3. The grid's
                    ' column order must match the Sum, Avg, Max, Min, Count layout read by index
                    ' below.
                    For Each rw As DataGridViewRow In DataGridView3.Rows
                        If rw.IsNewRow = False Then
                            gReSecFld = gReSecFld & "[" & rw.Cells(0).Value & "],"
                            Dim fldnam As String = rw.Cells(0).Value
                            fldnam = fldnam.TrimStart("[")
                            fldnam = fldnam.TrimEnd("]")
                            fldnam = fldnam.TrimStart("'")
                            Dim dumsql As String = Nothing
                            Dim MaxVal As String = Nothing
                            Dim Maxcnt As String = Nothing
                            Dim cnn As OleDbConnection = Nothing
                            Try
                                If Svr_sCAAT_Active = False Then
                                    dumsql = "select sum([" + rw.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""

                                    If gREeCAATDemo Then
                                        cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT" & "\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                    Else
                                        cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    End If
                                    cnn.Open()
                                    Dim dtcmd As New OleDbCommand(dumsql, cnn)
                                    dtcmd.CommandType = CommandType.Text
                                    Dim Dr As OleDbDataReader
                                    Dr = dtcmd.ExecuteReader
                                    While Dr.Read
                                        MaxVal = CDbl(Dr.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                        Maxcnt = Dr.Item(1)
                                    End While
                                    Dr.Close()
                                End If
                            Catch ex As Exception
                            Finally
                                If cnn IsNot Nothing Then cnn.Dispose()
                            End Try
                            If Svr_sCAAT_Active = False Then
                                If rw.Cells(1).Value = True Then
                                    ' Dividing by the table total gives each group's share of the
                                    ' whole. A group summing 50 against a total of 200 gives 25.
                                    If MaxVal = 0 Or MaxVal = "0" Then
                                        gRePeriodType = gRePeriodType & "(Sum([" & rw.Cells(0).Value & "])) As [Sum_" & fldnam & "],'' As [PercentageOf" & fldnam & "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Sum([" & rw.Cells(0).Value & "])) As [Sum_" & fldnam & "],((Sum([" & rw.Cells(0).Value & "]))/" & MaxVal & ")*100 As [PercentageOf" & fldnam & "],"
                                    End If

                                End If
                                If rw.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Avg([" & rw.Cells(0).Value & "])) As [Avg_" & fldnam & "],"
                                End If
                                If rw.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Max([" & rw.Cells(0).Value & "])) As [Max_" & fldnam & "],"
                                End If
                                If rw.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Min([" & rw.Cells(0).Value & "])) As [Min_" & fldnam & "],"
                                End If
                                If rw.Cells(5).Value = True Then
                                    If String.IsNullOrEmpty(Maxcnt) Then
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & rw.Cells(0).Value & "]))) As [Count_" & fldnam & "],'' As [PercentageOfCount_" & fldnam & "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & rw.Cells(0).Value & "]))) As [Count_" & fldnam & "], ((Count(isnull([" & rw.Cells(0).Value & "])))/" & Maxcnt & ")*100 As [PercentageOfCount_" & fldnam & "],"
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' As in the character branch, an empty grid makes Substring throw to the outer
                    ' Catch.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                    If Svr_sCAAT_Active = False Then
                        If Rb_EntireMatch1.Checked = True Then
                            ' Groups by the numeric field and keeps only values outside the Not In
                            ' list, or all non-null values when only Blanks were listed.
                            SqlCmd = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & If(numericsel Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & numericsel & ")") & " group by " & gReFirstFld & " "
                        ElseIf Rb_CellContains1.Checked = True Then
                            SqlCmd = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & numericsel & " group by " & gReFirstFld & " "
                        End If
                    End If
                ElseIf Rb_Details.Checked = True Then
                    If Svr_sCAAT_Active = False Then
                        ' With a Blanks entry, the Details query adds an OR field is NULL
                        ' alternative so empty cells stay in the result.
                        If BlankCnt >= 1 Then
                            If Rb_EntireMatch1.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & tabname & "] where " & If(numericsel Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & numericsel & ")") & " or " & gReFirstFld & " is NULL"
                            ElseIf Rb_CellContains1.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & tabname & "] where " & numericsel & " Or " & gReFirstFld & " is NULL"
                            End If
                        Else
                            If Rb_EntireMatch1.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & tabname & "] where " & If(numericsel Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & numericsel & ")")
                            ElseIf Rb_CellContains1.Checked = True Then
                                SqlCmd = " SELECT " & seld & " from [" & tabname & "] where " & numericsel & ""
                            End If
                        End If
                    End If
                End If
            End If
            ' With Svr_sCAAT_Active set, only the Character Details branch assigns SqlCmd. In
            ' every other case it stays Nothing.
            ' Each sheet's pass puts its own table in place of QryTab, the one the query was built on.
            Dim QryTab As String = tabname
            ' gREQryStr first holds the query as built on tabname, and the sheet loop overwrites
            ' it for each sheet.
            gREQryStr = SqlCmd
            GFName = "ListToDelete"

            ' The form closes here. Everything after this reads only globals and locals already
            ' set, never the form's controls.
            Me.Close()

            ' gReintFld holds the query with every single quote doubled, so 'North' becomes
            ' ''North''. It goes into ALgReintFld.
            gReintFld = gREQryStr
            gReintFld = gReintFld.Replace("'", "''")
            gReMaxVal = gReMaxVal1

            ' The AL values are copied only after EmptyAuditLogVariables has run, from the g
            ' values built above.
            EmptyAuditLogVariables()

            ' gReRngFrom takes the "List_Delete" tag set at the start, and ALgReRngFrom copies it
            ' below.
            gReRngFrom = List_To_Delete

            ' Both the check and type entries record the function name "ListToDelete".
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

            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If

            ' Each workbook is activated by window name. If activation fails, that workbook is
            ' skipped.
            For j = 0 To eLambda_WorkbookNames.Count - 1
                ' Names come from eLambda_WorkbookNames, and each is activated by its window
                ' caption.
                Dim WorkbookName As String = eLambda_WorkbookNames(j).ToString
                Try
                    Globals.ThisAddIn.Application.Windows(WorkbookName & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' s is set to the full path of each activated workbook. The totals queries above
                ' had already run against whatever s held before this loop began.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                ' Sheet names are gathered first so chosen sheets that are absent from this
                ' workbook are skipped. A failure while listing leaves the list partial or empty,
                ' and the sheets it lacks are then skipped.
                Dim tmpWorksheetNames As New ArrayList
                Try
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        tmpWorksheetNames.Add(ws.Name)
                    Next
                Catch ex As Exception
                End Try
                ' Each chosen sheet name is tried in every workbook, so a name found in two
                ' workbooks gives two result exports.
                For i = 0 To eLambda_WorksheetNames.Count - 1
                    Dim tmpWorksheetName As String = eLambda_WorksheetNames(i).ToString
                    ' ArrayList.Contains uses Equals, which compares case exactly, unlike the =
                    ' comparisons under Option Compare Text.
                    If tmpWorksheetNames.Contains(tmpWorksheetName) Then
                        processThread.Show("Loading " & Chr(34) & tmpWorksheetName & Chr(34) & " Results...Please Wait")
                        ' ACE exposes a whole worksheet as the table Name$, so a sheet called Jan
                        ' is queried as [Jan$].
                        tabname = tmpWorksheetName & "$"
                        ' Retargets the query by replacing the bracketed table name it was built
                        ' on. SqlCmd and QryTab stay fixed, so each sheet starts from the original
                        ' query: with QryTab Sheet1$ and sheet Jan, [Sheet1$] becomes [Jan$].
                        gREQryStr = Replace(SqlCmd, "[" & QryTab & "]", "[" & tabname & "]")
                        processThread.Show("Extracting data...Please wait...")
                        ' A new FrmNavigate is created for each sheet, and it loads and exports
                        ' that sheet's results.
                        Dim StrdispFrmNavigate As New FrmNavigate
                        STartProgressBar()
                        With StrdispFrmNavigate
                            ' In server mode no results are fetched here. Only the progress bar
                            ' runs and the workbook is saved.
                            If Svr_sCAAT_Active = False Then
                                ' When FrmResultsEarlyBinding returns True, table 0 of cDs is read
                                ' for its row count. A False return shows PRISAREX_Err_Msg, and
                                ' Exit Sub stops all remaining sheets and workbooks.
                                If FrmResultsEarlyBinding() = True Then
                                    ' A query that matched nothing only shows a message. Nothing
                                    ' is exported for that sheet, and the loop moves on.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        ' Alerts and screen updating are turned off before
                                        ' LoadClassify and ExportToExcel run on this sheet's
                                        ' results.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        StrdispFrmNavigate.LoadClassify()
                                        StrdispFrmNavigate.ExportToExcel()
                                    End If
                                Else
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End If
                        End With
                    End If
                    ' The progress bar is ended and the workbook saved after every name in the
                    ' sheet list, whether or not it matched a sheet.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' A final save follows the last sheet name of each workbook.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
        Catch ex As Exception
            ' Ends the progress bar before reporting, since the exception may come from inside a
            ' sheet pass that started it.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
