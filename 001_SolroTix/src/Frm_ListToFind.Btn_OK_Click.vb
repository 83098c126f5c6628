' Builds an SQL query from the choices in this list-to-find dialog, runs it against the open data
' source, and then shows the rows in a navigation form, writes them to a worksheet or feeds them
' into a trendline. The click handler checks the selections and turns the date, character or
' numeric values to find into IN lists, Like chains or weekday tests. In Summary mode it first
' reads each aggregated column's overall sum and row count, so the percentage columns can divide
' by them. The finished query and the choices go into program-wide variables such as gREQryStr,
' gReFirstFld and gRePeriodType, are copied to the audit-log variables, and FrmResultsEarlyBinding
' is then called, with its rows taken from cDs. Option Compare Text makes the string comparisons
' with = here, such as the "Blanks", "True" and "Yes" checks, ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler runs in a fixed order. It resets shared state, records the output options,
    ''' checks the inputs, builds the query for the chosen field type, publishes it, closes the
    ''' dialog and then runs it. Each failed input check leaves through Exit Sub before any query is
    ''' stored, so the shared query variables are never half-published by a rejected click.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        ' When the eLambda_Status text is "True" (in any case, because of Option Compare Text),
        ' the whole click goes to eLambda_ListToFind_Function, and none of the checks or query
        ' building below runs.
        If eLambda_Status = "True" Then
            eLambda_ListToFind_Function()
        Else

            ' EmptyGlobalVariables is called before any shared query variable is appended to.
            ' gReSecFld and gRePeriodType below are built by adding onto whatever they already
            ' hold. Clearing the error provider removes icons left by an earlier rejected click.
            ErrorProvider1.Clear()
            Call EmptyGlobalVariables()
            ' Counts the "Blanks" entries in the chosen values list. A count of one or more adds
            ' an IS NULL alternative to the query, so that empty cells are found as well.
            Dim BlankStatus As Integer = 0
            ' Records the report mode as text. If neither button is checked, gReMinVal1 keeps the
            ' value it already held.
            If Me.Rb_Details.Checked = True Then
                gReMinVal1 = "Details"
            ElseIf Me.Rb_Summary.Checked = True Then
                gReMinVal1 = "Summary"
            End If
            ' The field type recorded here is copied into gReMaxVal only after the query has been
            ' built.
            If Me.Rb_DateType.Checked = True Then
                gReMaxVal1 = "Date"
            ElseIf Me.Rb_CharacterType.Checked = True Then
                gReMaxVal1 = "Character"
            ElseIf Me.Rb_NumericType.Checked = True Then
                gReMaxVal1 = "Numeric"
            End If

            Try
                ' When a trendline is requested, a summary column must be picked. An empty
                ' selection or the placeholder entry stops the click with a message. The
                ' surrounding Try ignores any exception from these checks and from the chart
                ' settings, and the click carries on.
                If TrendLineStatus = True Then
                    If cb_SummaryCol.SelectedItem Is Nothing OrElse cb_SummaryCol.SelectedItem.ToString() = "--Please select ColName--" Then
                        MessageBox.Show("Please select valid column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If


                ' Only the Chart option sets the chart placement flags. On a worksheet they follow
                ' the new-sheet and below-data buttons. On the display form both flags are forced
                ' to False.
                If Me.rb_Chart.Checked = True Then

                    If Rb_WorkSheet.Checked Then
                        TrendChartDisplayForm = False
                        If rb_newsheet.Checked Then
                            TrendChartNewsheet = True
                        Else
                            TrendChartNewsheet = False
                        End If
                        If rb_BelowData.Checked Then
                            TrendChartPositionBelow = True
                        Else
                            TrendChartPositionBelow = False
                        End If
                    ElseIf Rb_DisplayForm.Checked Then
                        TrendChartDisplayForm = True
                        TrendChartNewsheet = False
                        TrendChartPositionBelow = False
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Collect the Selected Check Box contents from the checklist to ArrayList for Display
                Try
                    ' gRESelFld_ToDis is recreated on every click and filled, in list order, with
                    ' the text of each checked field in Lst_SelInputFld. In Details mode these
                    ' become the output columns.
                    gRESelFld_ToDis = New ArrayList()
                    Dim i As Integer
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString())
                        End If
                    Next
                    ' With no checked field, the click stops: the form is shown again and Excel's
                    ' pointer returns to the default. The Exit Sub inside this Try still leaves
                    ' the method, because the Catch only swallows exceptions.
                    If gRESelFld_ToDis.Count = 0 Then
                        MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                    ' End of code to collect data from the check list to ArrayList for Display
                Catch ex As Exception
                End Try
                Try
                    ' Appends each checked entry of lstSelFlds to SamplingLoadFields. The list is
                    ' not cleared in this method, so it keeps any entries it already had before
                    ' the click.
                    For Each items In Me.lstSelFlds.CheckedItems
                        SamplingLoadFields.Add(items.ToString)
                    Next
                Catch ex As Exception
                    ' If there is nolist, there will be error
                End Try

                ' query stays Nothing unless one of the branches below builds it. Every builder is
                ' guarded by Svr_sCAAT_Active being False.
                Dim query As String
                query = Nothing
                If Me.Rb_DateType.Checked = True Then
                    ' gReMinVal is set only for the date type. The character and numeric branches
                    ' leave it unchanged.
                    gReMinVal = "DateType"
                    Dim temp As String = Nothing
                    Dim Temp22 As New ArrayList()
                    ' A missing date field marks the combo box with an error icon and leaves
                    ' without a message box. In Summary mode, at least one field must also be
                    ' checked in lstSelFlds. DialogResult is set back to None so the form stays
                    ' open after this click.
                    If Me.Cbo_DateField.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(Me.Cbo_DateField, "Select Date Field")
                        Exit Sub
                    ElseIf Rb_Summary.Checked = True Then
                        If lstSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(Me.lstSelFlds, "Select a Numeric Field")
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    ' The brackets let field names with spaces or symbols be used in the
                    ' provider's SQL. A field named Posting Date becomes [Posting Date], and this
                    ' text is reused in every clause below.
                    gReFirstFld = "[" & Me.Cbo_DateField.SelectedItem & "]"
                    If Me.Rb_DateListOfDates.Checked = True Then
                        ListToFind_Holidays = "False"
                        ' An empty date list stops the click with a message before anything has
                        ' been built.
                        If Me.ListBox1.Items.Count = 0 Then
                            MessageBox.Show("Please Provide the dates.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        Else
                            Dim j As Integer
                            For j = 0 To Me.ListBox1.Items.Count - 1
                                If Me.ListBox1.Items(j).ToString = "Blanks" Then
                                    BlankStatus = BlankStatus + 1
                                Else
                                    ' Terms are built only for a local session. With
                                    ' Svr_sCAAT_Active True, temp stays Nothing, and the trim
                                    ' below turns it into "NULL".
                                    If Svr_sCAAT_Active = False Then
                                        ' Each entry other than "Blanks" becomes a CDATE('...')
                                        ' term, with single quotes doubled so that a quote inside
                                        ' an entry stays part of the literal. The entries A,
                                        ' Blanks, B give " CDATE('A'), CDATE('B')," and
                                        ' BlankStatus 1.
                                        temp = temp & " CDATE('" & Me.ListBox1.Items(j).ToString.Replace("'", "''") & "'),"
                                    End If
                                End If
                            Next
                            ' Removes the trailing comma. If every entry was "Blanks", temp is
                            ' still Nothing and becomes "NULL". The test IN (NULL) then matches no
                            ' row, and only the IS NULL alternative added later can return rows.
                            temp = If(temp, "NULL").TrimEnd(",")
                        End If
                    ElseIf Me.Rb_DateHolidayList.Checked = True Then
                        ' The date mode is recorded as the text "True" or "False".
                        ListToFind_Holidays = "True"
                        ' Weekday mode needs at least one day checked. The And operators evaluate
                        ' all seven boxes, and the message appears only when every one is clear.
                        If Chk_Date_Monday.Checked = False And Chk_Date_Tuesday.Checked = False And Chk_Date_Wednesday.Checked = False And _
                                Chk_Date_Thursday.Checked = False And Chk_Date_Friday.Checked = False And Chk_Date_Saturday.Checked = False And _
                                Chk_Date_Sunday.Checked = False Then
                            MessageBox.Show("Please Select the Day to Perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        Else
                            ' On a server session, no weekday test is added and Temp22 stays
                            ' empty.
                            If Svr_sCAAT_Active = False Then
                                ' Each checked day adds a weekday() test using that function's
                                ' default numbering, Sunday = 1 to Saturday = 7, so Monday is 2.
                                ' Its name goes to Temp22 in Monday-to-Sunday order for the
                                ' Details query. Checking Monday and Friday gives "weekday([D])=2
                                ' or weekday([D])=6 or ".
                                If Me.Chk_Date_Monday.Checked = True Then
                                    temp = temp & "weekday(" & gReFirstFld & ")=2 or "
                                    Temp22.Add("Monday")
                                End If
                                If Me.Chk_Date_Tuesday.Checked = True Then
                                    temp = temp & "weekday(" & gReFirstFld & ")=3 or "
                                    Temp22.Add("Tuesday")
                                End If
                                If Me.Chk_Date_Wednesday.Checked = True Then
                                    temp = temp & "weekday(" & gReFirstFld & ")=4 or "
                                    Temp22.Add("Wednesday")
                                End If
                                If Me.Chk_Date_Thursday.Checked = True Then
                                    temp = temp & "weekday(" & gReFirstFld & ")=5 or "
                                    Temp22.Add("Thursday")
                                End If
                                If Me.Chk_Date_Friday.Checked = True Then
                                    temp = temp & "weekday(" & gReFirstFld & ")=6 or "
                                    Temp22.Add("Friday")
                                End If
                                If Me.Chk_Date_Saturday.Checked = True Then
                                    temp = temp & "weekday(" & gReFirstFld & ")=7 or "
                                    Temp22.Add("Saturday")
                                End If
                                If Me.Chk_Date_Sunday.Checked = True Then
                                    temp = temp & "weekday(" & gReFirstFld & ")=1 or "
                                    Temp22.Add("Sunday")
                                End If
                            End If
                            ' The three trims peel off the final " or ". "...=6 or " becomes
                            ' "...=6 or", then "...=6 o", then "...=6 ", and the trailing space
                            ' does no harm in SQL. TrimEnd compares exact characters and ignores
                            ' Option Compare Text, so the lowercase "r" and "o" must match the
                            ' lowercase " or " appended above. Each test ends in a digit, so
                            ' nothing more is removed.
                            temp = temp.TrimEnd(" ")
                            temp = temp.TrimEnd("r")
                            temp = temp.TrimEnd("o")
                        End If
                    End If
                    ' An exception in any grid row leaves the loop, so later rows are not added.
                    ' The empty Catch then hides the exception.
                    Try
                        ' Each filled row of DataGridView1 names a numeric field in cell 0 and
                        ' holds check boxes in cells 1 to 5 for Sum, Avg, Max, Min and Count. The
                        ' row that Windows Forms keeps for new entry is skipped. The field is
                        ' appended to gReSecFld as "[name]," for the inner SELECT.
                        For Each r As DataGridViewRow In DataGridView1.Rows
                            If Not r.IsNewRow Then
                                gReSecFld = gReSecFld & "[" & r.Cells(0).Value & "],"
                                ' s5 is the stem for the column aliases. Surrounding brackets and
                                ' a leading apostrophe are removed, so a cell holding [Amount]
                                ' gives Sum_Amount rather than a bracket nested inside the alias.
                                Dim s5 As String = r.Cells(0).Value
                                s5 = s5.TrimStart("[")
                                s5 = s5.TrimEnd("]")
                                s5 = s5.TrimStart("'")
                                Dim sumcolcount, sumcolexstcount As String
                                sumcolcount = Nothing
                                sumcolexstcount = Nothing
                                If Svr_sCAAT_Active = False Then
                                    Try
                                        ' A separate query returns the column's sum and the row
                                        ' count over the table, filtered by gReActualcond. That
                                        ' text is appended verbatim after the table name, so it
                                        ' must be empty or a complete clause such as a WHERE. The
                                        ' two totals become the denominators of the percentage
                                        ' columns.
                                        Dim Sumcount As Object = ("select sum([" + r.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & "")
                                        Dim Cn As OleDbConnection
                                        ' The demo flag selects a fixed database file. Otherwise
                                        ' the source is the workbook path held in s, opened
                                        ' through the ACE Excel 12.0 driver with HDR=YES, so the
                                        ' sheet's first row supplies the column names used in the
                                        ' brackets.
                                        If gREeCAATDemo = True Then
                                            Cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                                    "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                        Else
                                            Cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & _
                                                    "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        End If
                                        ' Using closes the connection even if the command or
                                        ' reader throws. The reader itself is closed explicitly
                                        ' before that happens.
                                        Using Cn
                                            Cn.Open()
                                            Dim Cmd As New OleDbCommand(Sumcount, Cn)
                                            Cmd.CommandType = CommandType.Text
                                            Dim Dr_Sumcount As OleDbDataReader = Cmd.ExecuteReader

                                            While Dr_Sumcount.Read()
                                                ' The sum is written with the invariant culture, so
                                                ' a decimal point rather than a locale comma is
                                                ' spliced into the SQL; a sum of 1234.5 stays
                                                ' "1234.5" on a German system. When the sum is
                                                ' DBNull, because no row matched or the column holds
                                                ' only nulls, CDbl throws before either value is
                                                ' set. The empty Catch hides this, and both values
                                                ' stay Nothing.
                                                sumcolcount = CDbl(Dr_Sumcount(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                                sumcolexstcount = Dr_Sumcount(1)
                                            End While
                                            Dr_Sumcount.Close()
                                        End Using
                                    Catch Ex As Exception

                                    End Try
                                End If

                                ' Column text is added only for a local session. On a server
                                ' session, gRePeriodType is not extended here.
                                If Svr_sCAAT_Active = False Then
                                    ' End of Variance Logic SUM 
                                    ' Start of Count Logic for Summary LinkSheet
                                    If r.Cells(1).Value = True Then
                                        ' In this comparison Nothing also converts to 0, so a
                                        ' total that could not be read takes the empty-percentage
                                        ' path too.
                                        If sumcolcount = 0 Or sumcolcount = "0" Then ' means "Sum of column" value 0, so count will be calculated with the ratio 0 DIVISION. This will result in Error. Putting the condition check here
                                            gRePeriodType = gRePeriodType & "(Sum([" & r.Cells(0).Value & "])) As [Sum_" & s5 & "],'' As [PercentageOf" & s5 & "],"
                                        Else
                                            ' The percentage is the group's sum divided by the
                                            ' spliced overall total, times 100. A group sum of 250
                                            ' against a total of 1000 gives 25. Because the total
                                            ' is fixed text, every group is measured against the
                                            ' same overall figure.
                                            gRePeriodType = gRePeriodType & "(Sum([" & r.Cells(0).Value & "])) As [Sum_" & s5 & "],((Sum([" & r.Cells(0).Value & "]))/" & sumcolcount & ")*100 As [PercentageOf" & s5 & "],"
                                        End If

                                    End If
                                    ' Avg, Max and Min each add one column named with the s5 stem,
                                    ' for example Avg_Amount, Max_Amount and Min_Amount.
                                    If r.Cells(2).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Avg(" & "[" & r.Cells(0).Value & "]" & "))" & " As [Avg_" & s5 & "],"
                                    End If
                                    If r.Cells(3).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Max(" & "[" & r.Cells(0).Value & "]" & "))" & " As [Max_" & s5 & "],"
                                    End If
                                    If r.Cells(4).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Min(" & "[" & r.Cells(0).Value & "]" & "))" & " As [Min_" & s5 & "],"
                                    End If
                                    If r.Cells(5).Value = True Then
                                        ' isnull() returns True or False and never Null, so this
                                        ' Count counts every row in the group, whether or not the
                                        ' field is empty. When the row count was read, the
                                        ' percentage is the group's rows over the total rows,
                                        ' times 100, so 30 of 120 gives 25. When it was not read,
                                        ' the percentage column is left empty.
                                        If sumcolexstcount = Nothing Then
                                            gRePeriodType = gRePeriodType & "(Count(isnull(" & "[" & r.Cells(0).Value & "]" & ")))" & " As [Count_" & s5 & "], '' As [PercentageOfCount_" & s5 & "],"
                                        Else
                                            gRePeriodType = gRePeriodType & "(Count(isnull(" & "[" & r.Cells(0).Value & "]" & ")))" & " As [Count_" & s5 & "], ((Count(isnull(" & "[" & r.Cells(0).Value & "]" & ")))/" & sumcolexstcount & ")*100 As [PercentageOfCount_" & s5 & "],"
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    ' End of Summary Query Logic

                    Try
                        ' Removes the trailing comma. The Try matters because with no grid rows
                        ' the string is Nothing and Substring throws.
                        gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    Catch ex As Exception
                    End Try
                    Try
                        gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                    Catch ex As Exception
                    End Try

                    If Svr_sCAAT_Active = False Then
                        ' Start of Query logic
                        If Me.Rb_DateListOfDates.Checked = True Then
                            gReIncrVal = "Day"
                            If Rb_Summary.Checked = True Then
                                ' With "Blanks" listed, rows with a Null date also pass the inner
                                ' filter and form one group with an empty Day. The inner SELECT
                                ' returns only the offset and the gReSecFld columns, which are all
                                ' the outer aggregates use.
                                If BlankStatus >= 1 Then
                                    query = "SELECT iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType & " FROM ( " & " SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & " FROM [" & tabname & "] where " & gReFirstFld & " in (" & temp & ") or " & gReFirstFld & " IS NULL) x " & " GROUP BY MonthOffset ORDER BY MonthOffset "
                                Else
                                    query = "SELECT iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)) as [Day], " & gRePeriodType & " FROM ( " & " SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & " FROM [" & tabname & "] where " & gReFirstFld & " in (" & temp & ")) x " & " GROUP BY MonthOffset ORDER BY MonthOffset "
                                End If
                            Else
                                ' In Details mode, gRePeriodType is reused to hold the bracketed
                                ' output columns. Fields A and B give "[A],[B]" and the query
                                ' "Select [A],[B] from [T] where [D] in ( CDATE('x'))". When
                                ' Blanks was listed, " or [D] IS NULL" is added.
                                If Me.Rb_Details.Checked = True Then
                                    gRePeriodType = Nothing
                                    For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                                        gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis(i).ToString() & "],"
                                    Next
                                    gRePeriodType = gRePeriodType.TrimEnd(",")
                                    query = "Select " & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " in (" & temp & ")"
                                    If BlankStatus >= 1 Then query = query & " or " & gReFirstFld & " IS NULL"
                                End If
                            End If
                        ElseIf Me.Rb_DateHolidayList.Checked = True Then
                            ' In weekday Summary mode, Switch turns the weekday numbers 1 to 7
                            ' into day names for the Day column. Rows are filtered by the OR chain
                            ' in temp and grouped by weekday number, so each checked day gives at
                            ' most one row.
                            gReIncrVal = "WeekDay"
                            If Rb_Summary.Checked = True Then
                                query = "select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gRePeriodType & " from [" & tabname & "] where " & temp & "  group by (weekday(" & gReFirstFld & ")) "
                            Else
                                If Me.Rb_Details.Checked = True Then
                                    ' In weekday Details mode, temp is cleared and rebuilt from
                                    ' the names in Temp22, comparing the Switch result with each
                                    ' name. The number-based chain built earlier is not used in
                                    ' this query.
                                    gRePeriodType = Nothing
                                    temp = Nothing
                                    For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                                        gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis(i).ToString() & "],"
                                    Next
                                    gRePeriodType = gRePeriodType.TrimEnd(",")
                                    For i As Integer = 0 To Temp22.Count - 1
                                        temp = temp & "Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') = '" & Temp22(i).ToString() & "' Or "
                                    Next
                                    ' These four trims remove the final " Or " exactly. "...=
                                    ' 'Friday' Or " becomes "...= 'Friday' Or", then "...=
                                    ' 'Friday' O", then "...= 'Friday' ", and finally "...=
                                    ' 'Friday'". The capital "O" matches the capital " Or " used
                                    ' in this chain.
                                    temp = temp.TrimEnd(" ")
                                    temp = temp.TrimEnd("r")
                                    temp = temp.TrimEnd("O")
                                    temp = temp.TrimEnd(" ")
                                    query = "Select " & gRePeriodType & " from [" & tabname & "] where " & temp & ""
                                End If
                            End If
                        End If
                    End If
                    ' End of Query Logic
                ElseIf Me.Rb_CharacterType.Checked = True Then
                    ' For the character type, the values to find come from ListBox2, and each one
                    ' matches either the whole cell or part of it.
                    Dim Temp1 As String = Nothing
                    ' The same checks as in the date branch apply: a field must be chosen, and
                    ' Summary mode needs a checked field in lstCharSelFlds.
                    If Me.Cbo_CharacterField.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(Me.Cbo_CharacterField, "Select Date Field")
                        Exit Sub
                    ElseIf Rb_Summary.Checked = True Then
                        If lstCharSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(Me.lstCharSelFlds, "Select a Numeric Field")
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    gReFirstFld = "[" & Me.Cbo_CharacterField.SelectedItem & "]"
                    If Me.ListBox2.Items.Count = 0 Then
                        MessageBox.Show("Please Provide the Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    Else
                        Dim j As Integer
                        For j = 0 To Me.ListBox2.Items.Count - 1
                            ' Because of Option Compare Text, an entry of "blanks" or "BLANKS"
                            ' also counts as a request for empty cells.
                            If Me.ListBox2.Items(j).ToString = "Blanks" Then
                                BlankStatus = BlankStatus + 1
                            Else
                                ' Entire match collects " ('v')," terms for an IN list. Cell
                                ' contains builds "[F] Like ('%v%') OR " terms, where % is the
                                ' provider's wildcard for any characters. Quotes are doubled in
                                ' both, so the value x'y is written as 'x''y'.
                                If Rb_EntireMatch.Checked = True Then
                                    Temp1 = Temp1 & " ('" & Me.ListBox2.Items(j).ToString.Replace("'", "''") & "'),"
                                ElseIf Rb_CellContains.Checked = True Then
                                    Temp1 = Temp1 & gReFirstFld & " Like ('%" & Me.ListBox2.Items(j).ToString.Replace("'", "''") & "%') OR "
                                End If
                            End If
                        Next
                        ' The trailing separators are removed. The IN list loses its comma. For
                        ' Like, the trims of " ", "R", "O" and " " remove the final " OR ", as in
                        ' the weekday chain. With only "Blanks" listed, the text is "NULL", which
                        ' all four trims leave unchanged, so only the Details query's IS NULL test
                        ' can match rows.
                        If Rb_EntireMatch.Checked = True Then
                            Temp1 = If(Temp1, "NULL").TrimEnd(",")
                        ElseIf Rb_CellContains.Checked = True Then
                            Temp1 = If(Temp1, "NULL").TrimEnd(" ")
                            Temp1 = Temp1.TrimEnd("R")
                            Temp1 = Temp1.TrimEnd("O")
                            Temp1 = Temp1.TrimEnd(" ")
                        End If

                        ' Find Details   required to select all report fields 
                        Dim FindDetails As String
                        ' FindDetails lists the chosen output fields in brackets for the Details
                        ' query. Fields A and B give "[A],[B]".
                        FindDetails = Nothing
                        For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                            FindDetails = FindDetails & "[" & gRESelFld_ToDis(i).ToString() & "],"
                        Next
                        FindDetails = FindDetails.TrimEnd(",")

                        ' Summary mode builds the same Sum, Avg, Max, Min and Count columns from
                        ' DataGridView2 as the date branch builds from DataGridView1, including
                        ' the separate total query for each field.
                        If Me.Rb_Summary.Checked = True Then ' If the Selected Option is Summary only
                            Try
                                For Each r As DataGridViewRow In DataGridView2.Rows
                                    If Not r.IsNewRow Then
                                        gReSecFld = gReSecFld & "[" & r.Cells(0).Value & "],"
                                        Dim s5 As String = r.Cells(0).Value
                                        s5 = s5.TrimStart("[")
                                        s5 = s5.TrimEnd("]")
                                        s5 = s5.TrimStart("'")
                                        Dim sumcolcount, sumcolexstcount As String
                                        sumcolcount = Nothing
                                        sumcolexstcount = Nothing
                                        Try
                                            If Svr_sCAAT_Active = False Then
                                                Dim Sumcount As Object = ("select sum([" + r.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & "")

                                                Dim Cn As OleDbConnection
                                                If gREeCAATDemo = True Then
                                                    Cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                                            "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                                Else
                                                    Cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & _
                                                            "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                                End If

                                                Using Cn
                                                    Cn.Open()
                                                    Dim Cmd As New OleDbCommand(Sumcount, Cn)
                                                    Cmd.CommandType = CommandType.Text
                                                    Dim Dr_Sumcount As OleDbDataReader = Cmd.ExecuteReader

                                                    While Dr_Sumcount.Read()
                                                        sumcolcount = CDbl(Dr_Sumcount(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                                        sumcolexstcount = Dr_Sumcount(1)
                                                    End While
                                                    Dr_Sumcount.Close()
                                                End Using
                                            End If
                                        Catch Ex As Exception

                                        End Try

                                        ' End of Variance Logic SUM 
                                        ' Start of Count Logic for Summary LinkSheet

                                        If Svr_sCAAT_Active = False Then
                                            If r.Cells(1).Value = True Then
                                                If sumcolcount = 0 Or sumcolcount = "0" Then ' means "Sum of column" value 0, so count will be calculated with the ratio 0 DIVISION. This will result in Error. Putting the condition check here
                                                    gRePeriodType = gRePeriodType & "(Sum([" & r.Cells(0).Value & "])) As [Sum_" & s5 & "],'' As [PercentageOf" & s5 & "],"
                                                Else
                                                    gRePeriodType = gRePeriodType & "(Sum([" & r.Cells(0).Value & "])) As [Sum_" & s5 & "],((Sum([" & r.Cells(0).Value & "]))/" & sumcolcount & ")*100 As [PercentageOf" & s5 & "],"

                                                End If
                                            End If
                                            If r.Cells(2).Value = True Then
                                                gRePeriodType = gRePeriodType & "(Avg(" & "[" & r.Cells(0).Value & "]" & "))" & " As [Avg_" & s5 & "],"
                                            End If
                                            If r.Cells(3).Value = True Then
                                                gRePeriodType = gRePeriodType & "(Max(" & "[" & r.Cells(0).Value & "]" & "))" & " As [Max_" & s5 & "],"
                                            End If
                                            If r.Cells(4).Value = True Then
                                                gRePeriodType = gRePeriodType & "(Min(" & "[" & r.Cells(0).Value & "]" & "))" & " As [Min_" & s5 & "],"
                                            End If
                                            If r.Cells(5).Value = True Then
                                                If sumcolexstcount = Nothing Then
                                                    gRePeriodType = gRePeriodType & "(Count(isnull(" & "[" & r.Cells(0).Value & "]" & ")))" & " As [Count_" & s5 & "], '' As [PercentageOfCount_" & s5 & "],"
                                                Else
                                                    gRePeriodType = gRePeriodType & "(Count(isnull(" & "[" & r.Cells(0).Value & "]" & ")))" & " As [Count_" & s5 & "], ((Count(isnull(" & "[" & r.Cells(0).Value & "]" & ")))/" & sumcolexstcount & ")*100 As [PercentageOfCount_" & s5 & "],"
                                                End If

                                            End If
                                        End If
                                        ' End of Count Logic for Summary LinkSheet
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            ' The trailing commas are removed without a guard, so at least one
                            ' filled grid row is needed. With none, both strings are Nothing and
                            ' the exception reaches the outer Catch, which shows its message.
                            gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                            gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                            If Svr_sCAAT_Active = False Then
                                If Rb_EntireMatch.Checked = True Then
                                    ' Summary groups by the character field itself, giving one row
                                    ' per matched value. An example shape is "SELECT
                                    ' [F],(Sum([Amount])) As [Sum_Amount],... from [T] where [F]
                                    ' In ( ('a'), ('b')) group by [F]".
                                    query = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " In (" & Temp1 & ") group by " & gReFirstFld & " "
                                ElseIf Rb_CellContains.Checked = True Then
                                    query = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & Temp1 & " group by " & gReFirstFld & " "
                                End If
                            End If
                        ElseIf Me.Rb_Details.Checked = True Then ' If the Selected option is Details Only
                            If Svr_sCAAT_Active = False Then
                                ' Details adds an IS NULL alternative when any "Blanks" entry was
                                ' listed. Without it, empty cells never match an IN list or a Like
                                ' pattern.
                                If BlankStatus >= 1 Then
                                    If Rb_EntireMatch.Checked = True Then
                                        query = " SELECT " & FindDetails & " from [" & tabname & "] where " & gReFirstFld & " In (" & Temp1 & ") or " & gReFirstFld & " IS NULL"
                                    ElseIf Rb_CellContains.Checked = True Then
                                        query = " SELECT " & FindDetails & " from [" & tabname & "] where " & Temp1 & " Or " & gReFirstFld & " IS NULL"
                                    End If
                                Else
                                    If Rb_EntireMatch.Checked = True Then
                                        query = " SELECT " & FindDetails & " from [" & tabname & "] where " & gReFirstFld & " In (" & Temp1 & ")"
                                    ElseIf Rb_CellContains.Checked = True Then
                                        query = " SELECT " & FindDetails & " from [" & tabname & "] where " & Temp1 & ""
                                    End If
                                End If
                            End If
                        End If
                    End If


                ElseIf Me.Rb_NumericType.Checked = True Then
                    ' The numeric type follows the character branch. Exact matches go through
                    ' NumericLiteral, so the IN list holds numbers rather than text. Cell contains
                    ' still compares the value's text with Like.
                    Dim Temp2 As String = Nothing
                    If Me.Cbo_NumericField.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(Me.Cbo_NumericField, "Select Numeric Field")
                        Exit Sub
                    ElseIf Rb_Summary.Checked = True Then
                        If lstNumSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(Me.lstNumSelFlds, "Select a Numeric Field")
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    gReFirstFld = "[" & Me.Cbo_NumericField.SelectedItem & "]"
                    If Me.ListBox3.Items.Count = 0 Then
                        MessageBox.Show("Please Provide the Numeric Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    Else
                        Dim j As Integer
                        For j = 0 To Me.ListBox3.Items.Count - 1
                            If Me.ListBox3.Items(j).ToString = "Blanks" Then
                                BlankStatus = BlankStatus + 1
                            Else
                                If Rb_EntireMatch1.Checked = True Then
                                    ' For example, "1,234.50" under an English culture becomes the
                                    ' term " (1234.50),". An entry that does not parse stays a
                                    ' quoted string.
                                    Temp2 = Temp2 & " (" & NumericLiteral(Me.ListBox3.Items(j).ToString) & "),"
                                ElseIf Rb_CellContains1.Checked = True Then
                                    Temp2 = Temp2 & gReFirstFld & " Like ('%" & Me.ListBox3.Items(j).ToString.Replace("'", "''") & "%') OR "
                                End If
                            End If
                        Next
                        If Rb_EntireMatch1.Checked = True Then
                            ' As in the character branch, a list holding only "Blanks" leaves
                            ' "NULL" here, and every trim keeps it whole.
                            Temp2 = If(Temp2, "NULL").TrimEnd(",")
                        ElseIf Rb_CellContains1.Checked = True Then
                            Temp2 = If(Temp2, "NULL").TrimEnd(" ")
                            Temp2 = Temp2.TrimEnd("R")
                            Temp2 = Temp2.TrimEnd("O")
                            Temp2 = Temp2.TrimEnd(" ")
                        End If

                        ' Find Details   required to select all report fields 
                        Dim FindDetails As String
                        FindDetails = Nothing
                        For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                            FindDetails = FindDetails & "[" & gRESelFld_ToDis(i).ToString() & "],"
                        Next
                        FindDetails = FindDetails.TrimEnd(",")

                        If Me.Rb_Summary.Checked = True Then ' If the Selected Option is Summary only
                            Try
                                ' The same per-field aggregates and total query are applied, this
                                ' time read from DataGridView3.
                                For Each r As DataGridViewRow In DataGridView3.Rows
                                    If Not r.IsNewRow Then
                                        gReSecFld = gReSecFld & "[" & r.Cells(0).Value & "],"
                                        Dim s5 As String = r.Cells(0).Value
                                        s5 = s5.TrimStart("[")
                                        s5 = s5.TrimEnd("]")
                                        s5 = s5.TrimStart("'")
                                        Dim sumcolcount, sumcolexstcount As String
                                        sumcolcount = Nothing
                                        sumcolexstcount = Nothing
                                        Try
                                            ' Count logic copied as above
                                            If Svr_sCAAT_Active = False Then
                                                Dim Sumcount As Object = ("select sum([" + r.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & "")

                                                Dim Cn As OleDbConnection
                                                If gREeCAATDemo = True Then
                                                    Cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                                            "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                                Else
                                                    Cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & _
                                                            "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                                End If

                                                Using Cn
                                                    Cn.Open()
                                                    Dim Cmd As New OleDbCommand(Sumcount, Cn)
                                                    Cmd.CommandType = CommandType.Text
                                                    Dim Dr_Sumcount As OleDbDataReader = Cmd.ExecuteReader

                                                    While Dr_Sumcount.Read()
                                                        sumcolcount = CDbl(Dr_Sumcount(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                                        sumcolexstcount = Dr_Sumcount(1)
                                                    End While
                                                    Dr_Sumcount.Close()
                                                End Using
                                            End If
                                        Catch Ex As Exception

                                        End Try

                                        ' End of Variance Logic SUM 
                                        ' Start of Count Logic for Summary LinkSheet

                                        If Svr_sCAAT_Active = False Then
                                            If r.Cells(1).Value = True Then
                                                If sumcolcount = 0 Or sumcolcount = "0" Then ' means "Sum of column" value 0, so count will be calculated with the ratio 0 DIVISION. This will result in Error. Putting the condition check here
                                                    gRePeriodType = gRePeriodType & "(Sum([" & r.Cells(0).Value & "])) As [Sum_" & s5 & "],'' As [PercentageOf" & s5 & "],"
                                                Else
                                                    gRePeriodType = gRePeriodType & "(Sum([" & r.Cells(0).Value & "])) As [Sum_" & s5 & "],((Sum([" & r.Cells(0).Value & "]))/" & sumcolcount & ")*100 As [PercentageOf" & s5 & "],"

                                                End If
                                            End If
                                            If r.Cells(2).Value = True Then
                                                gRePeriodType = gRePeriodType & "(Avg(" & "[" & r.Cells(0).Value & "]" & "))" & " As [Avg_" & s5 & "],"
                                            End If
                                            If r.Cells(3).Value = True Then
                                                gRePeriodType = gRePeriodType & "(Max(" & "[" & r.Cells(0).Value & "]" & "))" & " As [Max_" & s5 & "],"
                                            End If
                                            If r.Cells(4).Value = True Then
                                                gRePeriodType = gRePeriodType & "(Min(" & "[" & r.Cells(0).Value & "]" & "))" & " As [Min_" & s5 & "],"
                                            End If
                                            If r.Cells(5).Value = True Then
                                                If sumcolexstcount = Nothing Then
                                                    gRePeriodType = gRePeriodType & "(Count(isnull(" & "[" & r.Cells(0).Value & "]" & ")))" & " As [Count_" & s5 & "], '' As [PercentageOfCount_" & s5 & "],"
                                                Else
                                                    gRePeriodType = gRePeriodType & "(Count(isnull(" & "[" & r.Cells(0).Value & "]" & ")))" & " As [Count_" & s5 & "], ((Count(isnull(" & "[" & r.Cells(0).Value & "]" & ")))/" & sumcolexstcount & ")*100 As [PercentageOfCount_" & s5 & "],"
                                                End If

                                            End If
                                        End If
                                        ' End of Count Logic for Summary LinkSheet
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            ' As in the character branch, at least one filled grid row is required
                            ' before these Substring calls.
                            gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                            gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                            If Svr_sCAAT_Active = False Then
                                If Rb_EntireMatch1.Checked = True Then
                                    query = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " In (" & Temp2 & ") group by " & gReFirstFld & " "
                                ElseIf Rb_CellContains1.Checked = True Then
                                    query = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & Temp2 & " group by " & gReFirstFld & " "
                                End If
                            End If
                        ElseIf Me.Rb_Details.Checked = True Then ' If the Selected option is Details Only
                            If Svr_sCAAT_Active = False Then
                                ' The Null alternative is joined with "or", so rows with an empty
                                ' numeric field are returned next to the matched ones.
                                If BlankStatus >= 1 Then
                                    If Rb_EntireMatch1.Checked = True Then
                                        query = " SELECT " & FindDetails & " from [" & tabname & "] where " & gReFirstFld & " In (" & Temp2 & ") or " & gReFirstFld & " is NULL"
                                    ElseIf Rb_CellContains1.Checked = True Then
                                        query = " SELECT " & FindDetails & " from [" & tabname & "] where " & Temp2 & " Or " & gReFirstFld & " is NULL"
                                    End If
                                Else
                                    If Rb_EntireMatch1.Checked = True Then
                                        query = " SELECT " & FindDetails & " from [" & tabname & "] where " & gReFirstFld & " In (" & Temp2 & ")"
                                    ElseIf Rb_CellContains1.Checked = True Then
                                        query = " SELECT " & FindDetails & " from [" & tabname & "] where " & Temp2 & ""
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                Try
                    ' When an edited saved template is being run, its stored row is removed once
                    ' the input checks above pass. Failures in that step are ignored and do not stop
                    ' the query.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Call Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception
                End Try

                ' The finished query text is published for the steps that follow.
                gREQryStr = query

                GFName = "ListToFind"
                ' The form is closed before the query runs, yet the lines below still read its
                ' controls, such as cb_SummaryCol, Rb_ExcelSheet and the trendline options.
                Me.Close()
                gReintFld = gREQryStr
                ' gReintFld is a copy of the query with single quotes doubled, which is the form a
                ' single-quoted SQL string literal needs.
                gReintFld = gReintFld.Replace("'", "''")
                gReMaxVal = gReMaxVal1
                Try
                    ' Without a selected summary column, ToString on Nothing throws, and the empty
                    ' Catch leaves gReRngTo unchanged.
                    gReRngTo = cb_SummaryCol.SelectedItem.ToString()
                Catch ex As Exception

                End Try


                ' The audit-log copies are taken only after EmptyAuditLogVariables and once every
                ' query variable holds its final value, so they match what was actually built.
                Call EmptyAuditLogVariables()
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

                'Reload Gridview1 after condtion applied
                If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                    Empty_Gridview_on_page_Load()
                End If
                'End Reload
                PRISAREX_PF.processThread.Show("Extracting data...Please wait...")
                ' On the trendline path, the query runs through FrmResultsEarlyBinding, and its
                ' rows are read from cDs.Tables(0). A False result shows the stored error text and
                ' ends the click.
                If TrendLineStatus = True Then
                    Dim tl As New FrmNavigate()
                    With tl
                        If Not Svr_sCAAT_Active Then
                            If FrmResultsEarlyBinding() Then
                                ' A HarmonisedTrue status skips everything else and jumps to
                                ' MovetoExcel, which only turns Excel alerts and screen updating
                                ' back on.
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    GoTo MovetoExcel
                                End If
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' Writing to a worksheet turns off Excel alerts and screen
                                ' updating while LoadClassify and ExportToExcel run, then turns
                                ' them back on. This path ends the click and never reaches the
                                ' trendline.
                                If Rb_ExcelSheet.Checked Then
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    tl.LoadClassify()
                                    tl.ExportToExcel()
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True

                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                        End If
                    End With

                    StartPrB()
                    Dim ColName As String
                    ' The filter reads the result column named Count_ followed by the chosen
                    ' summary column. With Vendor chosen and a threshold of 3, the expression is
                    ' "[Count_Vendor]  > 3", which keeps only groups with more than three rows.
                    ColName = "Count_" & cb_SummaryCol.SelectedItem & ""
                    Dim Varcondition As Integer
                    ' The threshold text is converted to Integer implicitly. Text that is not a
                    ' number throws here, outside the inner Try, and reaches the outer Catch.
                    If Chk_Count_Occurrence.Checked = True Then Varcondition = txt_TrendCondtion.Text
                    tl.DataGridView1.DataSource = Nothing
                    Dim DT_copy As System.Data.DataTable
                    Dim DT_Filterd As DataTable
                    ' The result table is copied and cDs is replaced by a new DataSet, because a
                    ' DataTable can belong to only one DataSet. The copy, or the table that
                    ' CopyToDataTable makes, belongs to none and can be added to the new one.
                    DT_copy = cDs.Tables(0).Copy
                    cDs = New DataSet
                    Try
                        If Chk_Count_Occurrence.Checked = True Then
                            ' CopyToDataTable throws when no row passes the filter, and Select
                            ' throws when the column does not exist. Both cases show the
                            ' invalid-condition message and end the click.
                            DT_Filterd = DT_copy.Select("[" & ColName & "]" & "  > " & Varcondition & "").CopyToDataTable()
                        Else
                            DT_Filterd = DT_copy

                        End If
                    Catch ex As Exception
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    cDs.Tables.Add(DT_Filterd)
                    tl.DataGridView1.DataSource = cDs.Tables(0).DefaultView
                    Try

                        Ds_Export = New System.Data.DataTable


                        ' Ds_Export ends up referring to the filtered table itself, the same
                        ' object that is shown in the grid.
                        Ds_Export = cDs.Tables(0)


                        Me.Hide()
                        ' The trendline values are published before Frm_ExportResult runs: the
                        ' bracketed summary column, the trimmed variance text, and the variance
                        ' flag as "True" or "False".
                        TrendLine_ListOfValues = "[" & cb_SummaryCol.SelectedItem.ToString() & "]"
                        TrendLine_Variance = Trim(txt_Resultcondition.Text)

                        If Chk_Variances.Checked = True Then
                            TL_Variance = "True"
                        Else
                            TL_Variance = "False"
                        End If

                        ' The export form's steps run in this order: TreadLine_Load, ticking
                        ' Select All, TrendLine_SelectAll, then TreadLine. TL_ExtractValue is
                        ' checked only afterwards, and "Empty" ends the click with a message.
                        Dim s As New Frm_ExportResult
                        s.TreadLine_Load()
                        s.Chk_SelectAll.Checked = True
                        s.TrendLine_SelectAll()
                        s.TreadLine()
                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try
                        ' The variance value is reset once the export form has used it.
                        TrendLine_Variance = 0
                    Catch ex As Exception
                    End Try


                    EndPrb()
                    PRISAREX_PF.processThread.Show("Adding Trendline...Please wait...")
                    Try
                        ' The display-form option draws the trendline from DrillDataSet.Tables(0)
                        ' with addTrendlineNewlogic; otherwise AddTrendLine is called. Errors in
                        ' either are ignored, and AdditionalOptions runs with either chart option.
                        If Rb_DisplayForm.Checked Then
                            addTrendlineNewlogic(DrillDataSet.Tables(0))
                        Else
                            Call AddTrendLine()
                        End If
                    Catch ex As Exception
                    End Try
                    If rb_Chart.Checked = True Then
                        AdditionalOptions()
                    Else
                        AdditionalOptions()
                    End If
                    EndPrb()


                Else
                    ' The plain find path uses the same binding and early exits as the trendline
                    ' path. Results exported to a worksheet leave before AddToAuditLog, so only
                    ' results shown in the form are logged with their row count. That form is
                    ' shown modally and then disposed.
                    Dim Find As New FrmNavigate
                    STartProgressBar()
                    With Find
                        If Not Svr_sCAAT_Active Then

                            If FrmResultsEarlyBinding() Then
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    GoTo MovetoExcel
                                End If
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                If Rb_ExcelSheet.Checked Then
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    Find.LoadClassify()
                                    Find.ExportToExcel()
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                        End If
                    End With
                    EndProgressBar()
                    Find.DataGridView1.DoubleBuffered(True)
                    With Find
                        .ShowDialog()
                        .Dispose()
                        Find = Nothing
                    End With
                End If

                'Template Save Option
                If Server_Connection.Svr_sCAAT_Active = False Then
                    If BG_TrendLine_Status = "Yes" Then
                        Dim template_temp As String = Nothing
                        ' The template folder path includes the Windows user name, so it differs
                        ' for each signed-in user.
                        template_temp = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\Templates\"

                        Dim gReMinVal_temp As String
                        Dim Listoccurcount_temp, ResultFltr_temp As String
                        Dim trndchart_temp, Trndchart_NewSheet_temp, Trndchart_Below_temp, trndchart_Type_temp As String
                        Dim sortascending_temp, sortdescending_temp As String


                        Try
                            gReMinVal_temp = "Details"
                            If rb_SparkLine.Checked = True Then
                                trndchart_temp = "SparkLine"

                                If rb_Lines.Checked = True Then
                                    trndchart_Type_temp = "Line"

                                ElseIf rb_Column.Checked = True Then
                                    trndchart_Type_temp = "Column"

                                ElseIf rb_winLoss.Checked = True Then
                                    trndchart_Type_temp = "Winloss"
                                End If

                            ElseIf rb_Chart.Checked = True Then
                                trndchart_temp = "Chart"
                                Trndchart_NewSheet_temp = TrendChartNewsheet.ToString()
                                Trndchart_Below_temp = TrendChartPositionBelow.ToString()

                            End If

                            sortascending_temp = "Asc"
                            sortdescending_temp = "Desc"

                            If Chk_Count_Occurrence.Checked = True Then
                                Listoccurcount_temp = txt_TrendCondtion.Text
                            End If
                            If Chk_Variances.Checked = True Then
                                ResultFltr_temp = txt_Resultcondition.Text
                            End If


                        Catch Ex As Exception

                        End Try
                    End If
                End If
            Catch Ex As Exception
                ' Any exception that reaches here closes the progress display and shows the
                ' exception's message. The MovetoExcel lines still run afterwards.
                EndProgressBar()
                MessageBox.Show(Ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
' This label is reached by falling out of the Try block or by the GoTo on a harmonised result. It
' turns Excel alerts and screen updating back on. The Exit Sub paths above skip it.
MovetoExcel:
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If

    End Sub

    ''' <summary>
    ''' Turns one entry into a term for an IN list. Text that parses as a Decimal is written back in
    ''' invariant form, and anything else becomes a quoted string.
    ''' </summary>
    Private Shared Function NumericLiteral(ByVal value As String) As String
        Dim number As Decimal
        Dim text As String = value.Trim()
        ' Parsing tries the current culture first, then the invariant one. In a culture that uses
        ' a comma for decimals, " 12,5 " parses as 12.5 and returns "12.5". Decimal keeps the
        ' scale that was written, so "2.50" returns "2.50", and surrounding spaces are dropped
        ' before parsing.
        If Decimal.TryParse(text, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.CurrentCulture, number) _
            OrElse Decimal.TryParse(text, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.InvariantCulture, number) Then
            Return number.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        ' The fallback quotes the untrimmed value and doubles any quote inside it, so x'y becomes
        ' 'x''y'.
        Return "'" & value.Replace("'", "''") & "'"
    End Function
End Class
