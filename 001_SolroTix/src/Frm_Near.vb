' Compares two values, either on every data row of the active Excel sheet or as two typed entries,
' and decides whether they are "near" the interval set in Nud_Interval. Text is compared by an
' edit distance in which certain listed character pairs cost nothing, numbers by their absolute
' difference, dates by whole days, and times by total hours, minutes or seconds. The radio and
' combo handlers fill cbo_Value1 and cbo_Value2 by data type from the global field lists.
' btn_OK_Click reads those choices and writes True or False into a new column after the used
' range, then can build a query for the True or the False rows and hand it to the results form or
' the template log. In values mode only the result label changes. Option Compare Text makes every
' string =, < and > here ignore case, which also widens the matches in Levenshtein_distance.
Option Compare Text
Imports System.Data.OleDb
Imports System.ComponentModel
Imports Microsoft.Office.Interop.Excel
Imports CompareExcelSheets
Imports System.Text.RegularExpressions
Imports eCAAT_BI_UpToDate
Imports System.Data.SqlClient
Imports SolroTix.ExtensionMethods
Public Class Frm_Near
    Private store_CharValues As New ArrayList
    ''' <summary>
    ''' val1 and val2 hold the pair being compared at the moment and are shared by every branch of
    ''' btn_OK_Click. In Character mode they are the inputs passed to Levenshtein_distance.
    ''' </summary>
    Private val1 As String = Nothing
    Private val2 As String = Nothing
    ''' <summary>
    ''' res receives the distance as a side effect of Levenshtein_distance, and the Number values
    ''' branch writes its difference into it directly. btn_OK_Click reads this field, not the
    ''' function's return value.
    ''' </summary>
    Private res As Double = Nothing
    ''' <summary>
    ''' store_val names the data type being loaded so that the catch blocks can say which kind of
    ''' column is missing, for example "no Date column".
    ''' </summary>
    Private store_val As String = Nothing
    ''' <summary>
    ''' Sets the starting state: column mode, Character type, hour unit, with the time options and
    ''' result label hidden. When eCTemp is "Yes", the True-rows box is checked and both duplicate
    ''' boxes are hidden, so a template run always goes on to the True-rows query.
    ''' </summary>
    Private Sub Frm_Near_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        QuickTip = "Near"
        Try
            Stylize(Me)
            rbtn_Columns.Checked = True
            lb_Result.Visible = False
            rbtn_Character.Checked = True
            rbtn_hour.Checked = True
            grp_TimeOptions.Visible = False
            If eCTemp = "Yes" Then
                Chk_Duplicates.Checked = True
                Chk_Duplicates.Visible = False
                Chk_Duplicates_False.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Does the whole comparison. Field names are mapped to column numbers, one result per row is
    ''' written to a new column (or to the label in values mode), then control reaches
    ''' CheckDuplicates. When Svr_sCAAT_Active is True nothing runs except the final restore of
    ''' Excel alerts and screen updating.
    ''' </summary>
    Private Sub btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles btn_OK.Click
        If Svr_sCAAT_Active = False Then
            EmptyGlobalVariables()
            Dim ReStartCellIndex As Integer = 0
            Dim ReEndCellIndex As Integer = 0
            Dim ReLastIndexCol As Long
            Dim lastcol As Integer = 0
            Dim FirstEmptyCol As Integer = 0
            Try
                ' In template mode the values option is refused before anything is changed, since
                ' values mode only sets the label and writes no sheet column.
                If eCTemp = "Yes" Then
                    If rbtn_Values.Checked = True Then
                        MessageBox.Show("Please select Column option to perform this function in eC-Template", "eC-Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try
            Try
                ' When a saved template step is being updated, its row is deleted once the check
                ' above passes, and the template is flagged modified. Any failure here is ignored
                ' and the run continues.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If

            Catch ex As Exception

            End Try
            Dim CheckFldName As String = Nothing
            ' Each column branch calls EndPrb itself before closing the form. Values mode reaches
            ' EndPrb further down, and the end of the method calls it once more on every path that
            ' does not exit early.
            StartPrB()
            ' These globals record the chosen fields, interval and function name. CheckDuplicates
            ' later copies them into the audit-log variables.
            gReFirstFld = cbo_Value1.Text
            gReSecFld = cbo_Value2.Text
            gReMinVal = Nud_Interval.Value
            gReintFld = "Near"

            Try
                Try
                    Dim i1 As Integer
                    ' Turns the two chosen field names into 1-based column numbers by their
                    ' position in gCFOrderFields, so the sheet's columns must follow that order.
                    ' With fields A,B,C and B chosen first, ReStartCellIndex is 2. In values mode
                    ' SelectedItem is Nothing, so this throws and the catch skips the column
                    ' setup, which that mode does not use.
                    For i1 = 0 To gCFOrderFields.Count - 1
                        If LCase(cbo_Value1.SelectedItem.ToString) = LCase(gCFOrderFields(i1).ToString) Then
                            ReStartCellIndex = i1 + 1
                        End If
                        If LCase(cbo_Value2.SelectedItem.ToString) = LCase(gCFOrderFields(i1).ToString) Then
                            lastcol = i1 + 1
                        End If
                    Next i1
                    If rbtn_Columns.Checked Then
                        ' The result column goes right after the last used column, and rows 2
                        ' through the used row count are processed, row 1 being the header. A used
                        ' range of 4 columns by 101 rows puts results in column 5 for rows 2 to
                        ' 101.
                        ReLastIndexCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count()
                        ReEndCellIndex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()
                        FirstEmptyCol = ReLastIndexCol + 1
                        ' The header name returned by CheckListOfFieldName is also the column name
                        ' that the CheckDuplicates query filters on.
                        CheckFldName = CheckListOfFieldName("Near")

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, FirstEmptyCol).Value = CheckFldName
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, FirstEmptyCol).font.bold = True
                    End If
                Catch ey As Exception
                End Try
                ' In demo mode processing stops at row 5000, and rows past it get no result.
                If gREeCAATDemo Then
                    If ReEndCellIndex > 5000 Then
                        ReEndCellIndex = 5000
                    End If
                End If
                If rbtn_Character.Checked = True Then
                    gRePeriodType = "Character"
                    If rbtn_Columns.Checked = True Then
                        Try
                            Dim r As Integer
                            ' Each row has its own Try, so a row that throws is left with an empty
                            ' result cell and the loop moves on.
                            For r = 2 To ReEndCellIndex
                                Try
                                    Try
                                        ' If both cells convert to Double, they are compared in
                                        ' that normal number form with no punctuation stripping,
                                        ' so 12.50 becomes "12.5". If either conversion fails, the
                                        ' catch rereads both cells as raw text.
                                        val1 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(r, ReStartCellIndex).value))
                                        val2 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(r, lastcol).value))
                                    Catch exe As Exception
                                        val1 = CStr(Globals.ThisAddIn.Application.Cells(r, ReStartCellIndex).value)
                                        val2 = CStr(Globals.ThisAddIn.Application.Cells(r, lastcol).value)
                                        val1 = val1.Replace(" ", "")
                                        val2 = val2.Replace(" ", "")
                                        ' After the spaces are removed, this character class
                                        ' deletes the listed punctuation, backslashes and
                                        ' newlines. "A-B C." becomes "ABC".
                                        Dim compIgnoreList As String = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
                                        val1 = System.Text.RegularExpressions.Regex.Replace(val1, compIgnoreList, "")
                                        val2 = System.Text.RegularExpressions.Regex.Replace(val2, compIgnoreList, "")
                                    End Try
                                    ' The distance lands in res, which the test below reads.
                                    Levenshtein_distance(val1, val2)
                                    ' Convert.ToInt32 rounds the decimal interval to the nearest
                                    ' whole number with ties to even, so 2.5 gives 2. The test is
                                    ' inclusive: "S1ON" against "5ION" has distance 0 and is True
                                    ' for any interval of 0 or more.
                                    If res <= Convert.ToInt32(Nud_Interval.Value) Then
                                        Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "True"
                                    Else
                                        Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "False"
                                    End If
                                Catch exr As Exception

                                End Try
                            Next r
                            ' After the loop the column is fitted, the progress bar ended and the
                            ' form closed, and the GoTo skips the remaining type branches and the
                            ' later EndPrb.
                            Globals.ThisAddIn.Application.Columns(FirstEmptyCol).EntireColumn.AutoFit()
                            EndPrb()
                            Me.Close()
                            GoTo CheckDuplicates
                        Catch ett As Exception

                        End Try
                    ElseIf rbtn_Values.Checked Then
                        Try
                            Try
                                ' Typed values always take the text path with no number
                                ' normalisation. "12.50" and "12.5" become "1250" and "125" once
                                ' the period is stripped, which is distance 1.
                                val1 = cbo_Value1.Text.ToString
                                val2 = cbo_Value2.Text.ToString
                                val1 = val1.Replace(" ", "")
                                val2 = val2.Replace(" ", "")
                                Dim compIgnoreList As String = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
                                val1 = System.Text.RegularExpressions.Regex.Replace(val1, compIgnoreList, "")
                                val2 = System.Text.RegularExpressions.Regex.Replace(val2, compIgnoreList, "")

                            Catch ett As Exception

                            End Try
                            Levenshtein_distance(val1, val2)
                            lb_Result.Visible = True
                            If res <= Convert.ToInt32(Nud_Interval.Value) Then
                                lb_Result.Text = "Result: True"
                            Else
                                lb_Result.Text = "Result: False"
                            End If

                        Catch ey As Exception

                        End Try

                    End If
                End If

                If rbtn_Number.Checked Then
                    gRePeriodType = "Number"
                    If rbtn_Columns.Checked = True Then
                        Try
                            Dim r As Integer
                            For r = 2 To ReEndCellIndex
                                Try
                                    ' gap is reset for every row so that a value from the previous
                                    ' row never carries over.
                                    Dim gap As Double = 0
                                    Try
                                        ' CStr(CDbl(...)) throws on a non-numeric cell, and that
                                        ' ends in the Continue For below.
                                        val1 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(r, ReStartCellIndex).value))
                                        val2 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(r, lastcol).value))
                                        ' val1 and val2 are strings here, so this order test
                                        ' compares text ("9" sorts after "10"). Math.Abs below
                                        ' makes the sign of the gap irrelevant.
                                        If (val1 < val2) Then
                                            ' The gap is held as a Double, so it is not rounded:
                                            ' 10 and 12.6 give 2.6.
                                            gap = (CDbl(val1) - CDbl(val2))
                                        ElseIf (val1 > val2) Then
                                            gap = (CDbl(val2) - CDbl(val1))
                                        Else
                                            gap = 0
                                        End If
                                    Catch ek As Exception
                                        ' When a row skips here, its result cell is left empty
                                        ' rather than False.
                                        Continue For
                                    End Try
                                    ' The test is inclusive on the absolute gap: 10 and 12.6 give
                                    ' 2.6, which is True for an interval of 3 and False for 2.
                                    If Math.Abs(gap) <= Convert.ToInt32(Nud_Interval.Value) Then
                                        Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "True"
                                    Else
                                        Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "False"
                                    End If
                                Catch ekr As Exception

                                End Try
                            Next r
                            Globals.ThisAddIn.Application.Columns(FirstEmptyCol).EntireColumn.AutoFit()
                            EndPrb()
                            Me.Close()
                            GoTo CheckDuplicates
                        Catch ek As Exception

                        End Try
                    ElseIf rbtn_Values.Checked Then
                        Try
                            Try
                                val1 = cbo_Value1.Text.ToString
                                val2 = cbo_Value2.Text.ToString
                                ' The text order decides the sign only. "9" against "10" sorts "9"
                                ' after "10", so res = 9 - 10 = -1, and Math.Abs below turns that
                                ' into 1.
                                If (val1 < val2) Then
                                    res = ((CDbl(val2) - (CDbl(val1))))
                                ElseIf (val1 > val2) Then
                                    res = ((CDbl(val1) - (CDbl(val2))))
                                Else
                                    res = 0
                                End If
                            Catch el As Exception
                                ' Non-numeric input hides the label and rethrows to the outer
                                ' catch, which ignores it, so no result is shown.
                                lb_Result.Visible = False
                                Throw
                            End Try
                            lb_Result.Visible = True
                            If Math.Abs(res) <= Convert.ToInt32(Nud_Interval.Value) Then
                                lb_Result.Text = "Result: True"
                            Else
                                lb_Result.Text = "Result: False"
                            End If

                        Catch em As Exception

                        End Try

                    End If
                End If

                ' Time and Date share the date parsing. gRePeriodType and gReMaxVal are set inside
                ' the row loop, for the audit log.
                If rbtn_Time.Checked Or rbtn_Date.Checked = True Then
                    If rbtn_Columns.Checked = True Then
                        Try
                            Dim r As Integer
                            For r = 2 To ReEndCellIndex
                                Dim d, k As New DateTime
                                Dim ts As TimeSpan
                                Try
                                    ' The displayed text of each cell (Text, not Value) is turned
                                    ' into a DateTime by Visual Basic's implicit string-to-date
                                    ' conversion, which follows the current culture. A cell that
                                    ' cannot be parsed throws, and that row's result stays empty.
                                    d = Globals.ThisAddIn.Application.Cells(r, ReStartCellIndex).text.ToString()
                                    k = Globals.ThisAddIn.Application.Cells(r, lastcol).text.ToString()
                                    ' The later value minus the earlier one keeps ts non-negative,
                                    ' so the comparisons below need no Math.Abs.
                                    If d > k Then
                                        ts = d.Subtract(k)
                                    Else
                                        ts = k.Subtract(d)
                                    End If
                                    If rbtn_Date.Checked Then
                                        gRePeriodType = "Date"
                                        ' Days counts whole days only. A gap of 1 day 23 hours
                                        ' gives 1, which is True for an interval of 1.
                                        If ts.Days <= Convert.ToInt32(Nud_Interval.Value) Then
                                            Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "True"
                                        Else
                                            Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "False"
                                        End If
                                    ElseIf rbtn_Time.Checked Then
                                        gRePeriodType = "Time"
                                        If rbtn_hour.Checked Then
                                            gReMaxVal = "Hour"
                                            ' TotalHours is the whole gap in hours: 1 day 2 hours
                                            ' gives 26. TotalMinutes and TotalSeconds below work
                                            ' the same way.
                                            If ts.TotalHours <= Convert.ToInt32(Nud_Interval.Value) Then
                                                Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "False"
                                            End If
                                        ElseIf rbtn_Minute.Checked Then
                                            gReMaxVal = "Minute"
                                            If ts.TotalMinutes <= Convert.ToInt32(Nud_Interval.Value) Then
                                                Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "False"
                                            End If
                                        ElseIf rbtn_Second.Checked Then
                                            gReMaxVal = "Second"
                                            If ts.TotalSeconds <= Convert.ToInt32(Nud_Interval.Value) Then
                                                Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(r, FirstEmptyCol).value = "False"
                                            End If
                                        End If
                                    End If
                                Catch ej As Exception
                                End Try
                            Next r
                            Globals.ThisAddIn.Application.Columns(FirstEmptyCol).EntireColumn.AutoFit()
                            EndPrb()
                            Me.Close()
                            GoTo CheckDuplicates
                        Catch ej As Exception

                        End Try
                    ElseIf rbtn_Values.Checked Then
                        Try
                            Dim d, k As New DateTime
                            Dim ts As TimeSpan
                            Try
                                ' CDate parses the typed text. A failure hides the label and
                                ' rethrows to the outer catch, which ignores it.
                                d = CDate(cbo_Value1.Text.ToString())
                                k = CDate(cbo_Value2.Text.ToString())
                                If d > k Then
                                    ts = d.Subtract(k)
                                Else
                                    ts = k.Subtract(d)
                                End If
                            Catch el As Exception
                                lb_Result.Visible = False
                                Throw
                            End Try
                            lb_Result.Visible = True
                            ' The typed values follow the same rules as the column path: whole
                            ' days for Date, and total hours, minutes or seconds for Time.
                            If rbtn_Date.Checked Then
                                If ts.Days <= Convert.ToInt32(Nud_Interval.Value) Then
                                    lb_Result.Text = "Result: True"
                                Else
                                    lb_Result.Text = "Result: False"
                                End If
                            ElseIf rbtn_Time.Checked Then
                                If rbtn_hour.Checked Then
                                    If ts.TotalHours <= Convert.ToInt32(Nud_Interval.Value) Then
                                        lb_Result.Text = "Result: True"
                                    Else
                                        lb_Result.Text = "Result: False"
                                    End If
                                ElseIf rbtn_Minute.Checked Then
                                    If ts.TotalMinutes <= Convert.ToInt32(Nud_Interval.Value) Then
                                        lb_Result.Text = "Result: True"
                                    Else
                                        lb_Result.Text = "Result: False"
                                    End If
                                ElseIf rbtn_Second.Checked Then
                                    If ts.TotalSeconds <= Convert.ToInt32(Nud_Interval.Value) Then
                                        lb_Result.Text = "Result: True"
                                    Else
                                        lb_Result.Text = "Result: False"
                                    End If
                                End If
                            End If
                        Catch exx As Exception

                        End Try
                    End If
                End If
                ' Only values mode and column runs that failed before their GoTo get here. A
                ' successful column run jumps straight to CheckDuplicates.
                EndPrb()
CheckDuplicates:
                ' Lists the rows whose new column is True. In values mode both boxes are disabled
                ' and unchecked, so no query runs.
                If Chk_Duplicates.Checked = True Then

                    Try
                        gRESelFld_ToDis = New ArrayList
                        Dim l As Integer
                        ' Appends each ordered field name and a comma to gReIncrVal, and the
                        ' Substring drops the last comma: fields A and B, starting from empty,
                        ' give "A,B". With nothing appended, Substring throws and the catch
                        ' ignores it.
                        For l = 0 To gCFOrderFields.Count - 1
                            gReIncrVal = (gReIncrVal & gCFOrderFields(l).ToString & ",")
                        Next l
                        gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                    Catch ex As Exception

                    End Try
                    Dim DupQryStr As String = Nothing
                    AdvancedFindFunName = "Near"
                    ' The query selects every ordered field, through AddSQLQuotesWithA, plus the
                    ' new result column from tabname, keeping rows where that column equals True.
                    DupQryStr = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & CheckFldName & "] " & " FROM  [" & tabname & "] as a where a.[" & CheckFldName & "]=True"
                    GFName = "FindDuplicates"
                    gREQryStr = DupQryStr
                    ' EmptyAuditLogVariables must run before the copies below, or it would clear
                    ' them.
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
                    ' A template run only records the step in the template log. Otherwise the
                    ' results form is filled and shown.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "FindDuplicates-Near"
                        AddTo_TemplateLog(1)
                    Else
                        Dim Naves As New FrmNavigate()
                        STartProgressBar()
                        With Naves
                            ' If FrmResultsEarlyBinding fails, WINCER_Err_Msg is shown. If it
                            ' succeeds but cDs.Tables(0) has no rows, "No Records Found" is shown.
                            ' Either Exit Sub also skips the cursor and Excel resets at the end of
                            ' this method.
                            If (FrmResultsEarlyBinding()) Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                            EndProgressBar()
                            ' Double buffering is switched on for the grid before the modal
                            ' display. The form is disposed once it closes, and
                            ' AdvancedFindFunName is cleared after that.
                            Naves.DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                        End With
                        AdvancedFindFunName = Nothing
                    End If

                ElseIf Chk_Duplicates_False.Checked = True Then
                    Try
                        gRESelFld_ToDis = New ArrayList
                        Dim l As Integer
                        For l = 0 To gCFOrderFields.Count - 1
                            gReIncrVal = (gReIncrVal & gCFOrderFields(l).ToString & ",")
                        Next l
                        gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                    Catch ex As Exception

                    End Try
                    Dim DupQryStr As String = Nothing
                    AdvancedFindFunName = "Near"
                    ' This mirrors the True branch above, except that the filter keeps rows whose
                    ' result column equals False.
                    DupQryStr = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & CheckFldName & "] " & " FROM  [" & tabname & "] as a where a.[" & CheckFldName & "]=False"
                    GFName = "FindDuplicates"
                    gREQryStr = DupQryStr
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

                    ' As in the True branch, template mode logs the step instead of opening the
                    ' results form.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "FindDuplicates-Near"
                        AddTo_TemplateLog(1)
                    Else
                        Dim Naves As New FrmNavigate()
                        STartProgressBar()
                        With Naves
                            If (FrmResultsEarlyBinding()) Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                            EndProgressBar()
                            Naves.DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()

                        End With
                        AdvancedFindFunName = Nothing
                    End If

                End If

            Catch ex As Exception

            End Try
            ' This runs after every path that did not exit early, including the ones where an
            ' exception was swallowed.
            EndPrb()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        End If
        ' These run even when Svr_sCAAT_Active skipped the whole body.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    '#############################################################################################################################
    '                                       Function Name   :  Levenshtein_distance
    '                                       Created on      :  16-Feb-2016
    '                                       Description     :  This function is used to check difference between words and less characters.
    '                                       Input Parameters:  Text
    '#############################################################################################################################    
    Public Function Levenshtein_distance(ByVal s As String, ByVal t As String) As Integer
        ' Computes the edit distance by dynamic programming. d(i, j) is the fewest
        ' single-character deletions, insertions and substitutions that turn the first i
        ' characters of s into the first j of t, and d(n, m) is the answer. The value is returned
        ' and also stored in res. "cat" against "cart" gives 1, one insertion.
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer = s.Length
        Dim m As Integer = t.Length

        ' An empty input makes the distance the other string's length, so two empty strings give
        ' 0.
        If n = 0 Then res = m : Return m
        If m = 0 Then res = n : Return n

        ' Visual Basic array bounds are upper bounds, so this is (n+1) by (m+1). Row 0 and column
        ' 0 hold the cost of building a prefix from nothing, 0, 1, 2 and so on.
        Dim d(n, m) As Integer
        For i = 0 To n
            d(i, 0) = i
        Next
        For j = 0 To m
            d(0, j) = j
        Next

        Dim s_i As String
        Dim t_j As String
        Dim cost As Integer

        For i = 1 To n
            s_i = s.Substring(i - 1, 1)
            For j = 1 To m
                t_j = t.Substring(j - 1, 1)
                ' Under Option Compare Text this ignores case, so "a" against "A" costs 0.
                If s_i = t_j Then
                    cost = 0
                ElseIf s_i = "l" And t_j = "1" Or s_i = "1" And t_j = "l" Then
                    cost = 0
                ElseIf s_i = "0" And t_j = "O" Or s_i = "O" And t_j = "0" Then
                    cost = 0
                ElseIf s_i = "C" And t_j = "(" Or s_i = "(" And t_j = "C" Then
                    cost = 0
                ElseIf s_i = "l" And t_j = "I" Or s_i = "I" And t_j = "l" Then
                    cost = 0
                ElseIf s_i = "I" And t_j = "1" Or s_i = "1" And t_j = "I" Then
                    cost = 0
                ElseIf s_i = "C" And t_j = "[" Or s_i = "[" And t_j = "C" Then
                    cost = 0
                ElseIf s_i = "5" And t_j = "S" Or s_i = "S" And t_j = "5" Then
                    cost = 0
                Else
                    cost = 1
                End If

                ' The cell takes the cheapest of a deletion (the cell above + 1), an insertion
                ' (the cell to the left + 1), or a match or substitution (the diagonal + cost).
                d(i, j) = Math.Min(Math.Min(d(i - 1, j) + 1, d(i, j - 1) + 1), d(i - 1, j - 1) + cost)

            Next

        Next
        res = d(n, m)
        Return d(n, m)
    End Function
    ''' <summary>
    ''' Handles all four type options. In column mode it refills cbo_Value1 with the fields of that
    ''' type: money then number fields for Number, and date fields for both Date and Time, with only
    ''' Time showing the unit options. Setting SelectedIndex to 0 then raises
    ''' cbo_Value1_SelectedIndexChanged, which fills cbo_Value2. An empty list makes that line
    ''' throw, and the catch reports the missing type and clears both boxes.
    ''' </summary>
    Private Sub rbtn_Character_Click(sender As System.Object, e As System.EventArgs) Handles rbtn_Character.Click, rbtn_Time.Click, rbtn_Number.Click, rbtn_Date.Click
        Try
            store_val = Nothing
            If rbtn_Columns.Checked = True Then
                cbo_Value1.Items.Clear()
                cbo_Value2.Items.Clear()
                If rbtn_Character.Checked = True Then
                    ' Each branch sets all four type options so that only the chosen one stays
                    ' checked.
                    rbtn_Character.Checked = True
                    rbtn_Number.Checked = False
                    rbtn_Date.Checked = False
                    rbtn_Time.Checked = False
                    grp_TimeOptions.Visible = False
                    For i As Integer = 0 To gCFStr.Count - 1
                        cbo_Value1.Items.Add(gCFStr(i).ToString)
                    Next
                    store_val = "Character"
                    cbo_Value1.SelectedIndex = 0

                ElseIf rbtn_Number.Checked = True Then
                    rbtn_Character.Checked = False
                    rbtn_Number.Checked = True
                    rbtn_Date.Checked = False
                    rbtn_Time.Checked = False
                    grp_TimeOptions.Visible = False
                    Dim i, j As Integer
                    For i = 0 To gCFMoney.Count - 1
                        cbo_Value1.Items.Add(gCFMoney(i).ToString)
                    Next
                    For j = 0 To gCFNum.Count - 1
                        cbo_Value1.Items.Add(gCFNum(j).ToString)
                    Next
                    store_val = "Number"
                    cbo_Value1.SelectedIndex = 0

                ElseIf rbtn_Date.Checked = True Then
                    rbtn_Character.Checked = False
                    rbtn_Number.Checked = False
                    rbtn_Date.Checked = True
                    rbtn_Time.Checked = False
                    grp_TimeOptions.Visible = False
                    For i As Integer = 0 To gCFDate.Count - 1
                        cbo_Value1.Items.Add(gCFDate(i).ToString)
                    Next
                    store_val = "Date"
                    cbo_Value1.SelectedIndex = 0

                ElseIf rbtn_Time.Checked = True Then
                    rbtn_Character.Checked = False
                    rbtn_Number.Checked = False
                    rbtn_Date.Checked = False
                    rbtn_Time.Checked = True
                    grp_TimeOptions.Visible = True
                    For i As Integer = 0 To gCFDate.Count - 1
                        cbo_Value1.Items.Add(gCFDate(i).ToString)
                    Next
                    store_val = "Time"
                    cbo_Value1.SelectedIndex = 0
                End If
            Else
                ' In values mode there is no list to load, so only the visibility of the unit
                ' options follows the type.
                If rbtn_Time.Checked = True Then
                    grp_TimeOptions.Visible = True
                Else
                    grp_TimeOptions.Visible = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot perform this operation as there are no " + store_val + " column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_Value1.Text = ""
            cbo_Value2.Text = ""
            cbo_Value1.Items.Clear()
            cbo_Value2.Items.Clear()
            lb_Result.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Keeps exactly one of the hour, minute and second options checked, preferring the first that
    ''' is already checked.
    ''' </summary>
    Private Sub rbtn_hour_Click(sender As System.Object, e As System.EventArgs) Handles rbtn_hour.Click, rbtn_Minute.Click, rbtn_Second.Click
        If rbtn_hour.Checked = True Then
            rbtn_hour.Checked = True
            rbtn_Minute.Checked = False
            rbtn_Second.Checked = False
        ElseIf rbtn_Minute.Checked = True Then
            rbtn_hour.Checked = False
            rbtn_Minute.Checked = True
            rbtn_Second.Checked = False
        ElseIf rbtn_Second.Checked = True Then
            rbtn_hour.Checked = False
            rbtn_Minute.Checked = False
            rbtn_Second.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Fills cbo_Value2 with the same-type fields except the one chosen in cbo_Value1, so a column
    ''' is not paired with itself; names that differ only in case are skipped too. If that leaves
    ''' nothing, SelectedIndex 0 throws. store_val is set just before that line, so the message
    ''' names the type.
    ''' </summary>
    Private Sub cbo_Value1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_Value1.SelectedIndexChanged

        store_val = Nothing
        Try
            cbo_Value2.Items.Clear()
            If rbtn_Character.Checked = True Then
                For i As Integer = 0 To gCFStr.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFStr(i).ToString Then
                        Continue For
                    End If

                    cbo_Value2.Items.Add(gCFStr(i).ToString)
                Next
                store_val = "Character"
                cbo_Value2.SelectedIndex = 0
            ElseIf rbtn_Number.Checked = True Then
                ' For Number the second list, like the first, holds money fields followed by
                ' number fields.
                Dim i, j As Integer
                For i = 0 To gCFMoney.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFMoney(i).ToString Then
                        Continue For
                    End If
                    cbo_Value2.Items.Add(gCFMoney(i).ToString)
                Next


                For j = 0 To gCFNum.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFNum(j).ToString Then
                        Continue For
                    End If
                    cbo_Value2.Items.Add(gCFNum(j).ToString)
                Next
                store_val = "Number"
                cbo_Value2.SelectedIndex = 0
            ElseIf rbtn_Date.Checked = True Then
                For i As Integer = 0 To gCFDate.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFDate(i).ToString Then
                        Continue For
                    End If
                    cbo_Value2.Items.Add(gCFDate(i).ToString)
                Next
                store_val = "Date"
                cbo_Value2.SelectedIndex = 0
            ElseIf rbtn_Time.Checked = True Then
                For i As Integer = 0 To gCFDate.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFDate(i).ToString Then
                        Continue For
                    End If
                    cbo_Value2.Items.Add(gCFDate(i).ToString)
                Next
                store_val = "Time"
                cbo_Value2.SelectedIndex = 0
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot perform this operation as there is only one " + store_val + " column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_Value1.Text = ""
            cbo_Value2.Text = ""
            cbo_Value1.Items.Clear()
            cbo_Value2.Items.Clear()
            lb_Result.Visible = False
        End Try

    End Sub
    ''' <summary>
    ''' Switches between column and values mode. Column mode reloads the Character fields, resets
    ''' the type to Character, locks both boxes to their lists and enables the duplicate boxes.
    ''' Values mode lets free text be typed, clears everything and disables and unchecks the
    ''' duplicate boxes, except that the True box stays checked in template mode.
    ''' </summary>
    Private Sub rbtn_Columns_Click(sender As Object, e As System.EventArgs) Handles rbtn_Columns.Click, rbtn_Values.Click
        Try
            If rbtn_Columns.Checked = True Then
                cbo_Value1.Items.Clear()
                rbtn_Values.Checked = False
                For i As Integer = 0 To gCFStr.Count - 1
                    cbo_Value1.Items.Add(gCFStr(i).ToString)
                Next
                store_val = "Character"
                ' This raises cbo_Value1_SelectedIndexChanged, which fills cbo_Value2 before the
                ' type is set below.
                cbo_Value1.SelectedIndex = 0
                rbtn_Character.Checked = True
                cbo_Value1.DropDownStyle = ComboBoxStyle.DropDownList
                cbo_Value2.DropDownStyle = ComboBoxStyle.DropDownList
                lb_Result.Visible = False
                Chk_Duplicates.Enabled = True
                Chk_Duplicates_False.Enabled = True
            ElseIf rbtn_Values.Checked = True Then
                rbtn_Columns.Checked = False
                cbo_Value1.DropDownStyle = ComboBoxStyle.Simple
                cbo_Value2.DropDownStyle = ComboBoxStyle.Simple
                cbo_Value1.Text = ""
                cbo_Value2.Text = ""
                cbo_Value1.Items.Clear()
                cbo_Value2.Items.Clear()
                lb_Result.Visible = False
                Chk_Duplicates.Enabled = False
                Chk_Duplicates_False.Enabled = False
                If eCTemp <> "Yes" Then
                    Chk_Duplicates.Checked = False
                End If
                Chk_Duplicates_False.Checked = False
            End If
        Catch ey As Exception
            MessageBox.Show("Cannot perform this operation as there are no " + store_val + " column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_Value1.Text = ""
            cbo_Value2.Text = ""
            cbo_Value1.Items.Clear()
            cbo_Value2.Items.Clear()
            lb_Result.Visible = False
        End Try

    End Sub
    ''' <summary>
    ''' Clearing SavedTemplate_ModifiedStatus means a cancelled edit does not mark the template as
    ''' changed. Excel's alerts and screen updating are restored as on the OK path.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Opens the Near topic from the BI help file or the standard one, depending on
    ''' eCAAT_BI_SelectState.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Near.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Near.html")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Lets through only digits, the period and backspace (Chr(8)); every other key is discarded by
    ''' setting Handled.
    ''' </summary>
    Private Sub tb_Interval_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles tb_Interval.KeyPress
        If e.KeyChar <> Chr(8) Then
            If Char.IsDigit(e.KeyChar) = False And CStr(e.KeyChar) <> "." Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The two duplicate boxes exclude each other, though both may be left unchecked, in which case
    ''' no query runs.
    ''' </summary>
    Private Sub Chk_Duplicates_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Duplicates.CheckedChanged
        If Chk_Duplicates.Checked = True Then
            Chk_Duplicates_False.Checked = False
        End If
    End Sub

    Private Sub Chk_Duplicates_False_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Duplicates_False.CheckedChanged
        If Chk_Duplicates_False.Checked = True Then
            Chk_Duplicates.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The Using block disposes the tip form once its modal display closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using quickTip As New Frm_TipOftheDay()
            quickTip.ShowDialog()
        End Using
    End Sub
End Class
