' Offers two ways to reshape the active Excel worksheet: rewrite the checked columns cell by cell
' through the shared REMOVENUMERIC, REMOVEALPHA and REMOVESpace helpers, or rebuild a text column
' as dd-MMM-yyyy dates cut from user-given character positions. Field lists come from the shared
' gCFOrderFields, gCFNum and gCFMoney collections, and a field's index in gCFOrderFields plus one
' is taken as its worksheet column. Picking a field in Cbo_Date reads its row-2 value as a sample,
' builds a character-class mask and stores its length in LengthOfMask. The six position boxes are
' checked against that length, and Btn_OK uses the mask to decide on zero padding. The cleanup
' helpers act on whatever range is selected, so Btn_OK selects each target range before calling
' them. Option Compare Text makes string comparisons with = and <> in this file ignore case.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_ExtractNumericCharacter
    ''' <summary>
    ''' Length of the mask built from the chosen date field's row-2 sample. It is zero until a field
    ''' is picked, so before that every non-zero position typed is flagged as beyond the mask.
    ''' </summary>
    Dim LengthOfMask As Integer = 0

    ''' <summary>
    ''' Fills both field lists from gCFOrderFields in sheet-column order. The date list starts with
    ''' a placeholder at index 0 and offers only fields found in gCFNum or gCFMoney; a field found
    ''' in both is added twice.
    ''' </summary>
    Private Sub Frm_ExtractNumericCharacter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ''''''''''' Change on 8th March 2018 for introducing QTIP ''''''''''''''
        If eCAAT_Pro_SelectState = True Then
            ' Every product state sets the same tip text.
            QuickTip = "Extract Specific Data Type"

        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Extract Specific Data Type"
        Else
            QuickTip = "Extract Specific Data Type"
        End If

        ' Any failure while filling the lists is swallowed, and the lists stay as far as they got.
        Try
            Stylize(Me)
            ' With no fields at all, the form disposes itself inside its own Load, and DoEvents
            ' then pumps pending window messages before returning.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
            Dim c As Integer = 0
            Chk_SelectFlds.Items.Clear()
            For c = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields.Item(c))
            Next
            Dim c1 As Integer = 0
            Cbo_Date.Items.Clear()
            Cbo_Date.Items.Add("--Select Field--")

            For c1 = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields.Item(c1).ToString) Then
                    Cbo_Date.Items.Add(gCFOrderFields.Item(c1))
                End If
                If gCFMoney.Contains(gCFOrderFields.Item(c1).ToString) Then
                    Cbo_Date.Items.Add(gCFOrderFields.Item(c1))
                End If
            Next
            ' Index 0 is the placeholder, which Cbo_Date_SelectedIndexChanged ignores and Btn_OK
            ' rejects.
            Cbo_Date.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Both paths switch off Excel alerts and screen redraw first; the end of this handler and
    ''' Btn_Cancel switch them back on.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If Rb_ExtractDate.Checked = True Then
            Dim sdate As String = ""
            sdate = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
            Dim LastRow As Integer
            ' UsedRange.Rows.Count is a count but is used as the last row index; the two agree
            ' when the used range starts in row 1, where the headers sit.
            LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim colsel As String
            colsel = Me.Cbo_Date.SelectedItem.ToString
            Dim colNum As Integer
            colNum = 0
            Dim u As Integer
            ' The loop does not stop at a match, so the last matching name wins, and under Option
            ' Compare Text the match ignores case. Example: a field at index 3 gives column 4,
            ' that is column D.
            For u = 0 To gCFOrderFields.Count - 1
                If gCFOrderFields.Item(u).ToString = colsel.ToString Then
                    colNum = u + 1
                End If
            Next
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If Me.Cbo_Date.SelectedItem.ToString = "--Select Field--" Then
                MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If cb_DateFormat.SelectedIndex = 0 Then
                MessageBox.Show("Select the Date format to display.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Only emptiness is checked here. The boxes are converted with CInt for each row, so a
            ' value CInt cannot read makes every row fail inside its own Try, and the new column
            ' is left with just its header.
            If txt_DayFrom.Text = "" Or txt_DayTo.Text = "" Or txt_MonthFrom.Text = "" Or txt_MonthTo.Text = "" Or txt_YearFrom.Text = "" Or txt_YearTo.Text = "" Then
                MessageBox.Show("Enter the character position for the respective fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            STartProgressBar()
            Dim FldName As String
            FldName = Nothing
            ' The output column goes right after the last field, at gCFOrderFields.Count + 1. Its
            ' header comes from CheckListOfFieldName, given the field name with "_1" appended.
            FldName = CheckListOfFieldName(colsel + "_1")
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).value = FldName
            Dim DateF As String = ""
            Dim Implied As String = ""
            Dim mo As String = ""
            Dim yr As String = ""
            Dim dt1 As Date = #1/1/0001#
            Dim sDate_Format2 As String = ""
            Dim Date1 As Date
            Date1 = #1/1/0001#
            Dim strdtDate2 As String = ""

            sDate_Format2 = cb_DateFormat.SelectedItem.ToString()
            ' In an Excel number format a backslash shows the next character literally. So
            ' "dd/MM/yyyy" becomes "dd\/MM\/yyyy" and shows slashes whatever the locale's date
            ' separator is.
            sDate_Format2 = sDate_Format2.Replace("/", "\/") '******* Applying single slash (/) on Format ****************'


            Dim r As Integer
            ' Row 1 holds headers, so data rows run from 2 to LastRow. Each row has its own Try,
            ' so a bad value leaves only that row's output cell empty.
            For r = 2 To LastRow
                Try
                    DateF = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, colNum).Value
                    ' VB treats a String compared with Nothing as empty, so both tests mean the
                    ' same thing and only empty cells are skipped.
                    If (DateF <> Nothing Or DateF <> "") Then
                        ' A length that differs from the mask is taken as a lost leading zero. A
                        ' sample mask NNNNNNNN (8 characters) and a cell value 1022018 (7
                        ' characters) give "01022018" before slicing. Only one zero is ever added,
                        ' whatever the difference.
                        If txt_DateMask.Text.Length <> DateF.Length Then
                            DateF = "0" + DateF
                            ' Positions are 1-based and inclusive: with day 1-2, month 3-4 and
                            ' year 5-8, "01022018" gives "01", "02" and "2018".
                            Implied = DateF.Substring(CInt(txt_DayFrom.Text) - 1, CInt(txt_DayTo.Text) - CInt(txt_DayFrom.Text) + 1)
                            mo = DateF.Substring(CInt(txt_MonthFrom.Text) - 1, CInt(txt_MonthTo.Text) - CInt(txt_MonthFrom.Text) + 1)
                            yr = DateF.Substring(CInt(txt_YearFrom.Text) - 1, CInt(txt_YearTo.Text) - CInt(txt_YearFrom.Text) + 1)
                        Else
                            Implied = DateF.Substring(CInt(txt_DayFrom.Text) - 1, CInt(txt_DayTo.Text) - CInt(txt_DayFrom.Text) + 1)
                            mo = DateF.Substring(CInt(txt_MonthFrom.Text) - 1, CInt(txt_MonthTo.Text) - CInt(txt_MonthFrom.Text) + 1)
                            yr = DateF.Substring(CInt(txt_YearFrom.Text) - 1, CInt(txt_YearTo.Text) - CInt(txt_YearFrom.Text) + 1)
                        End If
                        Try
                            ' A numeric month becomes its invariant three-letter name, so "02"
                            ' becomes "Feb". A month CInt cannot read, such as "Feb", throws here
                            ' and is kept as it is.
                            mo = New Date(1, CInt(mo), 1).ToString("MMM", Globalization.CultureInfo.InvariantCulture)
                        Catch ex As Exception

                        End Try
                        ' The pieces are rejoined as "01-Feb-2018" and must fit dd-MMM-yyyy
                        ' exactly. Any piece that does not fit makes ParseExact throw, and the
                        ' row's Try skips it.
                        strdtDate2 = Implied + "-" + mo + "-" + yr
                        Dim s1 As String = strdtDate2
                        Date1 = Date.ParseExact(s1, "dd-MMM-yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                        ' The result is written as invariant text, not as a Date, and Excel's
                        ' text-date error check is switched off on that cell so no warning flag
                        ' shows.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, gCFOrderFields.Count + 1).Value = Date1.ToString("dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture)
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, gCFOrderFields.Count + 1).Errors(Excel.XlErrorChecks.xlTextDate).Ignore = True

                    End If
                Catch ex As Exception
                End Try
            Next
            ' The number format and alignment apply to the whole output column, header included.
            Globals.ThisAddIn.Application.Columns(gCFOrderFields.Count + 1).entirecolumn.select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = sDate_Format2
            With Globals.ThisAddIn.Application.Selection
                .HorizontalAlignment = Excel.Constants.xlRight
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = False
            End With
            ' For the same-place option, rows 2..LastRow of the output column are copied over the
            ' source column from row 2, which keeps the source header. The output column is then
            ' deleted.
            If Rb_SamePlace.Checked = True Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, gCFOrderFields.Count + 1).Select
                Dim Result As Object
                ' The address of the selected cell is passed through REMOVEALPHA, and the result
                ' is used as the column letters of the range strings below.
                Result = Globals.ThisAddIn.Application.Selection.Address
                Result = REMOVEALPHA(Result)
                Globals.ThisAddIn.Application.Range("" & Result & "2:" & Result & "" & LastRow & "").Select
                Globals.ThisAddIn.Application.Selection.Copy
                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, colNum).Select
                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Result & ":" & Result & "").Delete
                Globals.ThisAddIn.Application.Range("A1").Select
            End If
        Else
            ' Numeric and character modes need at least one checked field; LastRow is read the
            ' same way as in the date path.
            If Me.Chk_SelectFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            STartProgressBar()
            Dim LastRow As Integer
            LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ' Each checked field is found by a whole-cell Find over row 1 that ignores case and
            ' looks in formulas. The Find result is selected directly, so each checked header must
            ' be present in row 1.
            If Rb_SamePlace.Checked = True Then
                Dim i As Integer
                For i = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim cv_1 As String = Nothing
                    Dim cv_2 As String = Nothing
                    cv_1 = Me.Chk_SelectFlds.CheckedItems.Item(i).ToString
                    Globals.ThisAddIn.Application.Rows("1:1").Select
                    Globals.ThisAddIn.Application.Selection.Find(What:=cv_1, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
                    cv_2 = Globals.ThisAddIn.Application.Selection.Address
                    cv_2 = REMOVEALPHA(cv_2)
                    ' The helpers work on the current Selection, so this data range, from row 2
                    ' down, must be selected before they are called.
                    Globals.ThisAddIn.Application.Range("" + cv_2 + "2" + ":" + cv_2 + "" & LastRow & "").Select
                    If Rb_ExtractNumeric.Checked = True Then
                        ExtractOnlyNumeric()
                        Globals.ThisAddIn.Application.Columns("" + cv_2 + ":" + cv_2 + "").Select
                        ' The three formats are applied in turn and only the last one, "0", stays,
                        ' so the column shows whole numbers.
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Globals.ThisAddIn.Application.Range("A2").Select
                    ElseIf Rb_ExtractCharacter.Checked = True Then
                        ExtractOnlyCharacter()
                        Globals.ThisAddIn.Application.Columns("" + cv_2 + ":" + cv_2 + "").Select
                        ' The "@" format marks the whole column as text.
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                        Globals.ThisAddIn.Application.Range("A2").Select
                    End If
                Next
            ElseIf Rb_NewColumn.Checked = True Then
                Dim i As Integer
                For i = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim cv_1 As String = Nothing
                    Dim cv_2 As String = Nothing
                    cv_1 = Me.Chk_SelectFlds.CheckedItems.Item(i).ToString
                    Globals.ThisAddIn.Application.Rows("1:1").Select
                    Globals.ThisAddIn.Application.Selection.Find(What:=cv_1, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
                    cv_2 = Globals.ThisAddIn.Application.Selection.Address
                    cv_2 = REMOVEALPHA(cv_2)
                    ' The source column is copied whole and inserted as cells at row 1 of the
                    ' first column past the used range, so header and data are duplicated there.
                    ' UsedRange.Columns.Count is treated as the last column index, which holds
                    ' when the data starts in column A.
                    Globals.ThisAddIn.Application.Columns("" + cv_2 + ":" + cv_2 + "").Select
                    Globals.ThisAddIn.Application.Selection.Copy
                    Globals.ThisAddIn.Application.Cells(1, (Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count + 1)).Select
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
                    Globals.ThisAddIn.Application.CutCopyMode = False

                    ' After the insert the used range is one column wider, so the same count now
                    ' points at the copy, whose header is renamed to the field name plus "_Ext".
                    Globals.ThisAddIn.Application.Cells(1, (Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count)).Select
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Me.Chk_SelectFlds.CheckedItems.Item(i).ToString + "_Ext"

                    Globals.ThisAddIn.Application.Rows("1:1").Select
                    ' Searching row 1 again for the new "_Ext" header gives the copy's column
                    ' letters, and the extraction then runs on that copy's data rows.
                    Globals.ThisAddIn.Application.Selection.Find(What:=Me.Chk_SelectFlds.CheckedItems.Item(i).ToString + "_Ext", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
                    cv_2 = Globals.ThisAddIn.Application.Selection.Address
                    cv_2 = REMOVEALPHA(cv_2)
                    Globals.ThisAddIn.Application.Range("" + cv_2 + "2" + ":" + cv_2 + "" & LastRow & "").Select
                    If Rb_ExtractNumeric.Checked = True Then
                        ExtractOnlyNumeric()
                        Globals.ThisAddIn.Application.Columns("" + cv_2 + ":" + cv_2 + "").Select
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Globals.ThisAddIn.Application.Range("A2").Select
                    ElseIf Rb_ExtractCharacter.Checked = True Then
                        ExtractOnlyCharacter()
                        Globals.ThisAddIn.Application.Columns("" + cv_2 + ":" + cv_2 + "").Select
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                        Globals.ThisAddIn.Application.Range("A2").Select
                    End If
                    ' Only this mode saves the workbook, once after each field.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If
        End If
        ' Shared finish: AutoFit, select A1, close the form, end the progress bar, then turn
        ' alerts and redraw back on.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit
        Globals.ThisAddIn.Application.Range("A1").Select
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' Closing restores the Excel alert and redraw flags that Btn_OK sets to False.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The help file is chosen by product state, checked in this order. The BI file opens with
        ' an empty topic; the others open at the same page.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ExtractSpecificDataType.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ExtractSpecificDataType.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ExtractSpecificDataType.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed by Using once the dialog closes.
        Using TipForm As New Frm_TipOftheDay
            TipForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Rewrites every cell of the current selection, row by row, first through REMOVENUMERIC and
    ''' then through REMOVESpace. Each cell has its own Try, so a failing cell keeps its old value
    ''' and the rest carry on.
    ''' </summary>
    Private Sub ExtractOnlyNumeric()
        Try
            Dim iLoopCtr As Integer, jLoopCtr As Integer
            Dim iTtl As Integer, jTtl As Integer
            Dim iRow As Integer
            iTtl = Globals.ThisAddIn.Application.Selection.rows.Count
            jTtl = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim iTartcell As Long = Globals.ThisAddIn.Application.ActiveCell.Column
            ' 1048576 is the number of rows in a whole Excel column. A full-column selection is
            ' cut to the used range's last row.
            If iTtl = 1048576 Then
                iTtl = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            ' When the selection starts in row 1, the first pass raises the loop counter to 2 so
            ' the header is not rewritten. Btn_OK always selects from row 2, so from there this
            ' branch is never taken.
            iRow = Globals.ThisAddIn.Application.ActiveCell.Row
            For iLoopCtr = 1 To iTtl
                For jLoopCtr = 1 To jTtl
                    If iLoopCtr = 1 And iRow = 1 Then
                        ' Raising iLoopCtr inside the inner loop sends the remaining columns of
                        ' that pass to the Else branch on row 2, and the outer Next then moves on
                        ' to row 3.
                        iLoopCtr = iLoopCtr + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr)
                            Try
                                ' A leading apostrophe makes Excel keep the value as text. Reading
                                ' Value back does not return the apostrophe, so the REMOVESpace
                                ' write below stores its result without it.
                                Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value = "'" + REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value)
                                Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value)
                            Catch ex As Exception
                            End Try
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr)
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value = "'" + REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value)
                                Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value)
                            Catch ex As Exception
                            End Try
                        End With
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Walks the selection the same way as ExtractOnlyNumeric, but each cell is rewritten once,
    ''' through REMOVEALPHA, and keeps the apostrophe text prefix. A failure outside the per-cell
    ''' Try ends the progress bar through EndPrb.
    ''' </summary>
    Private Sub ExtractOnlyCharacter()
        Try
            Dim iLoopCtr As Integer, jLoopCtr As Integer
            Dim iTtl As Integer, jTtl As Integer
            Dim iRow As Integer
            iTtl = Globals.ThisAddIn.Application.Selection.rows.Count
            jTtl = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim iTartcell As Long = Globals.ThisAddIn.Application.ActiveCell.Column
            If iTtl = 1048576 Then
                iTtl = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            iRow = Globals.ThisAddIn.Application.ActiveCell.Row
            For iLoopCtr = 1 To iTtl
                For jLoopCtr = 1 To jTtl
                    If iLoopCtr = 1 And iRow = 1 Then
                        iLoopCtr = iLoopCtr + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr)
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value = "'" + REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value)
                            Catch ex As Exception
                            End Try
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr)
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value = "'" + REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Cells(iLoopCtr, jLoopCtr).value)
                            Catch ex As Exception
                            End Try
                        End With
                    End If
                Next
            Next
        Catch ex As Exception
            EndPrb()
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button losing the check as well as for the one gaining it. So
    ''' each of the three handlers reads all three buttons and sets the same layout: the field list
    ''' for numeric or character, the date panel for date.
    ''' </summary>
    Private Sub Rb_ExtractNumeric_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExtractNumeric.CheckedChanged
        If Rb_ExtractNumeric.Checked = True Then
            Grp_SelectFields.Visible = True
            Grp_SelectDateFld.Visible = False
        ElseIf Rb_ExtractCharacter.Checked = True Then
            Grp_SelectFields.Visible = True
            Grp_SelectDateFld.Visible = False
        ElseIf Rb_ExtractDate.Checked = True Then
            Grp_SelectFields.Visible = False
            Grp_SelectDateFld.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same layout rule as Rb_ExtractNumeric_CheckedChanged, with the checks in a different order.
    ''' </summary>
    Private Sub Rb_ExtractCharacter_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExtractCharacter.CheckedChanged
        If Rb_ExtractCharacter.Checked = True Then
            Grp_SelectFields.Visible = True
            Grp_SelectDateFld.Visible = False
        ElseIf Rb_ExtractNumeric.Checked = True Then
            Grp_SelectFields.Visible = True
            Grp_SelectDateFld.Visible = False
        ElseIf Rb_ExtractDate.Checked = True Then
            Grp_SelectFields.Visible = False
            Grp_SelectDateFld.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same layout rule again; the date option alone hides the field list.
    ''' </summary>
    Private Sub Rb_ExtractDate_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExtractDate.CheckedChanged
        If Rb_ExtractDate.Checked = True Then
            Grp_SelectFields.Visible = False
            Grp_SelectDateFld.Visible = True
        ElseIf Rb_ExtractNumeric.Checked = True Then
            Grp_SelectFields.Visible = True
            Grp_SelectDateFld.Visible = False
        ElseIf Rb_ExtractCharacter.Checked = True Then
            Grp_SelectFields.Visible = True
            Grp_SelectDateFld.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Prepares the date panel: clears earlier positions, preview and mask, then builds a new mask
    ''' from the field's row-2 value. The position boxes are checked against that mask.
    ''' </summary>
    Private Sub Cbo_Date_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Date.SelectedIndexChanged
        ' The placeholder leaves the earlier entries untouched.
        If Cbo_Date.SelectedItem.ToString = "--Select Field--" Then
            Exit Sub
        End If
        txt_DayFrom.Text = ""
        txt_DayTo.Text = ""
        txt_MonthFrom.Text = ""
        txt_MonthTo.Text = ""
        txt_YearFrom.Text = ""
        txt_YearTo.Text = ""
        ' Setting the format back to index 0 can raise cb_DateFormat_SelectedIndexChanged. Its
        ' CInt on the cleared boxes then fails, leaving txt_op empty.
        cb_DateFormat.SelectedIndex = 0
        lbl_ExampleInput.Text = ""
        txt_DateMask.Text = ""
        Dim columnnamelist As New ArrayList
        Dim WantToCreateAColumnNamed As String = Nothing
        Dim SheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        WantToCreateAColumnNamed = Cbo_Date.SelectedItem.ToString
        'if the value exists in the array this means
        'you already have a column with that name
        Dim i As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(WantToCreateAColumnNamed, Globals.ThisAddIn.Application.Sheets(SheetName).Rows(1), 0)


        Dim Mask As String = Nothing
        Mask = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, i).Value
        Dim FiledName As Object = "[" & Cbo_Date.SelectedItem & "]"
        Try

            ' String pattern will match one character 
            Dim pattern As String = "^[a-zA-Z]"
            Dim pattern1 As String = "^[0-9]"
            Dim pattern2 As String = " "
            Dim temp As String = Nothing

            Dim Origin As String = Nothing
            ' For a field listed in gCFDate, the row-2 date is turned into its whole serial
            ' number, so 1-Feb-2018 gives 43132 and the mask becomes NNNNN.
            If gCFDate.Contains(Cbo_Date.SelectedItem.ToString) Then
                Dim d As Date = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, Cbo_Date.SelectedIndex + 1).Value
                Dim aa As Integer = d.ToOADate
                Origin = aa
            Else

                ' Otherwise the sample comes from the field's index in gCFOrderFields plus one,
                ' and the last match wins.
                For i1 = 0 To gCFOrderFields.Count - 1
                    If gCFOrderFields(i1) = Cbo_Date.SelectedItem.ToString Then
                        Origin = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, i1 + 1).Value
                    End If
                Next
            End If
            Dim s1 As String = Origin
            ' Each character maps to one mask letter: an ASCII letter to C, a digit to N, a space
            ' to _, anything else to S. Example: "01-Feb-2018" gives "NNSCCCSNNNN", length 11. If
            ' no sample was found, Origin stays Nothing and ToString throws; the Catch then leaves
            ' the mask empty while LengthOfMask keeps its earlier value.
            For Each i2 As Char In s1.ToString
                Dim t1 As String = Nothing
                t1 = i2
                Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(t1, pattern)
                Dim m1 As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(t1, pattern1)
                Dim m2 As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(t1, pattern2)
                If m.Success Then
                    temp = temp + "C"
                ElseIf m1.Success Then
                    temp = temp + "N"
                ElseIf m2.Success Then
                    temp = temp + "_"
                Else
                    temp = temp + "S"
                End If
            Next
            txt_DateMask.Text = temp
            lbl_ExampleInput.Text = Mask
            ' The mask length caps txt_dateFormat and becomes the upper bound for the six position
            ' validators.
            txt_dateFormat.MaxLength = txt_DateMask.Text.Length
            LengthOfMask = txt_DateMask.Text.Length

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the longest text length among the non-empty cells in rows 2..LastRow of the given
    ''' column. With no such cell, Max on the empty list throws InvalidOperationException.
    ''' </summary>
    Private Function getLengthOFString(ColNum As Integer) As Integer
        Dim noList As New List(Of Integer)
        Dim maxNo As Integer

        Dim DateF As String = ""

        Dim LastRow As Integer
        LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        For r = 2 To LastRow
            DateF = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, ColNum).Value
            If DateF <> "" Then
                noList.Add(DateF.Length)
            End If
        Next r

        maxNo = noList.Max
        Return maxNo

    End Function

    ''' <summary>
    ''' Each position box re-checks itself on every edit against the mask length and the other five
    ''' boxes. Empty or unreadable boxes parse to 0, so two still-empty boxes count as equal, and a
    ''' one-character field (From equal to To) is flagged as already entered. These marks only show;
    ''' Btn_OK does not read ErrorProvider1.
    ''' </summary>
    Private Sub txt_DayFrom_TextChanged(sender As Object, e As EventArgs) Handles txt_DayFrom.TextChanged
        ' Clear removes the marks on all six boxes, so only the box being edited carries one.
        ErrorProvider1.Clear()
        Dim d1 As Integer = 0
        Integer.TryParse(txt_DayFrom.Text, d1)
        Dim d2 As Integer = 0
        Integer.TryParse(txt_DayTo.Text, d2)
        Dim d3 As Integer = 0
        Integer.TryParse(txt_MonthFrom.Text, d3)
        Dim d4 As Integer = 0
        Integer.TryParse(txt_MonthTo.Text, d4)
        Dim d5 As Integer = 0
        Integer.TryParse(txt_YearFrom.Text, d5)
        Dim d6 As Integer = 0
        Integer.TryParse(txt_YearTo.Text, d6)
        ' Checks stop at the first hit, in this order: beyond the mask, then equal to each other
        ' box in turn.
        If d1 > LengthOfMask Then
            ErrorProvider1.SetError(txt_DayFrom, "The position cannot be greater than the length of the Mask")
        Else
            If d1 = d2 Then
                ErrorProvider1.SetError(txt_DayFrom, "The position is already entered.")
            Else
                If d1 = d3 Then
                    ErrorProvider1.SetError(txt_DayFrom, "The position is already entered.")
                Else
                    If d1 = d4 Then
                        ErrorProvider1.SetError(txt_DayFrom, "The position is already entered.")
                    Else
                        If d1 = d5 Then
                            ErrorProvider1.SetError(txt_DayFrom, "The position is already entered.")
                        Else
                            If d1 = d6 Then
                                ErrorProvider1.SetError(txt_DayFrom, "The position is already entered.")
                            Else

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks as txt_DayFrom_TextChanged, for the day end position.
    ''' </summary>
    Private Sub txt_DayTo_TextChanged(sender As Object, e As EventArgs) Handles txt_DayTo.TextChanged
        ErrorProvider1.Clear()
        Dim d1 As Integer = 0
        Integer.TryParse(txt_DayFrom.Text, d1)
        Dim d2 As Integer = 0
        Integer.TryParse(txt_DayTo.Text, d2)
        Dim d3 As Integer = 0
        Integer.TryParse(txt_MonthFrom.Text, d3)
        Dim d4 As Integer = 0
        Integer.TryParse(txt_MonthTo.Text, d4)
        Dim d5 As Integer = 0
        Integer.TryParse(txt_YearFrom.Text, d5)
        Dim d6 As Integer = 0
        Integer.TryParse(txt_YearTo.Text, d6)
        If d2 > LengthOfMask Then
            ErrorProvider1.SetError(txt_DayTo, "The position cannot be greater than the length of the Mask")
        Else
            If d2 = d1 Then
                ErrorProvider1.SetError(txt_DayTo, "The position is already entered.")
            Else
                If d2 = d3 Then
                    ErrorProvider1.SetError(txt_DayTo, "The position is already entered.")
                Else
                    If d2 = d4 Then
                        ErrorProvider1.SetError(txt_DayTo, "The position is already entered.")
                    Else
                        If d2 = d5 Then
                            ErrorProvider1.SetError(txt_DayTo, "The position is already entered.")
                        Else
                            If d2 = d6 Then
                                ErrorProvider1.SetError(txt_DayTo, "The position is already entered.")
                            Else

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks, for the month start position.
    ''' </summary>
    Private Sub txt_MonthFrom_TextChanged(sender As Object, e As EventArgs) Handles txt_MonthFrom.TextChanged
        ErrorProvider1.Clear()
        Dim d1 As Integer = 0
        Integer.TryParse(txt_DayFrom.Text, d1)
        Dim d2 As Integer = 0
        Integer.TryParse(txt_DayTo.Text, d2)
        Dim d3 As Integer = 0
        Integer.TryParse(txt_MonthFrom.Text, d3)
        Dim d4 As Integer = 0
        Integer.TryParse(txt_MonthTo.Text, d4)
        Dim d5 As Integer = 0
        Integer.TryParse(txt_YearFrom.Text, d5)
        Dim d6 As Integer = 0
        Integer.TryParse(txt_YearTo.Text, d6)
        If d3 > LengthOfMask Then
            ErrorProvider1.SetError(txt_MonthFrom, "The position cannot be greater than the length of the Mask")
        Else
            If d3 = d1 Then
                ErrorProvider1.SetError(txt_MonthFrom, "The position is already entered.")
            Else
                If d3 = d2 Then
                    ErrorProvider1.SetError(txt_MonthFrom, "The position is already entered.")
                Else
                    If d3 = d4 Then
                        ErrorProvider1.SetError(txt_MonthFrom, "The position is already entered.")
                    Else
                        If d3 = d5 Then
                            ErrorProvider1.SetError(txt_MonthFrom, "The position is already entered.")
                        Else
                            If d3 = d6 Then
                                ErrorProvider1.SetError(txt_MonthFrom, "The position is already entered.")
                            Else

                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same checks, for the month end position.
    ''' </summary>
    Private Sub txt_MonthTo_TextChanged(sender As Object, e As EventArgs) Handles txt_MonthTo.TextChanged
        ErrorProvider1.Clear()
        Dim d1 As Integer = 0
        Integer.TryParse(txt_DayFrom.Text, d1)
        Dim d2 As Integer = 0
        Integer.TryParse(txt_DayTo.Text, d2)
        Dim d3 As Integer = 0
        Integer.TryParse(txt_MonthFrom.Text, d3)
        Dim d4 As Integer = 0
        Integer.TryParse(txt_MonthTo.Text, d4)
        Dim d5 As Integer = 0
        Integer.TryParse(txt_YearFrom.Text, d5)
        Dim d6 As Integer = 0
        Integer.TryParse(txt_YearTo.Text, d6)
        If d4 > LengthOfMask Then
            ErrorProvider1.SetError(txt_MonthTo, "The position cannot be greater than the length of the Mask")
        Else
            If d4 = d1 Then
                ErrorProvider1.SetError(txt_MonthTo, "The position is already entered.")
            Else
                If d4 = d2 Then
                    ErrorProvider1.SetError(txt_MonthTo, "The position is already entered.")
                Else
                    If d4 = d3 Then
                        ErrorProvider1.SetError(txt_MonthTo, "The position is already entered.")
                    Else
                        If d4 = d5 Then
                            ErrorProvider1.SetError(txt_MonthTo, "The position is already entered.")
                        Else
                            If d4 = d6 Then
                                ErrorProvider1.SetError(txt_MonthTo, "The position is already entered.")
                            Else

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks, for the year start position.
    ''' </summary>
    Private Sub txt_YearFrom_TextChanged(sender As Object, e As EventArgs) Handles txt_YearFrom.TextChanged
        ErrorProvider1.Clear()
        Dim d1 As Integer = 0
        Integer.TryParse(txt_DayFrom.Text, d1)
        Dim d2 As Integer = 0
        Integer.TryParse(txt_DayTo.Text, d2)
        Dim d3 As Integer = 0
        Integer.TryParse(txt_MonthFrom.Text, d3)
        Dim d4 As Integer = 0
        Integer.TryParse(txt_MonthTo.Text, d4)
        Dim d5 As Integer = 0
        Integer.TryParse(txt_YearFrom.Text, d5)
        Dim d6 As Integer = 0
        Integer.TryParse(txt_YearTo.Text, d6)
        If d5 > LengthOfMask Then
            ErrorProvider1.SetError(txt_YearFrom, "The position cannot be greater than the length of the Mask")
        Else
            If d5 = d1 Then
                ErrorProvider1.SetError(txt_YearFrom, "The position is already entered.")
            Else
                If d5 = d2 Then
                    ErrorProvider1.SetError(txt_YearFrom, "The position is already entered.")
                Else
                    If d5 = d3 Then
                        ErrorProvider1.SetError(txt_YearFrom, "The position is already entered.")
                    Else
                        If d5 = d4 Then
                            ErrorProvider1.SetError(txt_YearFrom, "The position is already entered.")
                        Else
                            If d5 = d6 Then
                                ErrorProvider1.SetError(txt_YearFrom, "The position is already entered.")
                            Else

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same bound check for the year end position; the duplicate checks differ as noted below.
    ''' </summary>
    Private Sub txt_YearTo_TextChanged(sender As Object, e As EventArgs) Handles txt_YearTo.TextChanged
        ErrorProvider1.Clear()
        Dim d1 As Integer = 0
        Integer.TryParse(txt_DayFrom.Text, d1)
        Dim d2 As Integer = 0
        Integer.TryParse(txt_DayTo.Text, d2)
        Dim d3 As Integer = 0
        Integer.TryParse(txt_MonthFrom.Text, d3)
        Dim d4 As Integer = 0
        Integer.TryParse(txt_MonthTo.Text, d4)
        Dim d5 As Integer = 0
        Integer.TryParse(txt_YearFrom.Text, d5)
        Dim d6 As Integer = 0
        Integer.TryParse(txt_YearTo.Text, d6)
        If d6 > LengthOfMask Then
            ErrorProvider1.SetError(txt_YearTo, "The position cannot be greater than the length of the Mask")
        Else
            ' This handler compares against DayFrom, DayTo, MonthFrom and MonthTo by number, and against
            ' YearFrom by its text.
            If d6 = d1 Or d6 = d2 Then
                ErrorProvider1.SetError(txt_YearTo, "The position is already entered.")
            Else
                If d6 = d3 Then
                    ErrorProvider1.SetError(txt_YearTo, "The position is already entered.")
                Else
                    If d6 = d4 Then
                        ErrorProvider1.SetError(txt_YearTo, "The position is already entered.")
                    Else
                        ' Because this compares text, "1" and "01" count as different here
                        ' although both parse to 1, and two empty boxes count as equal.
                        If txt_YearFrom.Text = txt_YearTo.Text Then
                            ErrorProvider1.SetError(txt_YearTo, "The position is already entered.")
                        Else

                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The preview uses the same 1-based inclusive positions as OK, and reads "day/month/year"
    ''' in day-first order whatever the current culture. It refreshes only when the format
    ''' changes. Any failure leaves txt_op empty.
    ''' </summary>
    Private Sub cb_DateFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_DateFormat.SelectedIndexChanged
        Try
            txt_op.Text = ""
            Dim cd As String = lbl_ExampleInput.Text
            ' With sample "01022018" and day 1-2, month 3-4, year 5-8, the pieces are "01", "02"
            ' and "2018", joined as "01/02/2018".
            Dim cd1 As String = cd.Substring(CInt(txt_DayFrom.Text) - 1, CInt(txt_DayTo.Text) - CInt(txt_DayFrom.Text) + 1)
            Dim cd2 As String = cd.Substring(CInt(txt_MonthFrom.Text) - 1, CInt(txt_MonthTo.Text) - CInt(txt_MonthFrom.Text) + 1)
            Dim cd3 As String = cd.Substring(CInt(txt_YearFrom.Text) - 1, CInt(txt_YearTo.Text) - CInt(txt_YearFrom.Text) + 1)

            Dim d As Date = #1/1/0001#

            ' The four patterns accept numeric or abbreviated months and two- or four-digit years,
            ' so "01/Feb/18" also parses, to 1 Feb 2018.
            d = Date.ParseExact(cd1 + "/" + cd2 + "/" + cd3, {"d/M/yyyy", "d/MMM/yyyy", "d/M/yy", "d/MMM/yy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None)

            Dim s As String
            s = cb_DateFormat.SelectedItem.ToString()
            ' The chosen list entry is used directly as a .NET format string: an entry reading
            ' dd-MMM-yyyy turns 1 Feb 2018 into "01-Feb-2018".
            txt_op.Text = d.ToString(s, Globalization.CultureInfo.InvariantCulture)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Only backspace (8) and the digits 0-9 (48-57) get through; setting Handled drops every other
    ''' typed key. Pasted text does not raise KeyPress, so this filter covers typed keys only.
    ''' </summary>
    Private Sub txt_DayFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_DayFrom.KeyPress
        If Asc(e.KeyChar) <> 8 Then ' force the keyboard to not allow alphabets data to be entered
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit-and-backspace filter, for the day end box.
    ''' </summary>
    Private Sub txt_DayTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_DayTo.KeyPress
        If Asc(e.KeyChar) <> 8 Then ' force the keyboard to not allow alphabets data to be entered
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same filter, for the month start box.
    ''' </summary>
    Private Sub txt_MonthFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_MonthFrom.KeyPress
        If Asc(e.KeyChar) <> 8 Then ' force the keyboard to not allow alphabets data to be entered
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same filter, for the month end box.
    ''' </summary>
    Private Sub txt_MonthTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_MonthTo.KeyPress
        If Asc(e.KeyChar) <> 8 Then ' force the keyboard to not allow alphabets data to be entered
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same filter, for the year start box.
    ''' </summary>
    Private Sub txt_YearFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_YearFrom.KeyPress
        If Asc(e.KeyChar) <> 8 Then ' force the keyboard to not allow alphabets data to be entered
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter, for the year end box.
    ''' </summary>
    Private Sub txt_YearTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_YearTo.KeyPress
        If Asc(e.KeyChar) <> 8 Then ' force the keyboard to not allow alphabets data to be entered
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Tries the user's own format on the whole sample text, under invariant rules. On success the
    ''' date shows as dd/MM/yyyy with the current culture's date separator; on failure txt_op keeps
    ''' its previous text. Example: sample "20180201" with format "yyyyMMdd" shows 01/02/2018.
    ''' </summary>
    Private Sub txt_dateFormat_TextChanged(sender As Object, e As EventArgs) Handles txt_dateFormat.TextChanged
        Dim d As Date
        Dim original As String = Nothing
        original = lbl_ExampleInput.Text

        If Date.TryParseExact(original, txt_dateFormat.Text, Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, d) Then
            txt_op.Text = d.ToString("dd/MM/yyyy")

        End If
    End Sub

End Class
