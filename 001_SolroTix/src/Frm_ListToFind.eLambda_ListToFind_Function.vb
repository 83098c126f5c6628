' Reads the find-list settings on this form, checks that the needed choices are made, and builds
' an Access SQL query that picks rows whose date, text or number column matches a user-supplied
' list. The result is either plain detail rows or grouped sums, averages, maxima, minima and
' counts, with percentages of the whole table. For those percentages it first runs a totals query
' per aggregated column over OLE DB and writes the totals into the query text as constants. The
' query and the settings used are left in shared globals and copied into the AL-prefixed audit-log
' globals. The method then walks each listed workbook and worksheet, points tabname at the sheet,
' calls FrmResultsEarlyBinding and a FrmNavigate instance, and saves the workbook. Option Compare
' Text makes the = string comparisons here, such as the "Blanks" checks, ignore case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any missing choice makes the method return early. Only the branch for the checked value type
    ''' (date, character or numeric) builds a query. Every query-building step sits under
    ''' Svr_sCAAT_Active = False, so when that flag is True, Runquery stays Nothing and gREQryStr
    ''' receives Nothing.
    ''' </summary>
    Private Sub eLambda_ListToFind_Function()

        ' Clears marks left by an earlier attempt, so only problems found in this pass are shown.
        ErrorProvider1.Clear()
        EmptyGlobalVariables()
        ' Counts the "Blanks" entries in the chosen value list. Any count of one or more adds an
        ' "IS NULL" alternative to the detail queries and to the date summary query.
        Dim counter As Integer = 0

#Region "Assign Global Variable values"

        ' gReMinVal1 records the output mode. If neither radio is checked, it keeps whatever value
        ' it had on entry.
        If Rb_Details.Checked Then
            gReMinVal1 = "Details"
        ElseIf Rb_Summary.Checked Then
            gReMinVal1 = "Summary"
        End If

        ' gReMaxVal1 records the value type and is copied into gReMaxVal after the query is built,
        ' so it also reaches the audit log.
        If Rb_DateType.Checked Then
            gReMaxVal1 = "Date"
        ElseIf Rb_CharacterType.Checked Then
            gReMaxVal1 = "Character"
        ElseIf Rb_NumericType.Checked Then
            gReMaxVal1 = "Numeric"
        End If

        ' Assign the values to global variable before hitting OK button
        ' to refresh any changes being made in the form by the user
        Try
            ' For a trend line, a real summary column is required. Both a missing selection and
            ' the placeholder entry are rejected, and the placeholder check ignores case because
            ' of Option Compare Text.
            If TrendLineStatus = True Then
                If cb_SummaryCol.SelectedItem Is Nothing OrElse cb_SummaryCol.SelectedItem.ToString = "--Please select ColName--" Then
                    MessageBox.Show("Please select valid column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' Sets the chart placement flags. Showing the chart on the form forces both
            ' sheet-placement flags to False, so they never carry over from an earlier worksheet
            ' choice. If neither placement radio is checked, all three flags keep their previous
            ' values.
            If rb_Chart.Checked = True Then
                If Rb_WorkSheet.Checked = True Then
                    TrendChartDisplayForm = False
                    If rb_newsheet.Checked = True Then
                        TrendChartNewsheet = True
                    Else
                        TrendChartNewsheet = False
                    End If
                    If rb_BelowData.Checked = True Then
                        TrendChartPositionBelow = True
                    Else
                        TrendChartPositionBelow = False
                    End If
                ElseIf Rb_DisplayForm.Checked = True Then
                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False
                End If
            End If
        Catch ex As Exception
        End Try

        '' Condition for no selected fields found-- Added on 31/08/2016
        Try
            ' Rebuilt on every call from the checked items, in list order. The detail queries
            ' below use this order for their column list, and at least one item must be checked to
            ' go on.
            gRESelFld_ToDis = New ArrayList

            For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(i) = True Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString())
                End If
            Next
            If gRESelFld_ToDis.Count = 0 Then
                MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The form is shown again and Excel's cursor is reset, because the user must fix
                ' the selection and retry.
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        ' Stays Nothing unless one of the branches below builds a query.
        Dim Runquery As String = Nothing

#End Region

        Try
            ' ----------Assign values when Date Tab is selected----------------------------------------------
            If Rb_DateType.Checked = True Then
                ' gReMinVal is set before the date validations, so it is already changed even when
                ' a check below makes the method return.
                gReMinVal = "DateType"
                Dim datefilter As String = Nothing
                Dim weekday As New ArrayList
                ' Nothing here means no date column has been picked.
                If Cbo_DateField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_DateField, "Select Date Field")
                    Exit Sub
                End If
                If Rb_Summary.Checked = True Then
                    If lstSelFlds.CheckedItems.Count = 0 Then
                        ErrorProvider1.SetError(lstSelFlds, "Select a Numeric Field")
                        ' Setting DialogResult to None keeps a modal form open after an OK-type
                        ' button click, so the user can correct the input.
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                End If
                ' The field name is wrapped in brackets so that names with spaces or reserved
                ' words work as SQL identifiers.
                gReFirstFld = "[" & Cbo_DateField.SelectedItem & "]"

                ' When Date Type "List of Dates" was checked
                If Rb_DateListOfDates.Checked = True Then
                    ' The string "False"/"True" in ListToFind_Holidays records which date mode
                    ' built the query.
                    ListToFind_Holidays = "False"
                    ' The Integer count is compared with Nothing, which converts to 0, so this
                    ' tests for an empty list.
                    If ListBox1.Items.Count = Nothing Then
                        MessageBox.Show("Please Provide the dates.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If

                    ' Each entry except "Blanks" becomes a CDATE literal in the IN list. Single
                    ' quotes are doubled so the text stays inside the literal. For example, the
                    ' entries x, Blanks, y give " CDATE('x'), CDATE('y')" with counter = 1.
                    For date1 As Integer = 0 To ListBox1.Items.Count - 1
                        If ListBox1.Items(date1).ToString = "Blanks" Then
                            counter += 1
                        Else
                            If Svr_sCAAT_Active = False Then
                                datefilter = datefilter & " " & "CDATE('" & ListBox1.Items(date1).ToString.Replace("'", "''") & "')" & ","
                            End If
                        End If
                    Next
                    ' When every entry is "Blanks", the filter becomes "NULL". "IN (NULL)" matches
                    ' no rows, so only the added "IS NULL" test selects records.
                    If datefilter Is Nothing Then datefilter = "NULL"
                    datefilter = datefilter.TrimEnd(",")

                ElseIf Rb_DateHolidayList.Checked = True Then  ' When Date Type "DateHolidayList" was checked
                    ListToFind_Holidays = "True"
                    ' Plain And evaluates all seven checks. The error appears only when no weekday
                    ' box is ticked.
                    If Chk_Date_Monday.Checked = False And Chk_Date_Tuesday.Checked = False And Chk_Date_Wednesday.Checked = False And Chk_Date_Thursday.Checked = False And Chk_Date_Friday.Checked = False And Chk_Date_Saturday.Checked = False And Chk_Date_Sunday.Checked = False Then
                        MessageBox.Show("Please Select the Day to Perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                    ' Access weekday() numbers days from 1 = Sunday to 7 = Saturday, which is why
                    ' Monday is 2 and Sunday is 1. The weekday list records the chosen names in
                    ' Monday-to-Sunday order for the Details query below.
                    If Svr_sCAAT_Active = False Then
                        If Chk_Date_Monday.Checked = True Then
                            datefilter = datefilter & "weekday(" & gReFirstFld & ")=2 or "
                            weekday.Add("Monday")
                        End If
                        If Chk_Date_Tuesday.Checked = True Then
                            datefilter = datefilter & "weekday(" & gReFirstFld & ")=3 or "
                            weekday.Add("Tuesday")
                        End If
                        If Chk_Date_Wednesday.Checked = True Then
                            datefilter = datefilter & "weekday(" & gReFirstFld & ")=4 or "
                            weekday.Add("Wednesday")
                        End If
                        If Chk_Date_Thursday.Checked = True Then
                            datefilter = datefilter & "weekday(" & gReFirstFld & ")=5 or "
                            weekday.Add("Thursday")
                        End If
                        If Chk_Date_Friday.Checked = True Then
                            datefilter = datefilter & "weekday(" & gReFirstFld & ")=6 or "
                            weekday.Add("Friday")
                        End If
                        If Chk_Date_Saturday.Checked = True Then
                            datefilter = datefilter & "weekday(" & gReFirstFld & ")=7 or "
                            weekday.Add("Saturday")
                        End If
                        If Chk_Date_Sunday.Checked = True Then
                            datefilter = datefilter & "weekday(" & gReFirstFld & ")=1 or "
                            weekday.Add("Sunday")
                        End If
                    End If
                    ' These lines strip the final " or ". For example, "weekday([D])=2 or
                    ' weekday([D])=3 or " loses its trailing space, then "r", then "o", leaving
                    ' "...=3 " with one harmless trailing space.
                    datefilter = datefilter.TrimEnd(" ")
                    datefilter = datefilter.TrimEnd("r")
                    datefilter = datefilter.TrimEnd("o")
                End If

                ' Each non-new grid row names a numeric column in cell 0. Cells 1 to 5 are the
                ' Sum, Avg, Max, Min and Count tick boxes. In the date branch the grid is read for
                ' both Summary and Details, but Details later replaces gRePeriodType.
                For Each row As DataGridViewRow In DataGridView1.Rows
                    If Not row.IsNewRow Then
                        ' gReSecFld collects the bracketed aggregate columns for the inner SELECT
                        ' of the date summary query. The trailing comma is removed after the loop.
                        gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"
                        Dim RowName As String
                        RowName = row.Cells(0).Value
                        ' Removes every leading "[", every trailing "]" and every leading "'" so
                        ' that the name can be embedded in aliases such as [Sum_Name].
                        RowName = RowName.TrimStart("[")
                        RowName = RowName.TrimEnd("]")
                        RowName = RowName.TrimStart("'")
                        Dim Count1 As String = Nothing
                        Dim CountSum As String = Nothing

                        If Svr_sCAAT_Active = False Then
                            Try
                                ' Totals over the whole table, restricted only by gReActualcond.
                                ' The query reads tabname and s as they were when this method
                                ' began, because the loop at the end is what reassigns them.
                                Dim str2 As Object = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                Dim myConnection2 As OleDbConnection
                                ' gREeCAATDemo picks an Access database file. Otherwise the
                                ' workbook at path s is opened through the ACE Excel driver with
                                ' HDR=YES, so the first sheet row supplies the column names.
                                If gREeCAATDemo Then
                                    myConnection2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    myConnection2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                                End If
                                myConnection2.Open()
                                Try
                                    Dim myCommand2 As New OleDbCommand(str2, myConnection2)
                                    myCommand2.CommandType = CommandType.Text
                                    Dim myReader2 As OleDbDataReader = myCommand2.ExecuteReader()
                                    While myReader2.Read
                                        ' InvariantCulture keeps a "." decimal point in the number
                                        ' written into the SQL, so a total of 1234.5 never becomes
                                        ' "1234,5". If the sum is Null, CDbl throws, the empty
                                        ' Catch swallows it, and both Count1 and CountSum stay
                                        ' Nothing.
                                        Count1 = CDbl(myReader2.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                        CountSum = myReader2.Item(1)
                                    End While
                                    myReader2.Close()
                                Finally
                                    ' The Finally block closes the connection even when the
                                    ' command or the reader throws.
                                    myConnection2.Close()
                                End Try

                            Catch ex As Exception
                            End Try
                        End If
                        If Svr_sCAAT_Active = False Then
                            If row.Cells(1).Value = True Then
                                If Count1 = 0 Or Count1 = "0" Then
                                    ' A zero total takes this branch and emits an empty-string
                                    ' percentage column, which avoids a division by zero in the
                                    ' generated SQL.
                                    gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & RowName & "]," & "'' As [PercentageOf" & RowName & "]" & ","
                                Else
                                    ' The group's sum is divided by the whole-table total. For
                                    ' example, Count1 = "500" gives "((Sum([Amt]))/500)*100 As
                                    ' [PercentageOfAmt]", and a group summing to 125 shows 25.
                                    gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & RowName & "]," & "((Sum([" & row.Cells(0).Value & "]))/" & Count1 & ")*100" & " As [PercentageOf" & RowName & "]" & ","
                                End If
                            End If
                            If row.Cells(2).Value = True Then
                                gRePeriodType = gRePeriodType & "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & RowName & "]" & ","
                            End If
                            If row.Cells(3).Value = True Then
                                gRePeriodType = gRePeriodType & "(Max([" & row.Cells(0).Value & "])) As [Max_" & RowName & "]" & ","
                            End If
                            If row.Cells(4).Value = True Then
                                gRePeriodType = gRePeriodType & "(Min([" & row.Cells(0).Value & "])) As [Min_" & RowName & "]" & ","
                            End If
                            If row.Cells(5).Value = True Then
                                If CountSum = Nothing Then
                                    ' Count(isnull(x)) counts every row in the group, because
                                    ' IsNull returns True or False and never Null. Without a table
                                    ' row count, the percentage column is left empty.
                                    gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & RowName & "]" & ", '' As [PercentageOfCount_" & RowName & "]" & ","
                                Else
                                    ' The group's row count is divided by the table's row count.
                                    ' For example, with CountSum = 200, a group of 40 rows shows
                                    ' 20.
                                    gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & RowName & "]" & ", ((Count(isnull([" & row.Cells(0).Value & "])))/" & CountSum & ")*100" & " As [PercentageOfCount_" & RowName & "]" & ","
                                End If
                            End If
                        End If
                    End If
                Next

                Try
                    ' Drops the trailing comma. With no grid rows the string is empty,
                    ' Substring(0, -1) throws, and the Catch leaves it unchanged.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                Catch ex As Exception
                End Try
                Try
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                Catch ex As Exception
                End Try

                If Svr_sCAAT_Active = False Then
                    If Rb_DateListOfDates.Checked = True Then 'When date options is listofdate
                        gReIncrVal = "Day"
                        If Rb_Summary.Checked = True Then
                            If counter >= 1 Then
                                ' datediff with the 'y' interval against day 0 gives a whole-day
                                ' offset, so grouping by MonthOffset gives one row per date. For
                                ' example, offset 45 is turned back into its date by
                                ' dateadd('y',45,0). A Null date gives an empty Day cell.
                                Runquery =
                                    "SELECT iif(x.MonthOffset is Null,""""," & _
                                            "dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType &
                                        " FROM ( " & _
                                        " SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld &
                                          "  FROM [" & tabname & "] where " & gReFirstFld & " in (" & datefilter & ")" + " or " & gReFirstFld & " IS NULL" & ") x " & _
                                        " GROUP BY MonthOffset ORDER BY MonthOffset "
                            Else
                                Runquery =
                                    "SELECT iif(x.MonthOffset is Null,""""," & _
                                            "dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType &
                                        " FROM ( " & _
                                        " SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld &
                                          "  FROM [" & tabname & "] where " & gReFirstFld & " in (" & datefilter & ")" & ") x " & _
                                        " GROUP BY MonthOffset ORDER BY MonthOffset "
                            End If
                        ElseIf Rb_Details.Checked = True Then
                            ' Detail mode ignores the grid aggregates and selects only the fields
                            ' checked in Select Fields, in that order.
                            gRePeriodType = vbNullString
                            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
                            Next
                            gRePeriodType = gRePeriodType.TrimEnd(",")
                            ' The If operator adds the "IS NULL" alternative only when at least
                            ' one "Blanks" entry was listed.
                            Runquery = "Select " & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " in (" & datefilter & ")" & If(counter >= 1, " or " & gReFirstFld & " IS NULL", "")
                        End If
                    ElseIf Rb_DateHolidayList.Checked = True Then
                        gReIncrVal = "WeekDay"
                        If Rb_Summary.Checked = True Then
                            ' Switch turns the weekday number back into a day name for the Day
                            ' column. Rows are grouped by weekday number, and the filter keeps
                            ' only the ticked days.
                            Runquery = "select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gRePeriodType & " from [" & tabname & "] where " & datefilter & "  group by (weekday(" & gReFirstFld & ")) "
                        ElseIf Rb_Details.Checked = True Then
                            gRePeriodType = vbNullString
                            ' The weekday-number filter built above is discarded. Detail mode
                            ' rebuilds the filter by comparing day names taken from the weekday
                            ' list.
                            datefilter = vbNullString

                            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
                            Next

                            gRePeriodType = gRePeriodType.TrimEnd(",")

                            For i As Integer = 0 To weekday.Count - 1
                                datefilter = datefilter & "Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') = '" & weekday(i).ToString & "'" + " Or "
                            Next
                            ' Strips the final " Or ". For example, "...= 'Friday' Or " loses a
                            ' space, "r", "O" and another space, ending at "'Friday'". The "O"
                            ' trim is case-sensitive, so it removes only the capital letter added
                            ' here.
                            datefilter = datefilter.TrimEnd(" ")
                            datefilter = datefilter.TrimEnd("r")
                            datefilter = datefilter.TrimEnd("O")
                            datefilter = datefilter.TrimEnd(" ")
                            Runquery = "Select " & gRePeriodType & " from [" & tabname & "] where " & datefilter & ""
                        End If
                    End If
                End If
                ' ----------Assign values when Character Tab is selected----------------------------------------------
            ElseIf Rb_CharacterType.Checked = True Then
                Dim Charfilter As String = Nothing
                If Cbo_CharacterField.SelectedItem = Nothing Then
                    ' The character branch mirrors the date branch's checks, using the character
                    ' column and its own value list and grid.
                    ErrorProvider1.SetError(Cbo_CharacterField, "Select Date Field")
                    Exit Sub
                End If
                If Rb_Summary.Checked = True Then
                    If lstCharSelFlds.CheckedItems.Count = 0 Then
                        ErrorProvider1.SetError(lstCharSelFlds, "Select a Numeric Field")
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                End If
                gReFirstFld = "[" & Cbo_CharacterField.SelectedItem & "]"
                If ListBox2.Items.Count = Nothing Then
                    MessageBox.Show("Please Provide the Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                ' Entire Match builds a quoted IN list such as " ('abc'), ('o''k')". Cell Contains
                ' builds "[F] Like ('%abc%') OR " terms, with the % wildcards of the ANSI syntax
                ' the OLE DB provider accepts. "Blanks" entries only add to counter.
                For char1 As Integer = 0 To ListBox2.Items.Count - 1
                    If ListBox2.Items(char1).ToString = "Blanks" Then
                        counter += 1
                    Else
                        If Rb_EntireMatch.Checked = True Then
                            Charfilter = Charfilter & " " & "('" & ListBox2.Items(char1).ToString.Replace("'", "''") & "')" & ","
                        ElseIf Rb_CellContains.Checked = True Then
                            Charfilter = Charfilter & gReFirstFld & " Like ('%" & ListBox2.Items(char1).ToString.Replace("'", "''") & "%') OR "
                        End If
                    End If
                Next
                If Rb_EntireMatch.Checked = True Then
                    ' If only "Blanks" was listed, the filter becomes "NULL". An IN list then
                    ' matches nothing, and a bare "where NULL" selects no rows unless the "IS
                    ' NULL" alternative follows.
                    Charfilter = If(Charfilter, "NULL").TrimEnd(",")
                ElseIf Rb_CellContains.Checked = True Then
                    ' Removes the trailing " OR ": first the space, then "R", "O" and the space
                    ' again. Each term ends in ")", so no character of the value itself is
                    ' trimmed.
                    Charfilter = If(Charfilter, "NULL").TrimEnd(" ")
                    Charfilter = Charfilter.TrimEnd("R")
                    Charfilter = Charfilter.TrimEnd("O")
                    Charfilter = Charfilter.TrimEnd(" ")
                End If
                Dim TypeField As String = Nothing
                ' TypeField is the bracketed column list for the detail queries. gRESelFld_ToDis
                ' was required to be non-empty above, so the list has at least one field.
                For TypeStr As Integer = 0 To gRESelFld_ToDis.Count - 1
                    TypeField = TypeField & "[" & gRESelFld_ToDis(TypeStr).ToString & "]" & ","
                Next
                TypeField = TypeField.TrimEnd(",")
                ' Summary groups by the character column itself, with one output row per distinct
                ' matching value. counter is not consulted in this branch, so "Blanks" entries add
                ' no Null rows here.
                If Rb_Summary.Checked = True Then
                    For Each row As DataGridViewRow In DataGridView2.Rows
                        If Not row.IsNewRow Then
                            gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"
                            Dim RowName As String
                            RowName = row.Cells(0).Value
                            RowName = RowName.TrimStart("[")
                            RowName = RowName.TrimEnd("]")
                            RowName = RowName.TrimStart("'")
                            Dim Count1 As String = Nothing
                            Dim CountSum As String = Nothing
                            Try
                                If Svr_sCAAT_Active = False Then
                                    Dim str2 As Object = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                    Dim myConnection2 As OleDbConnection
                                    If gREeCAATDemo Then
                                        myConnection2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                    Else
                                        myConnection2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                                    End If
                                    myConnection2.Open()
                                    Try
                                        Dim myCommand2 As New OleDbCommand(str2, myConnection2)
                                        myCommand2.CommandType = CommandType.Text
                                        Dim myReader2 As OleDbDataReader = myCommand2.ExecuteReader()
                                        While myReader2.Read
                                            Count1 = CDbl(myReader2.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                            CountSum = myReader2.Item(1)
                                        End While
                                        myReader2.Close()
                                    Finally
                                        myConnection2.Close()
                                    End Try
                                End If
                            Catch ex As Exception
                            End Try
                            If Svr_sCAAT_Active = False Then
                                If row.Cells(1).Value = True Then
                                    If Count1 = 0 Or Count1 = "0" Then
                                        gRePeriodType = gRePeriodType & "" & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & RowName & "]," & "''" & " As [PercentageOf" & RowName & "]" & ","
                                    Else
                                        gRePeriodType = gRePeriodType & "" & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & RowName & "]," & "((Sum([" & row.Cells(0).Value & "]))/" & Count1 & ")*100" & " As [PercentageOf" & RowName & "]" & ","
                                    End If
                                End If
                                If row.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType & "" & "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & RowName & "]" & ","
                                End If
                                If row.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType & "" & "(Max([" & row.Cells(0).Value & "])) As [Max_" & RowName & "]" & ","
                                End If
                                If row.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType & "" & "(Min([" & row.Cells(0).Value & "])) As [Min_" & RowName & "]" & ","
                                End If
                                If row.Cells(5).Value = True Then
                                    If CountSum = Nothing Then
                                        gRePeriodType = gRePeriodType & "" & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & RowName & "]" & ", '' As [PercentageOfCount_" & RowName & "]" & ","
                                    Else
                                        gRePeriodType = gRePeriodType & "" & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & RowName & "]" & ", ((Count(isnull([" & row.Cells(0).Value & "])))/" & CountSum & ")*100" & " As [PercentageOfCount_" & RowName & "]" & ","
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' These trims have no Try around them. With no grid rows, the exception goes
                    ' to the outer Catch and the rest of the method is skipped.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                    If Svr_sCAAT_Active = False Then
                        If Rb_EntireMatch.Checked = True Then
                            ' Entire Match filters with IN and the quoted list. Cell Contains uses
                            ' the OR chain of Like terms as the whole WHERE clause.
                            Runquery = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " In (" & Charfilter & ")" & " group by " & gReFirstFld & " "
                        ElseIf Rb_CellContains.Checked = True Then
                            Runquery = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & Charfilter & " group by " & gReFirstFld & " "
                        End If
                    End If
                ElseIf Rb_Details.Checked = True Then
                    If Svr_sCAAT_Active = False Then
                        ' "Blanks" entries make the detail query also return rows whose column is
                        ' Null.
                        If counter >= 1 Then
                            If Rb_EntireMatch.Checked = True Then
                                Runquery = " SELECT " & TypeField & " from [" & tabname & "] where " & gReFirstFld & " In (" & Charfilter & ")" & " or " & gReFirstFld & " IS NULL"
                            ElseIf Rb_CellContains.Checked = True Then
                                Runquery = " SELECT " & TypeField & " from [" & tabname & "] where " & Charfilter & " Or " & gReFirstFld & " IS NULL"
                            End If
                        Else
                            If Rb_EntireMatch.Checked = True Then
                                Runquery = " SELECT " & TypeField & " from [" & tabname & "] where " & gReFirstFld & " In (" & Charfilter & ")"
                            ElseIf Rb_CellContains.Checked = True Then
                                Runquery = " SELECT " & TypeField & " from [" & tabname & "] where " & Charfilter & ""
                            End If
                        End If
                    End If
                End If
                ' ----------Assign values when Numeric Tab is selected----------------------------------------------
            ElseIf Rb_NumericType.Checked = True Then
                ' The numeric branch follows the character branch step for step, using the numeric
                ' controls and the Rb_EntireMatch1/Rb_CellContains1 radios.
                Dim Numfilter As String = Nothing
                If Cbo_NumericField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_NumericField, "Select Numeric Field")
                    Exit Sub
                End If
                If Rb_Summary.Checked = True Then
                    If lstNumSelFlds.CheckedItems.Count = 0 Then
                        ErrorProvider1.SetError(lstNumSelFlds, "Select a Numeric Field")
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                End If
                gReFirstFld = "[" & Cbo_NumericField.SelectedItem & "]"
                If ListBox3.Items.Count = Nothing Then
                    MessageBox.Show("Please Provide the Numeric Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                For num1 As Integer = 0 To ListBox3.Items.Count - 1
                    If ListBox3.Items(num1).ToString = "Blanks" Then
                        counter += 1
                    Else
                        If Rb_EntireMatch1.Checked = True Then
                            ' Entire Match writes the values without quotes, so each value enters
                            ' the IN list as a numeric literal, for example " (5), (12)".
                            Numfilter = Numfilter & " " & "(" & ListBox3.Items(num1).ToString & ")" & ","
                        ElseIf Rb_CellContains1.Checked = True Then
                            ' Cell Contains applies Like to the number's text, so 12 also matches
                            ' 112 or 120.
                            Numfilter = Numfilter & gReFirstFld & " Like ('%" & ListBox3.Items(num1).ToString.Replace("'", "''") & "%') OR "
                        End If
                    End If
                Next
                If Rb_EntireMatch1.Checked = True Then
                    ' The same Null fallback and " OR " trimming as in the character branch.
                    Numfilter = If(Numfilter, "NULL").TrimEnd(",")
                ElseIf Rb_CellContains1.Checked = True Then
                    Numfilter = If(Numfilter, "NULL").TrimEnd(" ")
                    Numfilter = Numfilter.TrimEnd("R")
                    Numfilter = Numfilter.TrimEnd("O")
                    Numfilter = Numfilter.TrimEnd(" ")
                End If
                Dim TypeField As String = Nothing
                For TypeStr As Integer = 0 To gRESelFld_ToDis.Count - 1
                    TypeField = TypeField & "[" & gRESelFld_ToDis(TypeStr).ToString & "]" & ","
                Next
                TypeField = TypeField.TrimEnd(",")
                If Rb_Summary.Checked = True Then
                    ' Each row of the numeric aggregate grid runs its own totals query before its
                    ' Sum and Count terms are built, as in the other branches.
                    For Each row As DataGridViewRow In DataGridView3.Rows
                        If Not row.IsNewRow Then
                            gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"
                            Dim RowName As String
                            RowName = row.Cells(0).Value
                            RowName = RowName.TrimStart("[")
                            RowName = RowName.TrimEnd("]")
                            RowName = RowName.TrimStart("'")
                            Dim Count1 As String = Nothing
                            Dim CountSum As String = Nothing
                            Try
                                If Svr_sCAAT_Active = False Then
                                    Dim str2 As Object = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                    Dim myConnection2 As OleDbConnection
                                    If gREeCAATDemo Then
                                        myConnection2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                    Else
                                        myConnection2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                                    End If
                                    myConnection2.Open()
                                    Try
                                        Dim myCommand2 As New OleDbCommand(str2, myConnection2)
                                        myCommand2.CommandType = CommandType.Text
                                        Dim myReader2 As OleDbDataReader = myCommand2.ExecuteReader()
                                        While myReader2.Read
                                            Count1 = CDbl(myReader2.Item(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                            CountSum = myReader2.Item(1)
                                        End While
                                        myReader2.Close()
                                    Finally
                                        myConnection2.Close()
                                    End Try
                                End If
                            Catch ex As Exception
                            End Try
                            If Svr_sCAAT_Active = False Then
                                If row.Cells(1).Value = True Then
                                    If Count1 = 0 Or Count1 = "0" Then
                                        gRePeriodType = gRePeriodType & "" & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & RowName & "]," & "''" & " As [PercentageOf" & RowName & "]" & ","
                                    Else
                                        gRePeriodType = gRePeriodType & "" & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & RowName & "]," & "((Sum([" & row.Cells(0).Value & "]))/" & Count1 & ")*100" & " As [PercentageOf" & RowName & "]" & ","
                                    End If
                                End If
                                If row.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType & "" & "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & RowName & "]" & ","
                                End If
                                If row.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType & "" & "(Max([" & row.Cells(0).Value & "])) As [Max_" & RowName & "]" & ","
                                End If
                                If row.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType & "" & "(Min([" & row.Cells(0).Value & "])) As [Min_" & RowName & "]" & ","
                                End If
                                If row.Cells(5).Value = True Then
                                    If CountSum = Nothing Then
                                        gRePeriodType = gRePeriodType & "" & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & RowName & "]" & ", '' As [PercentageOfCount_" & RowName & "]" & ","
                                    Else
                                        gRePeriodType = gRePeriodType & "" & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & RowName & "]" & ", ((Count(isnull([" & row.Cells(0).Value & "])))/" & CountSum & ")*100" & " As [PercentageOfCount_" & RowName & "]" & ","
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' Removes the trailing commas. Like the character branch, this fails into the
                    ' outer Catch when the grid is empty.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)

                    If Svr_sCAAT_Active = False Then
                        If Rb_EntireMatch1.Checked = True Then
                            Runquery = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " In (" & Numfilter & ")" & " group by " & gReFirstFld & " "
                        ElseIf Rb_CellContains1.Checked = True Then
                            Runquery = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & Numfilter & " group by " & gReFirstFld & " "
                        End If
                    End If
                ElseIf Rb_Details.Checked = True Then
                    If Svr_sCAAT_Active = False Then
                        If counter >= 1 Then
                            If Rb_EntireMatch1.Checked = True Then
                                ' "Blanks" entries add rows whose numeric column is Null.
                                Runquery = " SELECT " & TypeField & " from [" & tabname & "] where " & gReFirstFld & " In (" & Numfilter & ")" & " or " & gReFirstFld & " is NULL"
                            ElseIf Rb_CellContains1.Checked = True Then
                                Runquery = " SELECT " & TypeField & " from [" & tabname & "] where " & Numfilter & " Or " & gReFirstFld & " is NULL"
                            End If
                        Else
                            If Rb_EntireMatch1.Checked = True Then
                                Runquery = " SELECT " & TypeField & " from [" & tabname & "] where " & gReFirstFld & " In (" & Numfilter & ")"
                            ElseIf Rb_CellContains1.Checked = True Then
                                Runquery = " SELECT " & TypeField & " from [" & tabname & "] where " & Numfilter & ""
                            End If
                        End If
                    End If
                End If

            End If
            ' The finished query is published for the code that runs later. GFName tags the
            ' function name used by the audit log.
            gREQryStr = Runquery
            GFName = "ListToFind"
            ' Close does not end this method. The statements below still run and drive the result
            ' extraction.
            Me.Close()
            gReintFld = gREQryStr
            ' gReintFld is a copy of the query with each single quote doubled, and it passes to
            ' ALgReintFld below.
            gReintFld = gReintFld.Replace("'", "''")
            gReMaxVal = gReMaxVal1
            '' Assigning global values for Trendline audit log
            Try
                ' With no summary column selected, the call throws and gReRngTo keeps its previous
                ' value.
                gReRngTo = cb_SummaryCol.SelectedItem.ToString
            Catch ex As Exception

            End Try

#Region "AuditLogVariable"

            ' The audit-log globals are reset and then filled from the values just computed, so
            ' the log records the settings behind this exact query.
            EmptyAuditLogVariables()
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
#End Region

            ' The results grid is emptied only when the background trend-line status is "Yes" and
            ' eCTemp is not "Yes".
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If

            ' Each named workbook is activated in turn. A name with no open window throws, and the
            ' loop moves on to the next name.
            For n As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim workbookName As String = eLambda_WorkbookNames(n).ToString
                Try
                    Globals.ThisAddIn.Application.Windows(workbookName).Activate()
                Catch ex As Exception
                    Continue For
                End Try

                ' s now points at this workbook, and it serves as the data source for the result
                ' extraction that follows.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim sheets As New ArrayList
                Try
                    ' Sheet names are collected so that worksheet names not present in this
                    ' workbook are skipped rather than queried.
                    For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        sheets.Add(sheet.Name)
                    Next
                Catch ex As Exception
                End Try

                For Va As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim n1 As String = eLambda_WorksheetNames(Va).ToString
                    If sheets.Contains(n1) Then

                        PRISAREX_PF.processThread.Show("Loading " + Chr(34) + n1 + Chr(34) + " Results...Please Wait")
                        ' The trailing "$" is how the ACE Excel driver names a whole worksheet as
                        ' a table, and the query text uses tabname as the FROM target.
                        tabname = n1 & "$"
                        PRISAREX_PF.processThread.Show("Extracting data...Please wait...")
                        ' A new FrmNavigate is created for every sheet, so nothing carries over
                        ' between sheets through it.
                        Dim FrmNavigate1 As New FrmNavigate
                        STartProgressBar()
                        With FrmNavigate1
                            If Svr_sCAAT_Active = False Then
                                ' Results are processed only when FrmResultsEarlyBinding returns
                                ' True. Otherwise the PRISAREX_Err_Msg text is shown and the
                                ' method returns.
                                If FrmResultsEarlyBinding() = True Then
                                    If HarmoniseSheetStatus = "HarmonisedTrue" Then ' Harmonise function
                                        Me.Close()
                                        ' Exit Try leaves the outer Try, so the remaining sheets
                                        ' and workbooks are not processed, and only the final
                                        ' Excel settings lines still run.
                                        Exit Try
                                    Else
                                        ' An empty first table in cDs produces only a message, and
                                        ' no export takes place.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            If Rb_ExcelSheet.Checked Then
                                                ' Excel alerts and screen redraws are turned off
                                                ' before the export. The last lines of the method
                                                ' turn both back on.
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                                .LoadClassify()

                                                .ExportToExcel()
                                            End If

                                        End If
                                    End If
                                Else
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End If
                        End With
                    End If
                    ' These calls sit outside the sheet-name check, so they run for every listed
                    ' worksheet name, including names this workbook lacks.
                    EndProgressBar()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' A final save after all sheets of this workbook are handled.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
        Catch myerr As Exception
        End Try
        ' This runs after normal completion, after Exit Try, and after any exception the outer
        ' Catch swallowed.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Exit Sub
    End Sub
End Class
