' Computes the age between dates in years, months and days, either on a date column of the active
' Excel sheet or, when Svr_sCAAT_Active is set, through the GetAge stored procedure that
' Frm_GetAge_Load installs on SQL Server. Btn_OK_Click validates the choices and then takes one of
' four paths: eLambda_ComputeAge_Function over each listed workbook and sheet, LoadTo_eC_Template
' to store the settings in globals, Ok_Button_Click_Event for the server, or its own loop that
' writes result columns after the last field counted in gCFOrderFields. The Excel paths treat row
' 1 as headers, find a column by exact header match, and write results row by row from row 2.
' Option Compare Text makes the = and <> string comparisons here case-insensitive, so flags such
' as "True" and the "None" entry match in any case.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports WINCER_PF
Public Class Frm_GetAge

    Dim intResult As Long
    Dim fldname As String = 1
    ''' <summary>
    ''' Holds the Major/Minor label of the row being written; both row loops set it, write it and
    ''' reset it to an empty string before the next row.
    ''' </summary>
    Dim res As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Fills both date lists from gCFDate behind a leading "None" entry, so index 0 means no
    ''' column. When gCFDate is empty it shows a message and returns before adding anything, leaving
    ''' both lists empty. In server mode it also tries to install GetAge. Any exception during setup
    ''' is swallowed so the form still opens.
    ''' </summary>
    Private Sub Frm_GetAge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then

        End If
        ' All three branches set the same QuickTip text.
        If eCAAT_BI_SelectState Then
            QuickTip = "Compute Age"
        ElseIf SCAAT_SelectState Then
            QuickTip = "Compute Age"
        Else
            QuickTip = "Compute Age"
        End If

        ' Cleared before refilling so the lists hold only the current gCFDate entries.
        cb_DateCol.Items.Clear()
        Cbo_SecondaryDateFld.Items.Clear()
        Try
            Stylize(Me)
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
            cb_DateCol.Items.Add("None")
            Cbo_SecondaryDateFld.Items.Add("None")
            For i As Integer = 0 To gCFDate.Count - 1
                cb_DateCol.Items.Add(gCFDate(i))
                Cbo_SecondaryDateFld.Items.Add(gCFDate(i))
            Next
            intResult = 65535
            ' Setting SelectedIndex raises the SelectedIndexChanged handlers; they query data only
            ' while Rb_TwoField is checked.
            cb_DateCol.SelectedIndex = 0
            Cbo_SecondaryDateFld.SelectedIndex = 0
            Try
                If Svr_sCAAT_Active Then
                    Create_a_Procedure_if_does_not_exists()
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the reference-date picker while a fixed date is chosen; rb_CurrentDate's handler hides
    ''' it when the current date is picked.
    ''' </summary>
    Private Sub rb_selectedDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_selectedDate.CheckedChanged
        If rb_selectedDate.Checked = True Then
            lbl_SelectDate.Visible = True
            Dtp_SelectDate.Visible = True
        ElseIf rb_selectedDate.Checked = False Then
            lbl_SelectDate.Visible = False
            Dtp_SelectDate.Visible = False
        End If
    End Sub

    Private Sub rb_CurrentDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_CurrentDate.CheckedChanged
        If rb_CurrentDate.Checked = True Then
            lbl_SelectDate.Visible = False
            Dtp_SelectDate.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The two-field checks run before any path is chosen, so they apply to every path, including
    ''' eLambda and server mode.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        If Rb_TwoField.Checked = True Then
            ' Items are compared as text, so choosing the same header in both lists, "None" twice
            ' included, is rejected.
            If cb_DateCol.SelectedItem.ToString = Cbo_SecondaryDateFld.SelectedItem.ToString Then
                MessageBox.Show("Both date fields are same. Please select different date fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The trimmed text is converted to a number for the comparison; these boxes are filled
            ' by the combo handlers, and a maximum or increment of 0 or less stops here.
            If Trim(Txt_TF_MaxVal.Text) <= 0 Or Trim(Txt_TF_IncVal.Text) <= 0 Then

                MessageBox.Show("Please select correct inputs to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
        End If
        ' eLambda_Status is a string flag, compared as text to "True".
        If eLambda_Status = "True" Then
            eLambda_ComputeAge_Function()
        Else
            Try
                ' When a saved template is being updated, it is flagged as modified and its
                ' selected row deleted first; a failure there does not stop the computation.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Call Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            ' Server mode leaves the worksheet alone; Ok_Button_Click_Event repeats its own
            ' validation.
            If Svr_sCAAT_Active Then
                Ok_Button_Click_Event()
                Exit Sub
            End If
            Try
                ' Screen updating and alerts are switched off for the many selections and column
                ' deletions below; the end of the success path and the outer Catch switch both
                ' back on.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Try
                    ' A real column and at least one of Year, Month or Day must be chosen, the
                    ' same checks the other two computing paths make.
                    If cb_DateCol.SelectedItem = "" Or cb_DateCol.SelectedItem.ToString = "None" Then
                        EndProgressBar()
                        MessageBox.Show("Please select valid column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If Chk_Year.Checked = False And Chk_Month.Checked = False And Chk_Day.Checked = False Then
                        EndProgressBar()
                        MessageBox.Show("Please select atleast one Result In option to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' In template mode the settings are only recorded and the form closes without
                    ' touching the sheet or starting the progress bar.
                    If eCTemp = "Yes" Then
                        LoadTo_eC_Template()
                        Me.Close()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                STartProgressBar()

                Dim ObjRng As Microsoft.Office.Interop.Excel.Range = Nothing
                Dim cRng As Microsoft.Office.Interop.Excel.Range = Nothing
                Dim tabname As String = Nothing
                tabname = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim tstart As Integer = 1
                Dim TColLetter As String = Nothing
                tabname = Globals.ThisAddIn.Application.ActiveSheet.Name
                ' The range below is built from Application.Cells, which refers to the active
                ' sheet, so the sheet is selected by name first.
                Globals.ThisAddIn.Application.Worksheets(tabname).Select()
                ' The used-range row count serves as the last row, which holds when the used range
                ' starts at row 1; a header plus 250 data rows gives 251, so the range spans rows
                ' 2 to 251.
                Dim tTRows As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                Dim tsdt As String = ""
                Dim tsdIndex As Object = Nothing
                If Rb_SingleFld.Checked = True Then

                    TColLetter = cb_DateCol.SelectedItem.ToString
                    ' Match with 0 returns the 1-based position of the first exact header in row
                    ' 1; a missing header raises, and the outer Catch ends the run.
                    Dim tcol As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(TColLetter, Globals.ThisAddIn.Application.Sheets(tabname).Rows(1), 0)
                    Dim num As Object = Globals.ThisAddIn.Application.Worksheets(tabname).Select()
                    ObjRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, tcol), Globals.ThisAddIn.Application.Cells(tTRows, tcol))
                    num = Nothing
                    ObjRng.Select()
                    cRng = ObjRng


                ElseIf Rb_TwoField.Checked = True Then

                    ' In two-field mode cb_DateCol gives the reference date of each row through
                    ' its column index tsdIndex, while the range walked is the secondary column,
                    ' so ages run from the secondary date to the primary one.
                    Try
                        tsdt = cb_DateCol.SelectedItem.ToString
                        tsdIndex = Globals.ThisAddIn.Application.WorksheetFunction.Match(tsdt, Globals.ThisAddIn.Application.Sheets(tabname).Rows(1), 0)
                    Catch ex As Exception
                    End Try
                    TColLetter = Cbo_SecondaryDateFld.SelectedItem.ToString
                    Dim tWithColindex As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(TColLetter, Globals.ThisAddIn.Application.Sheets(tabname).Rows(1), 0)
                    Dim NumTW As Object = Globals.ThisAddIn.Application.Worksheets(tabname).Select()
                    ObjRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, tWithColindex), Globals.ThisAddIn.Application.Cells(tTRows, tWithColindex))
                    NumTW = Nothing
                    ObjRng.Select()
                    cRng = ObjRng

                End If

                Dim dt As Date
                Dim ndt As Date
                Dim CmpParam As String = Nothing

                Dim Day1 As Integer
                Dim month_Last As Date
                Dim Yeardiff As Integer
                Dim Monthdiff As Integer
                Dim Daydiff As Integer

                ' tstart starts at 1 and is raised before use, so it equals myCell's sheet row, 2
                ' for the first cell. CDate raises on text that is not a date, which ends the
                ' whole run through the outer Catch.
                For Each myCell As Microsoft.Office.Interop.Excel.Range In cRng.Cells
                    tstart = tstart + 1
                    dt = CDate(myCell.Value)
                    If Rb_SingleFld.Checked = True Then
                        ' If neither radio button is checked, ndt keeps the previous row's value,
                        ' or the Date default on the first row.
                        If rb_CurrentDate.Checked = True Then
                            ndt = Now()
                        ElseIf rb_selectedDate.Checked = True Then
                            ndt = Dtp_SelectDate.Value

                        End If
                    ElseIf Rb_TwoField.Checked = True Then
                        ndt = CDate(Globals.ThisAddIn.Application.Cells(tstart, tsdIndex).Value)

                    End If

                    Day1 = dt.Day
                    ' Last day of the start month: DateSerial rolls month 13 into January of the
                    ' next year, and one day back gives 31 for May or 29 for a leap-year February.
                    month_Last = DateSerial(dt.Year, dt.Month + 1, 1).AddDays(-1)


                    ' Whole years are the calendar-year gap from DateDiff("yyyy"), less one while
                    ' this year's anniversary is still ahead. Start in May on day 20, reference 24
                    ' calendar years later in March on day 10: the May anniversary is ahead, so 24
                    ' - 1 = 23.
                    Yeardiff = IIf(ndt >= DateSerial(ndt.Year, dt.Month, Day1), DateDiff("yyyy", dt, ndt), DateDiff("yyyy", dt, ndt) - 1)
                    ' Months since the last anniversary, wrapped into 0 to 11; the +11 form drops
                    ' the current month when its day is not yet reached. Same example: 10 < 20, so
                    ' (3 - 5 + 11) Mod 12 = 9.
                    Monthdiff = IIf(ndt.Day >= Day1, (ndt.Month - dt.Month + 12) Mod 12, (ndt.Month - dt.Month + 11) Mod 12)
                    ' Days since the last month anniversary, using the length of the start month
                    ' when the day is not yet reached. Same example: (31 - 20) + 10 = 21, giving
                    ' 23 years, 9 months, 21 days.
                    Daydiff = IIf(ndt.Day >= Day1, (ndt.Day - Day1), (month_Last.Day - Day1) + ndt.Day)

                    CmpParam = "Compute_Age"
                    ' Six output columns follow the count in gCFOrderFields, so that list must
                    ' match the sheet's data columns for the results to land right after them.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).value = "Years"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 2).value = "Months"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 3).value = "Days"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 4).value = "Only_Years"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 5).value = "Only_Months"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 6).value = "Only_Days"
                    ' A negative year count means the start date is after the reference date;
                    ' every output cell of that row is then marked Invalid instead of a number.
                    If Yeardiff < 0 Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 1).value = "Invalid"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 2).value = "Invalid"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 3).value = "Invalid"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 4).value = "Invalid"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 5).value = "Invalid"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 6).value = "Invalid"
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 1).value = Yeardiff
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 2).value = Monthdiff


                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 3).value = Daydiff
                        ' Totals assume 365-day years and 30-day months; the divisions are
                        ' floating-point and assigning to Integer rounds them. For 23 y 9 m 21 d:
                        ' 8395 + 270 + 21 = 8686 days, 8686 / 30 = 289.53 stored as 290, and 8686
                        ' / 365 = 23.80 stored as 24.
                        Dim totday As Integer = Yeardiff * 365 + Monthdiff * 30 + Daydiff
                        Dim totmonth As Integer = totday / 30
                        Dim totYears As Integer = totday / 365
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 4).value = totYears
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 5).value = totmonth
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 6).value = totday

                    End If

                    If Chk_IdentifyMinor.Checked = True Then
                        ' The threshold text is converted to a number and an age equal to it
                        ' counts as Minor: with 18, an age of 18 gives Minor and 19 gives Major.
                        If Yeardiff > Trim(Txt_Minor.Text) Then
                            res = "Major"
                        Else
                            res = "Minor"
                        End If
                        CmpParam = "Identify_Minor"
                        If res <> "" Then
                            ' Identify_Minor goes in the seventh output column, after the six age
                            ' columns.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 7).value = CmpParam
                            If Yeardiff < 0 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 7).value = "Invalid"
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 7).value = res
                            End If

                        End If
                        res = ""
                    End If


                Next
                Try

                    Dim TotColFields As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim TCount As Long = TotColFields


                    ' Columns are scanned right to left so a deletion never shifts a column still
                    ' to be checked. Any column with exactly one non-blank cell is deleted, such
                    ' as a column holding only a header, whether or not this form wrote it.
                    Do While TCount >= 1
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(TCount)) = 1 Then

                            If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, TCount).value IsNot System.DBNull.Value) Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(TCount).EntireColumn.Delete()
                            End If

                        End If


                        TCount = TCount - 1
                    Loop

                Catch esd As Exception
                    EndProgressBar()
                End Try
                Try
                    ' With all three units ticked, the Only_ total columns (sixth, fifth, fourth)
                    ' are deleted, right to left; otherwise Years, Months and Days are deleted and
                    ' the totals shift into those places. Either way Identify_Minor moves from the
                    ' seventh to the fourth output position.
                    If Chk_Year.Checked = True And Chk_Month.Checked = True And Chk_Day.Checked = True Then
                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 6).EntireColumn.Delete()
                        Catch sd As Exception

                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 5).EntireColumn.Delete()

                        Catch cex As Exception
                        End Try


                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 4).EntireColumn.Delete()

                        Catch abv As Exception
                        End Try

                    Else
                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 3).EntireColumn.Delete()
                        Catch sd As Exception
                        End Try
                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 2).EntireColumn.Delete()
                        Catch sd As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).EntireColumn.Delete()

                        Catch sd As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try

                Try

                    ' The first three output columns are relabelled, so when not every unit is
                    ' ticked the Only_ totals appear under the headings Years, Months and Days.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).Value = "Years"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 2).Value = "Months"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 3).Value = "Days"
                Catch ac As Exception
                End Try
                Try

                    ' The header's address is passed through REMOVEALPHA and joined with "2" to
                    ' address the column's first data cell; the selection is then extended with
                    ' End(xlDown) to the last contiguous filled cell and aligned. Each column has
                    ' its own Try so one failure leaves the others formatted.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).Select()
                    Dim nmf As String = Globals.ThisAddIn.Application.Selection.Address
                    nmf = REMOVEALPHA(nmf)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(nmf & "2").Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlDown)).Select()

                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlRight
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Catch ex As Exception

                End Try
                Try

                    ' Same alignment for the second output column.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 2).Select()
                    Dim nmf As String = Globals.ThisAddIn.Application.Selection.Address
                    nmf = REMOVEALPHA(nmf)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(nmf & "2").Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlDown)).Select()

                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlRight
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Catch ex As Exception

                End Try
                Try

                    ' Same alignment for the third output column.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 3).Select()
                    Dim nmf As String = Globals.ThisAddIn.Application.Selection.Address
                    nmf = REMOVEALPHA(nmf)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(nmf & "2").Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlDown)).Select()

                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlRight
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Catch ex As Exception

                End Try

                Try
                    ' Colours the header row from A1 to the last contiguous header with colour
                    ' value 65535.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlToRight)).Select()

                    With Globals.ThisAddIn.Application.Selection.Interior
                        .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        .Color = 65535
                        .TintAndShade = 0
                        .PatternTintAndShade = 0
                    End With
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Catch ex As Exception

                End Try

                ' Unticked units are deleted right to left, Days then Months then Years, so each
                ' remaining position stays valid; with only Year ticked, the third and then the
                ' second column go and Years stays first.
                If Chk_Day.Checked = False Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 3).EntireColumn.Delete()
                End If
                If Chk_Month.Checked = False Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 2).EntireColumn.Delete()
                End If
                If Chk_Year.Checked = False Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).EntireColumn.Delete()
                End If
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1:A1").Select()
                EndProgressBar()
                Me.Dispose()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Exit Sub
            Catch ex As Exception
                ' Any failure in the worksheet work ends here with the progress bar stopped and
                ' Excel's settings restored; the form is not closed.
                EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Exit Sub
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Clears the template-modified flag that Btn_OK_Click may have raised and switches Excel's
    ''' alerts and screen updating back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Ticks or clears Year, Month and Day together; changing one of those boxes does not update
    ''' Chk_SelectAll.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        Try
            If Chk_SelectAll.Checked = True Then
                Chk_Year.Checked = True
                Chk_Month.Checked = True
                Chk_Day.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then

                Chk_Year.Checked = False
                Chk_Month.Checked = False
                Chk_Day.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the ComputeAge topic in the help file matching the mode: server, BI or standard.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        If Svr_sCAAT_Active Then

            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "ComputeAge.html")
        ElseIf Svr_sCAAT_Active = False Then

            If eCAAT_BI_SelectState Then

                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ComputeAge.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ComputeAge.html")

            End If
        End If


    End Sub

    ''' <summary>
    ''' The Using block disposes the tip form once its dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using objForm_Tip As New Frm_TipOftheDay
            objForm_Tip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Sends CREATE PROCEDURE for GetAge to the server in Svr_ConnectionString. When a procedure of
    ''' that name exists, SQL Server rejects CREATE and the exception is swallowed, so an existing
    ''' definition is never replaced by this text.
    ''' </summary>
    Private Sub Create_a_Procedure_if_does_not_exists()
        Try
            Using con As New SqlConnection(Svr_ConnectionString)
                con.Open()
                Dim SqlQry As String = Nothing
                ' GetAge rebuilds the fixed tables dbo.DistinctTblName (distinct dates with
                ' identity Sc_No) and dbo.NewTblAge (a full copy plus four age columns), walks
                ' Sc_No from min to max, and updates the rows whose date formats to the same
                ' dd/MM/yyyy text. Start in May on day 20, destination 24 years later in March on
                ' day 10: years 24 - 1 = 23; months 10 - 1 = 9 from the previous May anniversary;
                ' days from day 20 of February, 19 after a 29-day February. Major means years
                ' above 18, fixed in this text.
                SqlQry = "CREATE proc [dbo].[GetAge] " & vbCrLf & _
" ( " & vbCrLf & _
" @tblNo varchar(50), " & vbCrLf & _
" @ColName varchar(50), " & vbCrLf & _
" @DestinationDate datetime, " & vbCrLf & _
" @FieldsName varchar(1000)" & vbTab & " " & vbCrLf & _
" )  " & vbCrLf & _
" as " & vbCrLf & _
" begin " & vbCrLf & _
" " & vbTab & "declare @NewTblName varchar(200);" & vbCrLf & _
" " & vbTab & "Declare @query nvarchar(max); " & vbCrLf & _
" " & vbTab & "set @NewTblName = 'NewTblAge' " & vbCrLf & _
" " & vbTab & "declare @DistinctTblName varchar(200); " & vbCrLf & _
" " & vbTab & "set @DistinctTblName = 'DistinctTblName' " & vbCrLf & _
" " & vbTab & "if exists (select * from INFORMATION_SCHEMA.TABLES where TABLE_NAME = @DistinctTblName AND TABLE_SCHEMA = 'dbo') " & vbCrLf & _
" " & vbTab & vbTab & "begin " & vbCrLf & _
" " & vbTab & vbTab & vbTab & "set @query = ' drop table dbo.'+ @DistinctTblName +';' " & vbCrLf & _
" " & vbTab & vbTab & vbTab & "EXECUTE sp_executesql @query " & vbCrLf & _
" " & vbTab & vbTab & "end " & vbCrLf & _
" " & vbTab & "set @query  = 'Select distinct '+ QUOTENAME(@ColName) +' into ['+ @DistinctTblName +'] from '+ QUOTENAME(@tblNo) " & vbCrLf & _
" " & vbTab & "EXECUTE sp_executesql @query " & vbCrLf & _
" " & vbTab & "set @query = 'Alter table ['+ @DistinctTblName +'] add Sc_No int identity(1,1)'; " & vbCrLf & _
" " & vbTab & "EXECUTE sp_executesql @query " & vbCrLf & _
" " & vbTab & "if exists (select * from INFORMATION_SCHEMA.TABLES where TABLE_NAME = @NewTblName AND TABLE_SCHEMA = 'dbo') " & vbCrLf & _
" " & vbTab & vbTab & "begin " & vbCrLf & _
" " & vbTab & vbTab & vbTab & "set @query = ' drop table dbo.'+ @NewTblName +';' " & vbCrLf & _
" " & vbTab & vbTab & vbTab & "EXECUTE sp_executesql @query " & vbCrLf & _
" " & vbTab & vbTab & "end " & vbCrLf & _
" " & vbTab & "set @query = 'Select * into ['+ @NewTblName +'] from '+ QUOTENAME(@tblNo) " & vbCrLf & _
" " & vbTab & "EXECUTE sp_executesql @query " & vbCrLf & _
" " & vbTab & "set @query = 'Alter table ['+ @NewTblName +'] add [AgeYear] int,[AgeMonth] int,[AgeDay] int,[AGEIdentify_Minor] varchar(100)'; " & vbCrLf & _
" " & vbTab & "EXECUTE sp_executesql @query " & vbCrLf & _
" " & vbTab & "Declare @i  int; " & vbCrLf & _
" " & vbTab & "Declare @max  int; " & vbCrLf & _
" " & vbTab & "EXEC sp_executesql N'SELECT @i = min(Sc_No) FROM DistinctTblName', N'@i INT OUTPUT', @i OUTPUT " & vbCrLf & _
" " & vbTab & "EXEC sp_executesql N'SELECT @max = max(Sc_No) FROM DistinctTblName', N'@max INT OUTPUT', @max OUTPUT " & vbCrLf & _
" " & vbTab & "while @i <= @max begin" & vbTab & vbTab & vbCrLf & _
" " & vbTab & vbTab & "DECLARE @date datetime, @tmpdate datetime, @years int, @months int, @days int,@maj_Min varchar(100) " & vbCrLf & _
" " & vbTab & vbTab & "Declare @Syears varchar(100), @Smonths varchar(100), @Sdays varchar(100) " & vbCrLf & _
" " & vbTab & vbTab & "Declare @cmd nvarchar(500); " & vbCrLf & _
" " & vbTab & vbTab & "Declare @parm nvarchar(500); " & vbCrLf & _
" " & vbTab & vbTab & "Declare @Qry varchar(200); " & vbCrLf & _
" " & vbTab & vbTab & "Declare @CiV varchar(20); " & vbCrLf & _
" " & vbTab & vbTab & "set @civ = cast(@i as varchar(10)) " & vbCrLf & _
" " & vbTab & vbTab & "set @qry = N'SELECT @date = '+ QUOTENAME(@ColName) +' from ['+ @DistinctTblName +'] where [Sc_No] = ' + @civ " & vbCrLf & _
" " & vbTab & vbTab & "SELECT @cmd = @qry " & vbCrLf & _
" " & vbTab & vbTab & "SELECT @parm = N'@date datetime OUTPUT' " & vbCrLf & _
" " & vbTab & vbTab & "EXECUTE sp_executesql @cmd,@parm,@date = @date OUTPUT " & vbCrLf & _
" " & vbTab & vbTab & "SELECT @tmpdate =  @date " & vbCrLf & _
" " & vbTab & vbTab & "SELECT @years = DATEDIFF(yy, @tmpdate, @DestinationDate) - CASE WHEN (MONTH(@date) > MONTH(@DestinationDate)) OR (MONTH(@date) = MONTH(@DestinationDate) AND DAY(@date) > DAY(@DestinationDate)) THEN 1 ELSE 0 END " & vbCrLf & _
" " & vbTab & vbTab & "SELECT @tmpdate = DATEADD(yy, @years, @tmpdate) " & vbCrLf & _
" " & vbTab & vbTab & "SELECT @months = DATEDIFF(m, @tmpdate, @DestinationDate) - CASE WHEN DAY(@date) > DAY(@DestinationDate) THEN 1 ELSE 0 END " & vbCrLf & _
" " & vbTab & vbTab & "SELECT @tmpdate = DATEADD(m, @months, @tmpdate) " & vbCrLf & _
" " & vbTab & vbTab & "SELECT @days = DATEDIFF(d, @tmpdate, @DestinationDate) " & vbCrLf & _
" " & vbTab & vbTab & "select @maj_Min =  Case When @years > 18 then 'Major' Else 'Minor' End " & vbCrLf & _
" " & vbTab & vbTab & "set @Syears = cast(@years as varchar(10)) " & vbCrLf & _
" " & vbTab & vbTab & "set @Smonths = cast(@months as varchar(10)) " & vbCrLf & _
" " & vbTab & vbTab & "set @Sdays = cast(@days as varchar(10)) " & vbCrLf & _
" " & vbTab & vbTab & "set @query = 'update ['+ @NewTblName +'] set [AgeYear] = '+ @syears +',[AgeMonth] ='+ @smonths +' ,[AgeDay] ='+ @sdays +',[AGEIdentify_Minor] ='''+ @maj_Min +'''  where FORMAT('+ QUOTENAME(@ColName) +',''dd/MM/yyyy'') ='''+ FORMAT(@date,'dd/MM/yyyy') +'''' ; " & vbCrLf & _
" " & vbTab & vbTab & "EXECUTE sp_executesql @query " & vbCrLf & _
" " & vbTab & vbTab & "set @i = @i +1" & vbTab & vbTab & vbCrLf & _
" " & vbTab & "end " & vbTab & vbCrLf & _
" " & vbTab & "set @query = 'Select '+ @FieldsName +' from ['+ @NewTblName +']' " & vbCrLf & _
" " & vbTab & "EXECUTE sp_executesql @query " & vbCrLf & _
" end" & vbTab & vbCrLf
                Using comm As New SqlCommand(SqlQry, con)
                    comm.ExecuteNonQuery()
                    comm.Cancel()
                End Using
                con.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Validates, builds the column list and the EXEC text for GetAge into gQrySQL, shows the
    ''' result in FrmNavigate and logs the row count. Returns for invalid input, an empty result or
    ''' a failed binding skip the final Me.Close; the results path and any exception reach it.
    ''' </summary>
    Private Sub Ok_Button_Click_Event()

        Try
            EmptyGlobalVariables()
            gReActualcond = Nothing
            EmptyGlobalVariables()
            Try
                If cb_DateCol.SelectedItem = "" Or cb_DateCol.SelectedItem.ToString = "None" Then
                    EndProgressBar()
                    MessageBox.Show("Please select valid column", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Chk_Year.Checked = False And Chk_Month.Checked = False And Chk_Day.Checked = False Then
                    EndProgressBar()
                    MessageBox.Show("Please select atleast one Result In option to perform this function", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                GFName = "Compute Age"
                Dim TSelFields As String = Nothing
                For i As Integer = 0 To gCFAllFields.Count - 1
                    ' Each field is bracketed with any ] doubled, so a header a]b becomes [a]]b];
                    ' every entry ends with a comma, trimmed below.
                    TSelFields = TSelFields & "[" & Replace(gCFAllFields(i), "]", "]]") & "],"
                Next
                Dim dt As Date

                ' If neither radio button is checked, dt keeps the Date default.
                If rb_CurrentDate.Checked = True Then
                    dt = Now()
                ElseIf rb_selectedDate.Checked = True Then
                    dt = Dtp_SelectDate.Value
                End If
                If Chk_Year.Checked = True Then
                    TSelFields = TSelFields & "[AgeYear]" & " as [Year],"
                End If
                If Chk_Month.Checked = True Then
                    TSelFields = TSelFields & "[AgeMonth]" & " as [Month],"
                End If
                If Chk_Day.Checked = True Then
                    TSelFields = TSelFields & "[AgeDay]" & " as [Days],"
                End If
                If Chk_IdentifyMinor.Checked = True Then
                    ' Identify_Minor is appended without a comma, and TrimEnd removes the comma
                    ' left by the last entry otherwise: Year and Day ticked with minor off ends in
                    ' "[AgeYear] as [Year],[AgeDay] as [Days]".
                    TSelFields = TSelFields & "[AGEIdentify_Minor]" & " as [Identify_Minor]"
                End If
                Try
                    TSelFields = TSelFields.TrimEnd(",")
                Catch ex As Exception
                End Try


                gReFirstFld = cb_DateCol.SelectedItem.ToString


                Dim tgQrySQL As String = Nothing
                ' Single quotes in each argument are doubled for the T-SQL string literals. dt is
                ' joined through the default Date-to-String conversion, so its text follows the
                ' current culture and the server must parse it as datetime.
                gQrySQL = "Exec GetAge '" & Replace(Svr_gReTblNo, "'", "''") & "','" & Replace(gReFirstFld, "'", "''") & "','" & dt & "','" & Replace(TSelFields, "'", "''") & "' "
                Dim results As FrmNavigate
                results = New FrmNavigate
                Me.Cursor = Cursors.WaitCursor

                STartProgressBar()
                With results
                    ' FrmResultsEarlyBinding reports success as a Boolean; cDs.Tables(0) is read
                    ' for the empty check and the audit count only after it returns True.
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            Me.Cursor = Cursors.Default
                            EndProgressBar()
                            ' An empty result shows a message box with no text and returns with
                            ' the form still open.
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Error in Result Binding", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub

                    End If

                    EndProgressBar()


                    AddToAuditLog_sCAAT(cDs.Tables(0).Rows.Count)
                    .ShowDialog()
                End With
                Me.Cursor = Cursors.Default
            Catch ex As Exception

            End Try
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            EndProgressBar()
        End Try
        Me.Close()
    End Sub


    ''' <summary>
    ''' Records the current choices in shared globals instead of computing. gRePeriodType holds
    ''' Year,Month,Day flags, so Year and Day ticked gives "1,0,1"; gReIncrVal holds yes or no for
    ''' Identify Minor; gReMaxVal holds the reference date as text. The values are copied to the
    ''' ALgRe* variables and a template log row is added when eCTemp is Yes.
    ''' </summary>
    Private Sub LoadTo_eC_Template()
        Try
            EmptyGlobalVariables()
            EmptyAuditLogVariables()
            Try
                If Chk_Year.Checked = True Then
                    gRePeriodType = "1,"
                Else
                    gRePeriodType = "0,"
                End If
                If Chk_Month.Checked = True Then
                    gRePeriodType = gRePeriodType & "1,"
                Else
                    gRePeriodType = gRePeriodType & "0,"
                End If
                If Chk_Day.Checked = True Then
                    gRePeriodType = gRePeriodType & "1"
                Else
                    gRePeriodType = gRePeriodType & "0"
                End If

                If Chk_IdentifyMinor.Checked Then
                    gReIncrVal = "yes"
                Else
                    gReIncrVal = "no"
                End If

                Dim dt As Date

                If rb_CurrentDate.Checked = True Then
                    dt = Now()
                ElseIf rb_selectedDate.Checked = True Then
                    dt = Dtp_SelectDate.Value
                End If
                ' The text uses the full month name of the current culture.
                gReMaxVal = dt.ToString("dd MMMM yyyy")
                Try
                    ' Copies every field name into a new list so the template keeps the full
                    ' column set.
                    gRESelFld_ToDis = New ArrayList
                    For i As Integer = 0 To gCFAllFields.Count - 1
                        gRESelFld_ToDis.Add(gCFAllFields(i))
                    Next
                Catch ex As Exception
                End Try

                gReFirstFld = cb_DateCol.SelectedItem.ToString
                GFName = "Compute Age"
                ALgReFirstFld = gReFirstFld
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld
                If eCTemp = "Yes" Then
                    temp_GFunName = "Compute Age"
                    AddTo_TemplateLog(1)
                End If

            Catch ex As Exception

            End Try
        Catch exg As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the worksheet computation for each name in eLambda_WorkbookNames and each name in
    ''' eLambda_WorksheetNames, writing text results, removing header-only columns and saving the
    ''' workbook. Validation failures return early with screen updating still off; a runtime failure
    ''' stops all remaining workbooks through the outer Catch.
    ''' </summary>
    Private Sub eLambda_ComputeAge_Function()
        Try


            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Try
                If cb_DateCol.SelectedItem = "" Or cb_DateCol.SelectedItem.ToString = "None" Then
                    EndProgressBar()
                    MessageBox.Show("Please select valid column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Chk_Year.Checked = False And Chk_Month.Checked = False And Chk_Day.Checked = False Then
                    EndProgressBar()
                    MessageBox.Show("Please select atleast one Result In option to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception
            End Try


            STartProgressBar()
            Dim i As Integer = 0
            For i = 0 To eLambda_WorkbookNames.Count - 1


                Dim wbName As String = eLambda_WorkbookNames(i).ToString
                Dim wsName As String = Nothing


                Try
                    ' Activation fails when no window has that name, and the workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(wbName & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try

                ' s keeps this workbook's full path; the combo handlers use it as the OleDb data
                ' source.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim tmpSheetNames As New ArrayList
                Try

                    For Each tsheets As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        tmpSheetNames.Add(tsheets.Name)
                    Next
                Catch sdf As Exception

                End Try

                For k As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    'Skip worksheets that are not in the active workbook
                    wsName = eLambda_WorksheetNames(k).ToString
                    ' ArrayList.Contains compares names case-sensitively, so a sheet listed with
                    ' different casing is skipped; a skipped sheet jumps to nwssheet, which still
                    ' ends the progress bar and saves.
                    If tmpSheetNames.Contains(wsName) Then
                    Else
                        GoTo nwssheet
                    End If

                    processThread.Show("Loading """ & wsName & """ Results...Please Wait")
                    ' tabname gets the sheet name with a $ suffix, the table form the combo
                    ' handlers' OleDb queries use for a worksheet.
                    tabname = wsName & "$"

                    Dim ObjRng As Microsoft.Office.Interop.Excel.Range = Nothing
                    Dim cRng As Microsoft.Office.Interop.Excel.Range = Nothing
                    Dim tSheetName As String = Nothing
                    ' The work uses the active sheet: its name, not wsName, picks the header row
                    ' and rows, so wsName only decides whether this pass runs and what the
                    ' progress text shows.
                    tSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Dim tstart As Integer = 1
                    Dim TColLetter As String = Nothing
                    tSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Globals.ThisAddIn.Application.Worksheets(tSheetName).Select()
                    Dim tTRows As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    TColLetter = cb_DateCol.SelectedItem.ToString
                    Dim tcol As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(TColLetter, Globals.ThisAddIn.Application.Sheets(tSheetName).Rows(1), 0)
                    Dim num As Object = Globals.ThisAddIn.Application.Worksheets(tSheetName).Select()
                    ObjRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, tcol), Globals.ThisAddIn.Application.Cells(tTRows, tcol))
                    num = Nothing
                    ObjRng.Select()
                    cRng = ObjRng


                    For Each myCell As Microsoft.Office.Interop.Excel.Range In cRng.Cells
                        tstart = tstart + 1
                        ' CDate raises on text that is not a date, ending the whole run through
                        ' the outer Catch.
                        Dim tDate As Date = CDate(myCell.Value)
                        Dim currecntDate As Date
                        If rb_CurrentDate.Checked = True Then
                            currecntDate = Now()
                        ElseIf rb_selectedDate.Checked = True Then
                            currecntDate = Dtp_SelectDate.Value
                        End If

                        Dim Day1 As Integer = tDate.Day
                        Dim month_Last As Date = DateSerial(tDate.Year, tDate.Month + 1, 1).AddDays(-1)
                        ' The year test is a strict greater-than against the anniversary, and
                        ' Monthdiff is the absolute month gap less one when the day is not
                        ' reached. Start in May on day 20, reference 24 years later in March on
                        ' day 10: Yeardiff 24 - 1 = 23, Monthdiff Abs(5 - 3) - 1 = 1, Daydiff (31
                        ' - 20) + 10 = 21.
                        Dim Yeardiff As Integer = IIf(currecntDate > DateSerial(currecntDate.Year, tDate.Month, Day1), DateDiff("yyyy", tDate, currecntDate), DateDiff("yyyy", tDate, currecntDate) - 1)
                        Dim Monthdiff As Integer = IIf(currecntDate.Day > Day1, Math.Abs(tDate.Month - currecntDate.Month), Math.Abs(tDate.Month - currecntDate.Month) - 1)
                        Dim Daydiff As Integer = IIf(currecntDate.Day > Day1, (currecntDate.Day - Day1), (month_Last.Day - Day1) + currecntDate.Day)
                        Dim CmpParam As String = "Compute_Age"
                        ' All three headers are written on every row, but cells are filled only
                        ' for ticked units, so an unticked unit's column keeps only its header and
                        ' the cleanup loop below deletes it.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).value = "ComputeAge_Year"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 2).value = "ComputeAge_Months"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 3).value = "ComputeAge_Days"
                        If Chk_Year.Checked = True Then
                            ' Values are text with a unit suffix, such as "23 Years ", not
                            ' numbers.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 1).value = Yeardiff & " Years "

                        End If


                        If Chk_Month.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 2).value = Monthdiff & " Months "
                        End If

                        If Chk_Day.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 3).value = Daydiff & " Days"
                        End If

                        If Chk_IdentifyMinor.Checked = True Then
                            ' The threshold is fixed at 18 here and Txt_Minor is not read;
                            ' Identify_Minor sits in the fourth output column.
                            If Yeardiff > 18 Then
                                res = "Major"
                            Else
                                res = "Minor"
                            End If
                            CmpParam = "Identify_Minor"
                            If res <> "" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 4).value = CmpParam
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(tstart, gCFOrderFields.Count + 4).value = res
                            End If
                            res = ""
                        End If


                    Next
                    Try
                        Dim TotColFields As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        Dim TCount As Long = TotColFields


                        ' Same right-to-left cleanup as in Btn_OK_Click; here it removes the
                        ' header-only columns of unticked units.
                        Do While TCount >= 1
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(TCount)) = 1 Then

                                If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, TCount).value IsNot System.DBNull.Value) Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(TCount).EntireColumn.Delete()
                                End If

                            End If


                            TCount = TCount - 1
                        Loop
                    Catch ex As Exception
                        EndProgressBar()
                    End Try

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.Range("A1:A1").Select()
nwssheet:
                    EndProgressBar()

                    ' Saves after every listed sheet, skipped ones included, and once more after
                    ' the sheet loop.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True


            Exit Sub
        End Try

        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Ticking shows the threshold box prefilled with 18; unticking hides and empties it, and
    ''' Btn_OK_Click reads it only while ticked.
    ''' </summary>
    Private Sub Chk_IdentifyMinor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_IdentifyMinor.CheckedChanged
        If Chk_IdentifyMinor.Checked = True Then
            Txt_Minor.Visible = True
            Txt_Minor.Text = "18"
        ElseIf Chk_IdentifyMinor.Checked = False Then

            Txt_Minor.Visible = False
            Txt_Minor.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Swaps the single-field and two-field option groups; each handler acts only when its own
    ''' button becomes checked.
    ''' </summary>
    Private Sub Rb_TwoField_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_TwoField.CheckedChanged
        If Rb_TwoField.Checked = True Then
            Grp_TwoFlds.Visible = True
            Grp_SingleFld.Visible = False

        End If

    End Sub

    Private Sub Rb_SingleFld_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SingleFld.CheckedChanged

        If Rb_SingleFld.Checked = True Then
            Grp_TwoFlds.Visible = False
            Grp_SingleFld.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' In two-field mode, queries the day difference between the chosen columns for each row where
    ''' both are set and fills the minimum, maximum and increment boxes. It reads the workbook at
    ''' path s, or the demo database when gREeCAATDemo is set, through ACE OleDb with HDR=YES, so
    ''' row 1 supplies column names and tabname names the table. In this file s and tabname are
    ''' assigned only in eLambda_ComputeAge_Function.
    ''' </summary>
    Private Sub cb_DateCol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_DateCol.SelectedIndexChanged
        If Rb_TwoField.Checked = True Then

            AgingAryLst.Clear()
            ' DATEDIFF('d', secondary, primary) counts days from the secondary date to the primary
            ' one, the same direction as Btn_OK_Click's two-field loop.
            Dim str1 As String = "SELECT DATEDIFF('d', [" & Cbo_SecondaryDateFld.SelectedItem.ToString & "], [" & cb_DateCol.SelectedItem.ToString & "]) AS Compute_DateDiff From [" & tabname & "] Where [" & Cbo_SecondaryDateFld.SelectedItem.ToString & "] Is Not Null And [" & cb_DateCol.SelectedItem.ToString & "] Is Not Null"

            Dim Selected_Path As System.Data.OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                Selected_Path = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
            Else
                Selected_Path = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            Selected_Path.Open()
            Dim command1 As OleDbCommand = New OleDbCommand(str1, Selected_Path)
            command1.CommandType = CommandType.Text
            Dim Obd1 As OleDbDataReader = command1.ExecuteReader()

            While Obd1.Read()
                AgingAryLst.Add(Obd1(0))

            End While
            Obd1.Close()

            ' Sorting puts the smallest difference first and reversing puts the largest first; at
            ' least one row with both dates set is needed because element 0 is read.
            AgingAryLst.Sort()
            Dim tminval As Object = AgingAryLst(0)
            Txt_TF_MinVal.Text = tminval
            AgingAryLst.Sort()
            AgingAryLst.Reverse()
            Dim tmaxval As Object = AgingAryLst(0)
            Txt_TF_MaxVal.Text = tmaxval
            ' The increment is a tenth of the range, rounded by the assignment to Long: minimum 5
            ' and maximum 128 give 12.3, stored as 12.
            Dim tincrv As Long = Val((Val(Txt_TF_MaxVal.Text) - Val(Txt_TF_MinVal.Text))) / 10
            Txt_TF_IncVal.Text = tincrv
        End If
    End Sub

    ''' <summary>
    ''' Same query and fill as cb_DateCol_SelectedIndexChanged, run when the secondary list changes,
    ''' so the boxes follow whichever list changed last.
    ''' </summary>
    Private Sub Cbo_SecondaryDateFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SecondaryDateFld.SelectedIndexChanged
        If Rb_TwoField.Checked = True Then

            AgingAryLst.Clear()

            Dim str1 As String = "SELECT DATEDIFF('d', [" & Cbo_SecondaryDateFld.SelectedItem.ToString & "], [" & cb_DateCol.SelectedItem.ToString & "]) AS Compute_DateDiff From [" & tabname & "] Where [" & Cbo_SecondaryDateFld.SelectedItem.ToString & "] Is Not Null And [" & cb_DateCol.SelectedItem.ToString & "] Is Not Null"
            Dim Selected_Path As System.Data.OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                Selected_Path = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
            Else
                Selected_Path = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            Selected_Path.Open()
            Dim command1 As OleDbCommand = New OleDbCommand(str1, Selected_Path)
            command1.CommandType = CommandType.Text
            Dim Obd1 As OleDbDataReader = command1.ExecuteReader()

            While Obd1.Read()
                AgingAryLst.Add(Obd1(0))

            End While
            Obd1.Close()

            AgingAryLst.Sort()
            Dim tminval As Object = AgingAryLst(0)
            Txt_TF_MinVal.Text = tminval
            AgingAryLst.Sort()
            AgingAryLst.Reverse()
            Dim tmaxval As Object = AgingAryLst(0)
            Txt_TF_MaxVal.Text = tmaxval
            Dim tincrv As Long = Val((Val(Txt_TF_MaxVal.Text) - Val(Txt_TF_MinVal.Text))) / 10
            Txt_TF_IncVal.Text = tincrv
        End If
    End Sub


End Class
