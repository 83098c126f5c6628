' Builds an SQL query that leaves out rows whose chosen date, text or numeric field matches values
' the user listed, then runs it and sends the result to the workbook. The radio buttons decide the
' field kind and whether the output is a detail listing of picked columns or a summary grouped by
' that field with Sum, Avg, Max, Min and Count columns. Values come from the list boxes, and the
' columns to aggregate come from the grids. The finished text goes into shared globals, is copied
' into the audit-log globals, and is then run by FrmResultsEarlyBinding and a FrmNavigate
' instance. Option Compare Text makes "=" tests on strings here, such as the "Blanks" check,
' ignore case.
Option Compare Text
Imports System.Math
Imports WINCER_PF.processThread
Imports Wincer_HtmlTextEditor
Imports SolroTix.ExtensionMethods


Partial Public Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through side effects on globals and the workbook, and returns nothing. Each
    ''' missing input stops it early, either by marking a control with ErrorProvider1 or by showing
    ''' a message box, before any query is run.
    ''' </summary>
    Private Sub ListToDelete()


        ' Clears marks left by an earlier run, so only errors found in this pass stay on screen.
        ErrorProvider1.Clear()
        ' Runs before this method assigns any global, so nothing written below is touched by it.
        EmptyGlobalVariables()
        ' Counts list entries equal to "Blanks". Any count above zero adds an "IS NULL"
        ' alternative to some queries, because Not In and Not Like both reject Null cells.
        Dim BlankCount As Integer = 0
        ' gReMinVal1 records the output shape. If neither radio button is checked, it keeps
        ' whatever value it held before.
        If Rb_Details.Checked = True Then
            gReMinVal1 = "Details"
        ElseIf Rb_Summary.Checked = True Then
            gReMinVal1 = "Summary"
        End If
        ' gReMaxVal1 records the field kind and is copied into gReMaxVal for the audit log once
        ' the query is built.
        If Rb_DateType.Checked = True Then
            gReMaxVal1 = "Date"
        ElseIf Rb_CharacterType.Checked = True Then
            gReMaxVal1 = "Character"
        ElseIf Rb_NumericType.Checked = True Then
            gReMaxVal1 = "Numeric"
        End If
        ' Marker text that is later copied into gReRngFrom and from there into the audit log.
        List_To_Delete = "List_Delete"

        ' Any exception after this point lands in the outer Catch. It resets the cursor, the
        ' progress bar and the Excel settings, then shows the message.
        Try
            ' Any exception while reading the checked list is swallowed here, and the method goes
            ' on to build the query.
            Try
                ' A new list for each run holds the checked field names in list order. Details
                ' queries use it as their SELECT column list.
                gRESelFld_ToDis = New ArrayList
                For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1

                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString())


                    End If
                Next i
                ' With no column picked, the form is shown again and the cursor is reset before
                ' the method returns.
                If gRESelFld_ToDis.Count = 0 Then

                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Return

                End If
            Catch ex As Exception

            End Try

            ' Stays Nothing when no branch below assigns it, for example when Svr_sCAAT_Active is
            ' True.
            Dim reGQryStr As String = Nothing

            ' Date branch. DtType gathers the exclusion test, and Mon gathers the names of the
            ' weekdays picked for the Details weekday query.
            If Rb_DateType.Checked = True Then        'day type
                gReMinVal = "DateType"
                Dim DtType As String = Nothing
                Dim Mon As New ArrayList
                ' Without a date field, the combo is marked and the method exits at once.
                If Cbo_DateField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_DateField, "Select Date Field")
                    Exit Sub

                End If
                ' A summary needs at least one numeric field checked. Setting DialogResult to None
                ' keeps the form open when the click came from a button that carries a dialog
                ' result.
                If Rb_Summary.Checked = True Then
                    If lstSelFlds.CheckedItems.Count = 0 Then
                        ErrorProvider1.SetError(lstSelFlds, "Select a Numeric Field")
                        DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                End If
                ' Brackets let field names that contain spaces be used in the SQL, for example
                ' "[Inv Date]".
                gReFirstFld = "[" & Cbo_DateField.SelectedItem & "]"
                ' List-of-dates mode turns each listed date into a CDATE literal for a Not In
                ' list. "Blanks" entries are only counted.
                If Rb_DateListOfDates.Checked = True Then

                    If ListBox1.Items.Count = 0 Then
                        MessageBox.Show("Please Provide the dates.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub

                    Else
                        ' Example: the items "d1", "Blanks" and "d2" give " CDATE('d1'),
                        ' CDATE('d2')," with BlankCount 1, and the trailing comma is removed after
                        ' the loop.
                        For i As Integer = 0 To ListBox1.Items.Count - 1
                            If ListBox1.Items(i).ToString = "Blanks" Then
                                BlankCount += 1

                            Else
                                If Svr_sCAAT_Active = False Then

                                    ' Single quotes inside a value are doubled, so the value
                                    ' cannot end the SQL literal early.
                                    DtType = DtType & " CDATE('" & ListBox1.Items(i).ToString().Replace("'", "''") & "'),"

                                End If
                            End If

                        Next i

                        ' With only "Blanks" listed DtType stays Nothing, and the queries below then
                        ' leave out no date (Is Not Null in place of Not In).
                        If DtType IsNot Nothing Then DtType = DtType.TrimEnd(",")

                    End If
                ElseIf Rb_DateHolidayList.Checked = True Then
                    ' Holiday-list mode needs at least one weekday ticked, or nothing would be
                    ' excluded.
                    If Chk_Date_Monday.Checked = False And Chk_Date_Tuesday.Checked = False And Chk_Date_Wednesday.Checked = False And Chk_Date_Thursday.Checked = False And Chk_Date_Friday.Checked = False And Chk_Date_Saturday.Checked = False And Chk_Date_Sunday.Checked = False Then
                        MessageBox.Show("Please Select the Day to Perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub

                    Else
                        ' Each ticked day adds "weekday([F])<>n and ", numbered Sunday 1 through
                        ' Saturday 7, the same numbering the Switch below maps back to names.
                        ' Ticking Monday and Friday gives "weekday([F])<>2 and weekday([F])<>6 and
                        ' ".
                        If Svr_sCAAT_Active = False Then
                            If Chk_Date_Monday.Checked = True Then
                                DtType = DtType & "weekday(" & gReFirstFld & ")<>2 and "
                                Mon.Add("Monday")

                            End If
                            If Chk_Date_Tuesday.Checked = True Then
                                DtType = DtType & "weekday(" & gReFirstFld & ")<>3 and "
                                Mon.Add("Tuesday")

                            End If
                            If Chk_Date_Wednesday.Checked = True Then
                                DtType = DtType & "weekday(" & gReFirstFld & ")<>4 and "
                                Mon.Add("Wednesday")

                            End If
                            If Chk_Date_Thursday.Checked = True Then
                                DtType = DtType & "weekday(" & gReFirstFld & ")<>5 and "
                                Mon.Add("Thursday")


                            End If
                            If Chk_Date_Friday.Checked = True Then
                                DtType = DtType & "weekday(" & gReFirstFld & ")<>6 and "
                                Mon.Add("Friday")
                            End If
                            If Chk_Date_Saturday.Checked = True Then
                                DtType = DtType & "weekday(" & gReFirstFld & ")<>7 and "
                                Mon.Add("Saturday")


                            End If
                            If Chk_Date_Sunday.Checked = True Then
                                DtType = DtType & "weekday(" & gReFirstFld & ")<>1 and "
                                Mon.Add("Sunday")

                            End If
                        End If
                    End If
                    DtType = DtType.TrimEnd(" ")
                    ' String.TrimEnd compares characters exactly and ignores Option Compare Text,
                    ' so the case here must match the appended " and ". Example: "weekday([D])<>2
                    ' and " loses " ", then "d", "n" and "a", leaving "weekday([D])<>2 ".
                    DtType = DtType.TrimEnd("d")
                    DtType = DtType.TrimEnd("n")
                    DtType = DtType.TrimEnd("a")

                End If
                ' One grid row per numeric field: cell 0 holds the name, and cells 1 to 5 are the
                ' Sum, Avg, Max, Min and Count check boxes. Each row adds its name to gReSecFld,
                ' which becomes the inner select list of the daily summary.
                For Each row As DataGridViewRow In DataGridView1.Rows
                    If Not row.IsNewRow Then
                        gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"
                        ' rowtext becomes the alias suffix. Stripping a leading "[", a trailing
                        ' "]" and then a leading "'" turns "[Amt]" into "Amt".
                        Dim rowtext As String = row.Cells(0).Value
                        rowtext = rowtext.TrimStart("[")
                        rowtext = rowtext.TrimEnd("]")
                        rowtext = rowtext.TrimStart("'")
                        Dim gFileTotalRecordCount As String = Nothing
                        Dim gFilenodeRecordCount As String = Nothing
                        ' A separate connection per row reads the column total and the row count,
                        ' which serve as the denominators of the percentage columns.
                        If Svr_sCAAT_Active = False Then

                            Dim conn As OleDb.OleDbConnection = Nothing
                            Try
                                ' gReActualcond is appended after the table name, so the totals
                                ' come from the rows that condition keeps.
                                Dim tkstr As Object = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                ' The demo flag picks a fixed database file. Otherwise the
                                ' workbook path in s is opened through the ACE provider with
                                ' HDR=YES, which makes the first sheet row the column names.
                                If gREeCAATDemo = True Then
                                    conn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If
                                conn.Open()
                                Dim comm As New OleDb.OleDbCommand(tkstr, conn)
                                comm.CommandType = System.Data.CommandType.Text
                                Dim theDataReader As OleDb.OleDbDataReader = comm.ExecuteReader()
                                Do While theDataReader.Read()
                                    ' The invariant culture keeps "." as the decimal mark, because
                                    ' this text is pasted into SQL as a number. A Null sum makes
                                    ' CDbl throw, the empty Catch takes it, and the total stays
                                    ' Nothing.
                                    gFileTotalRecordCount = CDbl(theDataReader.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                    gFilenodeRecordCount = theDataReader.Item(1)
                                Loop
                                theDataReader.Close()
                            Catch ex As Exception

                            Finally
                                ' Finally disposes the connection whether or not the read
                                ' succeeded.
                                If conn IsNot Nothing Then conn.Dispose()
                            End Try
                        End If

                        If Svr_sCAAT_Active = False Then
                            If row.Cells(1).Value = True Then
                                ' A Nothing string compares equal to 0 here, so a missing or zero
                                ' total gives an empty percentage column instead of a division by
                                ' zero.
                                If gFileTotalRecordCount = 0 Or gFileTotalRecordCount = "0" Then
                                    gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & rowtext & "],'' As [PercentageOf" & rowtext & "],"
                                Else
                                    ' Example: row "[Amt]" with total 2000 adds "(Sum([Amt])) As
                                    ' [Sum_Amt],((Sum([Amt]))/2000)*100 As [PercentageOfAmt],".
                                    gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & rowtext & "],((Sum([" & row.Cells(0).Value & "]))/" & gFileTotalRecordCount & ")*100 As [PercentageOf" & rowtext & "],"
                                End If

                            End If
                            If row.Cells(2).Value = True Then
                                gRePeriodType = gRePeriodType & "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & rowtext & "],"

                            End If
                            If row.Cells(3).Value = True Then
                                gRePeriodType = gRePeriodType & "(Max([" & row.Cells(0).Value & "])) As [Max_" & rowtext & "],"

                            End If
                            If row.Cells(4).Value = True Then
                                gRePeriodType = gRePeriodType & "(Min([" & row.Cells(0).Value & "])) As [Min_" & rowtext & "],"


                            End If
                            If row.Cells(5).Value = True Then
                                ' The percentage of count is added only when count(*) was read. If
                                ' the totals query failed, the column is an empty string.
                                If gFilenodeRecordCount Is Nothing Then
                                    gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & rowtext & "],'' As [PercentageOfCount_" & rowtext & "],"
                                Else
                                    gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & rowtext & "], ((Count(isnull([" & row.Cells(0).Value & "])))/" & gFilenodeRecordCount & ")*100 As [PercentageOfCount_" & rowtext & "],"
                                End If

                            End If

                        End If
                    End If

                Next
                ' Drops the trailing comma. The Try keeps an empty or Nothing list from stopping
                ' the run at this point.
                Try
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                Catch ex As Exception

                End Try
                Try
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)

                Catch ex As Exception

                End Try


                ' Query text is built only when Svr_sCAAT_Active is False.
                If Svr_sCAAT_Active = False Then
                    If Rb_DateListOfDates.Checked = True Then
                        ' gReIncrVal records the grouping unit for later stages and the audit log.
                        gReIncrVal = "Day"
                        If Rb_Summary.Checked = True Then

                            If BlankCount >= 1 Then        ' Include List to Exclude list option change in certain case
                                ' The inner select turns each date into a day count from date
                                ' zero, so grouping by MonthOffset gives one group per calendar
                                ' day, and dateadd turns it back into a date. A Null offset shows
                                ' as an empty string, and the extra "or IS NULL" keeps blank dates
                                ' as their own group.
                                reGQryStr = "SELECT iif(x.MonthOffset is Null," & Chr(34) & Chr(34) & ",dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType & " FROM ( " & " SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "  FROM [" & tabname & "] where " & If(DtType Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & DtType & ")") & " or " & gReFirstFld & " IS NULL) x " & " GROUP BY MonthOffset ORDER BY MonthOffset "

                            Else
                                ' Without "Blanks", rows whose date is empty fail both Not In and
                                ' Is Not Null, so they drop out of the summary.
                                reGQryStr = "SELECT iif(x.MonthOffset is Null," & Chr(34) & Chr(34) & ",dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType & " FROM ( " & " SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "  FROM [" & tabname & "] where " & If(DtType Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & DtType & ")") & ") x " & " GROUP BY MonthOffset ORDER BY MonthOffset "
                            End If
                        ElseIf Rb_Details.Checked = True Then
                            ' Details replaces the aggregate list built above with the plain list
                            ' of checked columns.
                            gRePeriodType = Nothing
                            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis.Item(i).ToString() & "],"

                            Next i
                            gRePeriodType = gRePeriodType.TrimEnd(",")
                            ' Example: with fields A and B and one listed date the text is "Select
                            ' [A],[B] from [T] where [D] Not In ( CDATE('d1'))". With only
                            ' "Blanks" listed it keeps every filled date.
                            reGQryStr = "Select " & gRePeriodType & " from [" & tabname & "] where " & If(DtType Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & DtType & ")")


                        End If
                    ElseIf Rb_DateHolidayList.Checked = True Then
                        ' Holiday-list results are labelled by weekday instead of by date.
                        gReIncrVal = "WeekDay"

                        If Rb_Summary.Checked = True Then
                            ' Switch maps weekday numbers 1 to 7 to day names for the [Day]
                            ' column. The WHERE clause drops the ticked days, and grouping by the
                            ' weekday number gives at most seven rows.
                            reGQryStr = "select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gRePeriodType & " from [" & tabname & "] where " & DtType & "  group by (weekday(" & gReFirstFld & ")) "
                        ElseIf Rb_Details.Checked = True Then
                            ' DtType is rebuilt from the day names in Mon, giving one "Switch(...)
                            ' <> 'Day'" test per ticked day. It filters the same rows as the
                            ' numeric weekday tests.
                            gRePeriodType = Nothing
                            DtType = Nothing
                            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis.Item(i).ToString() & "],"

                            Next i
                            gRePeriodType = gRePeriodType.TrimEnd(",")

                            For j As Integer = 0 To Mon.Count - 1

                                DtType = DtType & "Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') <> '" & Mon.Item(j).ToString() & "' And "

                            Next j

                            DtType = DtType.TrimEnd(" ")
                            DtType = DtType.TrimEnd("d")
                            DtType = DtType.TrimEnd("n")
                            ' The joiner here is " And ", so the trims take " ", "d", "n", upper-case
                            ' "A", then the space. With one day picked, "Switch(...) <> 'Monday'
                            ' And " ends as "Switch(...) <> 'Monday'".
                            DtType = DtType.TrimEnd("A")
                            DtType = DtType.TrimEnd(" ")
                            ' The detail query keeps every column picked in the checked list and
                            ' drops rows that fall on a ticked day.
                            reGQryStr = "Select " & gRePeriodType & " from [" & tabname & "] where " & DtType & ""


                        End If

                    End If

                End If
            ElseIf Rb_CharacterType.Checked = True Then             'character type


                ' chartype gathers either the quoted literals for Not In or the chained Not Like
                ' tests, depending on the match mode.
                Dim chartype As String = Nothing


                ' Without a text field, the combo is marked and the method exits.
                If Cbo_CharacterField.SelectedItem = Nothing Then

                    ErrorProvider1.SetError(Cbo_CharacterField, "Select Date Field")
                    Exit Sub

                Else

                    If Rb_Summary.Checked = True Then
                        If lstCharSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstCharSelFlds, "Select a Numeric Field")
                            DialogResult = Windows.Forms.DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    ' The bracketed name is the column being tested and, in summary mode, the
                    ' grouping column.
                    gReFirstFld = "[" & Cbo_CharacterField.SelectedItem & "]"
                    ' An empty value list stops the run, since there would be nothing to exclude.
                    If ListBox2.Items.Count = 0 Then

                        MessageBox.Show("Please Provide the Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub


                    Else
                        ' "Blanks" adds no test of its own. It only raises BlankCount, which later
                        ' adds an "IS NULL" alternative.
                        For i As Integer = 0 To ListBox2.Items.Count - 1
                            If ListBox2.Items(i).ToString = "Blanks" Then
                                BlankCount += 1

                            Else
                                If Rb_EntireMatch.Checked = True Then

                                    ' Entire match collects quoted literals for Not In. Cell
                                    ' contains builds one "Not Like ('%v%')" test per value,
                                    ' joined by AND. % is the ANSI wildcard used through the OLE DB
                                    ' provider.
                                    chartype = chartype & " ('" & ListBox2.Items(i).ToString().Replace("'", "''") & "'),"

                                ElseIf Rb_CellContains.Checked = True Then

                                    chartype = chartype & gReFirstFld & " Not Like ('%" & ListBox2.Items(i).ToString().Replace("'", "''") & "%')" & " AND "

                                End If
                            End If
                        Next i

                        If Rb_EntireMatch.Checked = True Then
                            ' With only "Blanks" listed, chartype stays Nothing, and the queries
                            ' then use Is Not Null in place of Not In.
                            If chartype IsNot Nothing Then chartype = chartype.TrimEnd(",")

                        ElseIf Rb_CellContains.Checked = True Then
                            ' With only "Blanks" listed no text is left out: every filled cell stays.
                            If chartype Is Nothing Then chartype = gReFirstFld & " Is Not Null"
                            chartype = chartype.TrimEnd(" ")
                            ' Same trim for the " AND " joiner, with all letters upper-case. "[F]
                            ' Not Like ('%x%') AND " becomes "[F] Not Like ('%x%')".
                            chartype = chartype.TrimEnd("D")
                            chartype = chartype.TrimEnd("N")
                            chartype = chartype.TrimEnd("A")
                            chartype = chartype.TrimEnd(" ")


                        End If


                    End If

                    ' Column list for the detail query. Checked fields A and B give "[A],[B]".
                    Dim Chrdetails As String = Nothing
                    For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                        Chrdetails = Chrdetails & "[" & gRESelFld_ToDis.Item(i).ToString() & "],"

                    Next i
                    Chrdetails = Chrdetails.TrimEnd(",")

                    ' Summary mode repeats the date branch's per-row totals and aggregate columns,
                    ' using DataGridView2. Here opening the connection also sits inside the Try.
                    If Rb_Summary.Checked = True Then
                        For Each row As DataGridViewRow In DataGridView2.Rows
                            If Not row.IsNewRow Then
                                gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"
                                Dim rowtext As String = row.Cells(0).Value
                                rowtext = rowtext.TrimStart("[")
                                rowtext = rowtext.TrimEnd("]")
                                rowtext = rowtext.TrimStart("'")
                                Dim gFileTotalRecordCount As String = Nothing
                                Dim gFilenodeRecordCount As String = Nothing
                                Dim conn As OleDb.OleDbConnection = Nothing

                                Try


                                    ' Totals are read only when Svr_sCAAT_Active is False, and
                                    ' otherwise both stay Nothing.
                                    If Svr_sCAAT_Active = False Then

                                        Dim tkstr As Object = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                        If gREeCAATDemo = True Then
                                            conn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                        Else
                                            conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        End If
                                        conn.Open()
                                        Dim comm As New OleDb.OleDbCommand(tkstr, conn)
                                        comm.CommandType = System.Data.CommandType.Text
                                        Dim theDataReader As OleDb.OleDbDataReader = comm.ExecuteReader()
                                        Do While theDataReader.Read()
                                            gFileTotalRecordCount = CDbl(theDataReader.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                            gFilenodeRecordCount = theDataReader.Item(1)
                                        Loop
                                        theDataReader.Close()


                                    End If

                                Catch ex As Exception
                                Finally
                                    If conn IsNot Nothing Then conn.Dispose()
                                End Try
                                If Svr_sCAAT_Active = False Then


                                    If row.Cells(1).Value = True Then
                                        ' The same zero-or-missing test as in the date branch
                                        ' decides whether the percentage column is empty or a
                                        ' division.
                                        If gFileTotalRecordCount = 0 Or gFileTotalRecordCount = "0" Then
                                            gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & rowtext & "],'' As [PercentageOf" & rowtext & "],"
                                        Else
                                            gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & rowtext & "],((Sum([" & row.Cells(0).Value & "]))/" & gFileTotalRecordCount & ")*100 As [PercentageOf" & rowtext & "],"

                                        End If


                                    End If


                                    If row.Cells(2).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & rowtext & "],"

                                    End If
                                    If row.Cells(3).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Max([" & row.Cells(0).Value & "])) As [Max_" & rowtext & "],"

                                    End If
                                    If row.Cells(4).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Min([" & row.Cells(0).Value & "])) As [Min_" & rowtext & "],"


                                    End If
                                    If row.Cells(5).Value = True Then
                                        If gFilenodeRecordCount Is Nothing Then
                                            gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & rowtext & "],'' As [PercentageOfCount_" & rowtext & "],"
                                        Else
                                            gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & rowtext & "], ((Count(isnull([" & row.Cells(0).Value & "])))/" & gFilenodeRecordCount & ")*100 As [PercentageOfCount_" & rowtext & "],"
                                        End If

                                    End If

                                End If

                            End If

                        Next
                        ' Unlike the date branch, there is no Try here. An empty grid makes this
                        ' line throw, and the outer Catch reports it.
                        gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)

                        gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)

                        If Svr_sCAAT_Active = False Then

                            If Rb_EntireMatch.Checked = True Then
                                ' Grouping by the text field gives one row per distinct value that
                                ' is left, each with the chosen aggregate columns.
                                reGQryStr = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & If(chartype Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & chartype & ")") & " group by " & gReFirstFld & " "
                            ElseIf Rb_CellContains.Checked = True Then
                                ' In cell-contains mode the WHERE clause is the chained Not Like
                                ' tests, or "Is Not Null" when only "Blanks" was listed.
                                reGQryStr = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & chartype & " group by " & gReFirstFld & " "

                            End If
                        End If
                    ElseIf Rb_Details.Checked = True Then
                        If Svr_sCAAT_Active = False Then
                            ' When "Blanks" was listed, "or IS NULL" brings back the empty cells
                            ' that Not In and Not Like would otherwise drop.
                            If BlankCount >= 1 Then        ' Include List to Exclude list option change in certain case
                                If Rb_EntireMatch.Checked = True Then
                                    ' Example: values x and y with "Blanks" give "where [F] Not In
                                    ' ( ('x'), ('y')) or [F] IS NULL".
                                    reGQryStr = " SELECT " & Chrdetails & " from [" & tabname & "] where " & If(chartype Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & chartype & ")") & " or " & gReFirstFld & " IS NULL"
                                ElseIf Rb_CellContains.Checked = True Then
                                    reGQryStr = " SELECT " & Chrdetails & " from [" & tabname & "] where " & chartype & " Or " & gReFirstFld & " IS NULL"
                                End If

                            Else


                                If Rb_EntireMatch.Checked = True Then
                                    ' Without "Blanks", rows whose field is empty drop out,
                                    ' because they fail both Not In and Is Not Null.
                                    reGQryStr = " SELECT " & Chrdetails & " from [" & tabname & "] where " & If(chartype Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & chartype & ")")
                                ElseIf Rb_CellContains.Checked = True Then
                                    reGQryStr = " SELECT " & Chrdetails & " from [" & tabname & "] where " & chartype & ""

                                End If
                            End If
                        End If
                    End If

                End If

            ElseIf Rb_NumericType.Checked = True Then

                ' The numeric branch follows the text branch step by step, but uses ListBox3,
                ' DataGridView3 and the Rb_EntireMatch1 and Rb_CellContains1 buttons.
                Dim Numtype As String = Nothing
                ' Without a numeric field, the combo is marked and the method exits.
                If Cbo_NumericField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_NumericField, "Select Numeric Field")
                    Exit Sub

                Else
                    If Rb_Summary.Checked = True Then
                        If lstNumSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstNumSelFlds, "Select a Numeric Field")
                            DialogResult = Windows.Forms.DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    gReFirstFld = "[" & Cbo_NumericField.SelectedItem & "]"
                    If ListBox3.Items.Count = 0 Then

                        MessageBox.Show("Please Provide the Numeric Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub


                    Else
                        For i As Integer = 0 To ListBox3.Items.Count - 1
                            If ListBox3.Items(i).ToString = "Blanks" Then
                                BlankCount += 1

                            Else

                                If Rb_EntireMatch1.Checked = True Then
                                    ' Whole-match numbers go in without quotes, so they are
                                    ' compared as numbers. The values 10 and 25 give " (10), (25)"
                                    ' once the last comma is trimmed.
                                    Numtype = Numtype & " (" & ListBox3.Items(i).ToString() & "),"

                                ElseIf Rb_CellContains1.Checked = True Then

                                    ' Cell-contains mode tests the field's text form with Like, so
                                    ' "5" also excludes 15 and 250.
                                    Numtype = Numtype & gReFirstFld & " Not Like ('%" & ListBox3.Items(i).ToString().Replace("'", "''") & "%')" & " AND "


                                End If
                            End If

                        Next i

                        If Rb_EntireMatch1.Checked = True Then
                            If Numtype IsNot Nothing Then Numtype = Numtype.TrimEnd(",")
                        ElseIf Rb_CellContains1.Checked = True Then
                            ' With only "Blanks" listed, the test becomes Is Not Null. The trims
                            ' below then take off the trailing " AND " exactly as in the text
                            ' branch.
                            If Numtype Is Nothing Then Numtype = gReFirstFld & " Is Not Null"
                            Numtype = Numtype.TrimEnd(" ")
                            Numtype = Numtype.TrimEnd("D")
                            Numtype = Numtype.TrimEnd("N")
                            Numtype = Numtype.TrimEnd("A")
                            Numtype = Numtype.TrimEnd(" ")

                        End If
                    End If

                    ' Column list for the numeric detail query, built from the checked fields in
                    ' order.
                    Dim Numdetails As String = Nothing
                    For j As Integer = 0 To gRESelFld_ToDis.Count - 1

                        Numdetails = Numdetails & "[" & gRESelFld_ToDis.Item(j).ToString() & "],"

                    Next j
                    Numdetails = Numdetails.TrimEnd(",")

                    If Rb_Summary.Checked = True Then

                        ' Per-row totals and aggregate columns come from DataGridView3 in the same
                        ' way as the other two branches.
                        For Each row As DataGridViewRow In DataGridView3.Rows
                            If Not row.IsNewRow Then
                                gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"
                                Dim rowtext As String = row.Cells(0).Value

                                rowtext = rowtext.TrimStart("[")
                                rowtext = rowtext.TrimEnd("]")
                                rowtext = rowtext.TrimStart("'")
                                Dim gFileTotalRecordCount As String = Nothing
                                Dim gFilenodeRecordCount As String = Nothing
                                Dim conn As OleDb.OleDbConnection = Nothing


                                Try


                                    If Svr_sCAAT_Active = False Then


                                        ' The totals for the percentages are read with the same
                                        ' gReActualcond filter used in the other branches.
                                        Dim tkstr As Object = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                        If gREeCAATDemo = True Then
                                            conn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                        Else
                                            conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        End If
                                        conn.Open()
                                        Dim comm As New OleDb.OleDbCommand(tkstr, conn)
                                        comm.CommandType = System.Data.CommandType.Text
                                        Dim theDataReader As OleDb.OleDbDataReader = comm.ExecuteReader()

                                        Do While theDataReader.Read()
                                            gFileTotalRecordCount = CDbl(theDataReader.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                            gFilenodeRecordCount = theDataReader.Item(1)

                                        Loop
                                        theDataReader.Close()

                                    End If
                                Catch ex As Exception
                                Finally
                                    If conn IsNot Nothing Then conn.Dispose()
                                End Try
                                If Svr_sCAAT_Active = False Then

                                    If row.Cells(1).Value = True Then
                                        ' The same zero-or-missing check avoids a division by zero
                                        ' in the percentage column.
                                        If gFileTotalRecordCount = 0 Or gFileTotalRecordCount = "0" Then
                                            gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & rowtext & "],'' As [PercentageOf" & rowtext & "],"
                                        Else
                                            gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & rowtext & "],((Sum([" & row.Cells(0).Value & "]))/" & gFileTotalRecordCount & ")*100 As [PercentageOf" & rowtext & "],"

                                        End If

                                    End If


                                    If row.Cells(2).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & rowtext & "],"

                                    End If
                                    If row.Cells(3).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Max([" & row.Cells(0).Value & "])) As [Max_" & rowtext & "],"

                                    End If
                                    If row.Cells(4).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Min([" & row.Cells(0).Value & "])) As [Min_" & rowtext & "],"


                                    End If
                                    If row.Cells(5).Value = True Then
                                        If gFilenodeRecordCount Is Nothing Then
                                            gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & rowtext & "],'' As [PercentageOfCount_" & rowtext & "],"
                                        Else
                                            gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & rowtext & "], ((Count(isnull([" & row.Cells(0).Value & "])))/" & gFilenodeRecordCount & ")*100 As [PercentageOfCount_" & rowtext & "],"
                                        End If

                                    End If
                                End If
                            End If

                        Next
                        ' An empty grid makes this Substring throw, and the outer Catch shows the
                        ' message.
                        gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)

                        gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)

                        If Svr_sCAAT_Active = False Then

                            ' Summary rows are grouped by the numeric field's value after the
                            ' listed numbers are removed.
                            If Rb_EntireMatch1.Checked = True Then

                                reGQryStr = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & If(Numtype Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & Numtype & ")") & " group by " & gReFirstFld & " "

                            ElseIf Rb_CellContains1.Checked = True Then

                                reGQryStr = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & Numtype & " group by " & gReFirstFld & " "

                            End If
                        End If
                    ElseIf Rb_Details.Checked = True Then
                        If Svr_sCAAT_Active = False Then
                            ' "Blanks" adds "or ... is NULL", so rows with no number are kept
                            ' alongside the rows that pass the exclusion test.
                            If BlankCount >= 1 Then        ' Include List to Exclude list option change in certain case
                                If Rb_EntireMatch1.Checked = True Then

                                    reGQryStr = " SELECT " & Numdetails & " from [" & tabname & "] where " & If(Numtype Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & Numtype & ")") & " or " & gReFirstFld & " is NULL"

                                ElseIf Rb_CellContains1.Checked = True Then

                                    reGQryStr = " SELECT " & Numdetails & " from [" & tabname & "] where " & Numtype & " Or " & gReFirstFld & " is NULL"

                                End If

                            Else

                                If Rb_EntireMatch1.Checked = True Then

                                    reGQryStr = " SELECT " & Numdetails & " from [" & tabname & "] where " & If(Numtype Is Nothing, gReFirstFld & " Is Not Null", gReFirstFld & " Not In (" & Numtype & ")")

                                ElseIf Rb_CellContains1.Checked = True Then

                                    reGQryStr = " SELECT " & Numdetails & " from [" & tabname & "] where " & Numtype & ""

                                End If
                            End If
                        End If

                    End If

                End If

            End If


            ' gREQryStr is the shared global that the later loading step reads. It is Nothing if
            ' no branch built a query.
            gREQryStr = reGQryStr

            ' GFName tags this run and also fills two audit-log fields below.
            GFName = "ListToDelete"
            ' Closing the form does not end this method. Everything after this line reads only
            ' globals and locals, not the form's controls.
            Me.Close()

            ' gReintFld holds the query with every ' doubled, so "Like ('%x%')" becomes "Like
            ' (''%x%'')".
            gReintFld = gREQryStr
            gReintFld = gReintFld.Replace("'", "''")
            ' The field kind chosen at the top is only now moved into gReMaxVal, after the query
            ' text is complete.
            gReMaxVal = gReMaxVal1

            'FOR AUDIT LOG---------------------------------------------------------
            EmptyAuditLogVariables() 'Call making all variables of audit log empty.


            ' gReRngFrom takes the "List_Delete" marker, and the audit fields below copy the
            ' working globals one to one.
            gReRngFrom = List_To_Delete
            ALgRechkFunc = GFName
            ALgRetypofFunc = GFName

            ' The audit copy takes the globals as they stand after query building, including the
            ' trimmed gReSecFld and gRePeriodType.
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

            'FOR AUDIT LOG---------------------------------------------------------
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                ' Runs only when the trend-line status is "Yes" and eCTemp is not "Yes".
                Empty_Gridview_on_page_Load()
            End If

            ' The wait message is shown before the progress bar starts and stays up while data
            ' loads.
            Call WINCER_PF.processThread.Show("Extracting data...Please wait...")
            Dim myFrmNavigate1 As New FrmNavigate
            STartProgressBar()
            With myFrmNavigate1
                If Svr_sCAAT_Active = False Then
                    ' A True result means the data is in cDs. On False, the text in WINCER_Err_Msg
                    ' is shown and the method ends.
                    If FrmResultsEarlyBinding() = True Then
                        ' An empty first table gives a "No Records Found" message instead of an
                        ' export.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            ' Alerts and screen updates are turned off before the export. The
                            ' outer Catch turns both back on if an exception occurs.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            ' LoadClassify runs before ExportToExcel on the same FrmNavigate
                            ' instance.
                            .LoadClassify()
                            .ExportToExcel()
                            EndProgressBar()
                            Exit Sub

                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                Else
                    ' When Svr_sCAAT_Active is True, no query was built, so only the progress bar
                    ' is closed.
                    EndProgressBar()
                End If
                ' This line runs only on the Svr_sCAAT_Active path, because every other path exits
                ' above.
                .DataGridView1.DoubleBuffered(True)
            End With
        Catch ex As Exception
            ' Restores the workbook settings, the cursor and the progress bar before showing the
            ' exception text, so the host is not left frozen.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

End Class
