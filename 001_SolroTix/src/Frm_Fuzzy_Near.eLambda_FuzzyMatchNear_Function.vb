Option Compare Text
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Diagnostics
Imports System.Drawing
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports WINCER_PF.processThread
Imports System.Data.SqlClient
Partial Public Class Frm_Fuzzy_Near
    Inherits System.Windows.Forms.Form

#Region "Functions"
    ''' <summary>
    ''' Reads the form's radio buttons again at each step rather than once, so the same flags decide
    ''' which columns are added and where results go. Excel is driven through Select and Selection,
    ''' so every range step acts on the active window and the active sheet.
    ''' </summary>
    Private Sub eLambda_FuzzyMatchNear_Function()

        ' Alerts and screen updating stay off for the whole run; they are turned back on at the
        ' end of the method and on the early exit taken when result binding fails.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Called before any gRe field is assigned below, so the values set from the form here are
        ' the ones later copied into the audit-log fields.
        EmptyGlobalVariables()
        ' cf_value1 and cf_value2 are 1-based sheet column numbers found by name in
        ' gCFOrderFields. They keep their previous value (0 on the first sheet) when a name is not
        ' found, and column 0 makes each Cells(j, 0) read throw, which the per-row Catch swallows.
        Dim cf_value1 As Integer = 0
        Dim cf_value2 As Integer = 0
        ' Lbl_Values holds a UsedRange column count and LRow a UsedRange row count; both are used
        ' as absolute column and row numbers, which matches the sheet only when the data starts in
        ' A1.
        Dim Lbl_Values As Long
        Dim LRow As Integer
        ' CalDiffCol is the column that the next header or result is written to; it is recomputed
        ' after each column is added.
        Dim CalDiffCol As Integer = 0
        ' Ends up holding the header of the last column appended on this sheet, and the result
        ' queries filter on that column.
        Dim LstCol_Values As String = Nothing
        StartPrB()
        Try
            ' With nothing selected SelectedItem is Nothing, the ToString call throws, and
            ' gReFirstFld keeps whatever value it already had.
            gReFirstFld = cbo_Value1.SelectedItem.ToString
        Catch ex As Exception

        End Try
        Try
            ' gReFirstFld and gReSecFld are read once here, before any _Dup column is added, so
            ' for the whole run they name the originally selected fields.
            gReSecFld = cbo_Value2.SelectedItem.ToString
        Catch ex As Exception

        End Try
        ' gReMinVal and gReintFld are only recorded for the audit-log copy made in the query step;
        ' the comparisons read Nud_Interval.Value again themselves.
        gReMinVal = Nud_Interval.Value
        gReintFld = "Near"


        ' Workbooks are looked up through the Windows collection by name, and each one is
        ' activated so that ActiveWorkbook and ActiveSheet refer to it for the rest of the pass.
        For Wkbk As Integer = 0 To eLambda_WorkbookNames.Count - 1
            Dim nWkbk As String = eLambda_WorkbookNames(Wkbk).ToString()
            Try
                ' If activation fails, this workbook is skipped.
                Globals.ThisAddIn.Application.Windows(If(nWkbk, "")).Activate()
            Catch ex As Exception
                Continue For
            End Try


            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            ' Names of the active workbook's sheets, used to skip selected sheet names this
            ' workbook lacks. ArrayList.Contains compares with Equals, so this check is
            ' case-sensitive even under Option Compare Text.
            Dim aryWkshtsHs As New ArrayList

            ' If enumerating the sheets fails part-way, the list keeps the names gathered so far
            ' and any selected sheet not in it is skipped.
            Try
                For Each xws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    aryWkshtsHs.Add(xws.Name)
                Next
            Catch ex As Exception

            End Try

            ' Only the sheet name is checked here and the sheet is not activated, so all cell work
            ' below acts on whichever sheet is active in this workbook; nWsht feeds the progress
            ' message and the query table name.
            For i = 0 To eLambda_WorksheetNames.Count - 1
                Dim nWsht As String = eLambda_WorksheetNames(i).ToString()
                ' The empty Then branch with GoTo in Else jumps to NextSheet when the name is
                ' missing, which still ends the progress bar and saves the workbook.
                If aryWkshtsHs.Contains(nWsht) Then Else GoTo NextSheet

                Try
                    ' Either Soundex option makes a copy of the second field's column before
                    ' comparing; this method does not tell the two options apart.
                    If Rb_SoundEx_Ignore.Checked = True Or Rb_SoundEx_Others.Checked = True Then
                        Try
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            ' Finds the second field's header in row 1 by whole-cell,
                            ' case-insensitive match. If it is absent, Find returns Nothing,
                            ' Select throws, the rest of this block is skipped, and the next block
                            ' still adds NewColName with whatever value that field holds.
                            Globals.ThisAddIn.Application.Selection.Find(What:=cbo_Value2.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim Rng As String = Globals.ThisAddIn.Application.Selection.Address()
                            ' The text REMOVEALPHA returns for the selected address is used below
                            ' as the column part of Columns(x & ":" & x) and Range(x & "1").
                            Rng = REMOVEALPHA(Rng)



                            Globals.ThisAddIn.Application.ActiveSheet.Columns(Rng & ":" & "" & Rng & "").select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' Copying the column and inserting with xlToRight puts a copy at the
                            ' found column and pushes the original one column right, so the copy,
                            ' renamed below, sits just left of the original. Example: City in C
                            ' becomes City_Dup in C and City in D.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Globals.ThisAddIn.Application.ActiveSheet.Range("" & Rng & "1").Select()
                            ' Assigning plain text through FormulaR1C1 just sets the header text,
                            ' for example "City_Dup"; NewColName keeps the same text for the list
                            ' and combo box.
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_Value2.SelectedItem.ToString & "_" & "Dup"
                            NewColName = cbo_Value2.SelectedItem.ToString & "_" & "Dup"
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            ' Alerts are switched off again so the save raises no prompt; the
                            ' workbook is saved after each block that changes the sheet.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As Exception
                        End Try
                        Try
                            ' Adding the new header to cbo_Value2 and selecting it makes the
                            ' cf_value2 lookup below resolve to the copy. Inserting it into
                            ' gCFOrderFields at the original's position keeps the fields in the
                            ' sheet's column order and count, which the offset arithmetic relies on.
                            Dim dupAt As Integer = gCFOrderFields.Count
                            ' The loop keeps the last case-insensitive match; with no match dupAt
                            ' stays at Count and the new name is appended at the end. Example:
                            ' {Name, City, Code} with City selected gives dupAt 1 and then {Name,
                            ' City_Dup, City, Code}.
                            For df = 0 To gCFOrderFields.Count - 1
                                If LCase(cbo_Value2.SelectedItem.ToString()) = LCase(gCFOrderFields(df).ToString) Then
                                    dupAt = df
                                End If
                            Next
                            cbo_Value2.Items.Add(NewColName)
                            Dim gtItem As Integer = cbo_Value2.Items.Count - 1
                            cbo_Value2.SelectedIndex = gtItem
                            gCFOrderFields.Insert(dupAt, NewColName)
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try

                ' Shows a progress message naming the sheet in double quotes, built with Chr(34).
                WINCER_PF.processThread.Show("Loading " & Chr(34) & nWsht & Chr(34) & " Results...Please Wait")
                ' Sheets are addressed as tables by name with a trailing "$" in the FROM clause of
                ' the result queries, so Sheet1 becomes [Sheet1$].
                tabname = nWsht & "$"
                Try
                    Try
                        Dim iGt1streg, iGt2ndreg As Integer

                        ' Column numbers are list position plus one, so the list order must match
                        ' the sheet from column A. Example: {Name, City_Dup, City, Code} with Name
                        ' and City_Dup selected gives cf_value1 1 and cf_value2 2. If a name
                        ' occurs twice the later position wins.
                        For rbf = 0 To gCFOrderFields.Count - 1
                            If LCase(cbo_Value1.SelectedItem.ToString()) = LCase(gCFOrderFields(rbf).ToString) Then
                                cf_value1 = rbf + 1
                            End If
                            If LCase(cbo_Value2.SelectedItem.ToString()) = LCase(gCFOrderFields(rbf).ToString) Then
                                cf_value2 = rbf + 1
                            End If
                        Next


                        ' Offsets are reset for each sheet; a field name not found in the list
                        ' leaves its offset at 0, so the formula refers to its own cell.
                        iGt1streg = 0
                        iGt2ndreg = 0
                        ' With Difference checked a header column is appended after the used
                        ' range; only number mode fills it with a formula, while in the other
                        ' modes it is just a header that CalDiffCol may later point at.
                        If Rb_Difference.Checked = True Then
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Lbl_Values = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            LRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            ' Example: data in A:E gives 5 used columns, so the new header goes to
                            ' column 6 (F).
                            CalDiffCol = Lbl_Values + 1
                            ' The text CheckListOfFieldName returns is the header written, and it
                            ' is kept in LstCol_Values.
                            LstCol_Values = CheckListOfFieldName("Difference")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CalDiffCol).Value = LstCol_Values
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CalDiffCol).font.bold = True
                            If rbtn_Number.Checked = True Then
                                Try
                                    Dim CountP_Reg = gCFOrderFields.Count
                                    ' Offsets are relative to the new column, so the arithmetic
                                    ' relies on the used columns matching the list. Example:
                                    ' fields {A, B, C, D} with Difference in column 5: index 0
                                    ' gives 0 - 4 = -4, so RC[-4] reads column 1. Matching uses
                                    ' gReFirstFld and gReSecFld, so the formula reads the original
                                    ' second field, not a _Dup copy.
                                    For ri = 0 To gCFOrderFields.Count - 1
                                        If gCFOrderFields(ri).ToString() = gReFirstFld Then
                                            iGt1streg = ri - CountP_Reg
                                        End If
                                        If gCFOrderFields(ri).ToString() = gReSecFld Then
                                            iGt2ndreg = ri - CountP_Reg
                                        End If
                                    Next

                                Catch ex As Exception

                                End Try

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CalDiffCol).Select()

                                ' Builds, for example, "=(RC[-4]-RC[-3])": the first field minus
                                ' the second in the same row.
                                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[" & iGt1streg & "]-RC[" & iGt2ndreg & "])"
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CalDiffCol).Select()
                                ' Locates the header by searching the whole sheet for "Difference"
                                ' as part of a cell's formula text, starting after row 2 of the
                                ' new column and wrapping back to row 1; the column letters of the
                                ' first cell reached drive the fill and formatting ranges.
                                Globals.ThisAddIn.Application.Cells.Find("Difference", Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, Reflection.Missing.Value, False).Select()
                                Dim LtrPercRng = Globals.ThisAddIn.Application.Selection.Address()
                                LtrPercRng = REMOVEALPHA(LtrPercRng)
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CalDiffCol).Select()
                                ' Fills the row-2 formula down to the last used row, e.g. F2:F100
                                ' when LRow is 100.
                                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & LtrPercRng & "2:" & LtrPercRng & "" & LRow & ""))
                                Globals.ThisAddIn.Application.Columns("" & LtrPercRng & ":" & LtrPercRng & "").Select()

                                ' Applies the built-in Comma number style to the whole column.
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                Globals.ThisAddIn.Application.Range("A1").Select()
                                Globals.ThisAddIn.Application.Columns("" & LtrPercRng & ":" & LtrPercRng & "").Select()
                                ' Copying the column and pasting values onto itself turns the
                                ' formulas into fixed numbers, so the result checks and the later
                                ' query read plain values that no longer follow the source cells.
                                Globals.ThisAddIn.Application.Selection.Copy()
                                ' Pasting an entire copied column at row 1 of the same column
                                ' writes the values back in place.
                                Globals.ThisAddIn.Application.Range("" & LtrPercRng & "1").Select()

                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                Globals.ThisAddIn.Application.Columns("" & LtrPercRng & ":" & LtrPercRng & "").Select()
                                ' Cells showing the division error after the paste are set to 0 by
                                ' text replace; this formula only subtracts, and the same step in
                                ' the percentage block is where a zero first value produces that
                                ' error.
                                Globals.ThisAddIn.Application.Selection.Replace(What:="#Div/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

                            End If
                        End If
                        ' Saves after the Difference step whether or not it ran.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        ' Unlike the Difference block, this block writes and fills the percentage
                        ' formula in every mode, not just number mode.
                        If Rb_Percentage.Checked = True Then
                            CalDiffCol = 0
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Lbl_Values = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            LRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            ' Recomputed because the Difference column, if added, has grown the
                            ' used range by one.
                            CalDiffCol = Lbl_Values + 1
                            LstCol_Values = CheckListOfFieldName("%age_Diff")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CalDiffCol).Value = LstCol_Values
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CalDiffCol).font.bold = True

                            Try
                                If Rb_Difference.Checked = True Then
                                    ' When Difference is also chosen, the layout is fields,
                                    ' Difference, %age_Diff, so %age_Diff sits one column further
                                    ' right and each field offset is one more to the left.
                                    Dim CountP_Reg = gCFOrderFields.Count + 1
                                    ' Example: fields {A, B, C, D}, Difference in 5 and %age_Diff
                                    ' in 6: CountP_Reg is 5, so index 0 gives RC[-5], which is
                                    ' column 1.
                                    For ri = 0 To gCFOrderFields.Count - 1
                                        If gCFOrderFields(ri).ToString() = gReFirstFld Then
                                            iGt1streg = ri - CountP_Reg
                                        End If
                                        If gCFOrderFields(ri).ToString() = gReSecFld Then
                                            iGt2ndreg = ri - CountP_Reg
                                        End If
                                    Next

                                Else
                                    ' Without a Difference column %age_Diff sits right after the
                                    ' fields, so index 0 of four fields gives -4, as in the
                                    ' Difference block.
                                    Dim CountP_Reg = gCFOrderFields.Count
                                    For ri = 0 To gCFOrderFields.Count - 1
                                        If gCFOrderFields(ri).ToString() = gReFirstFld Then
                                            iGt1streg = ri - CountP_Reg
                                        End If
                                        If gCFOrderFields(ri).ToString() = gReSecFld Then
                                            iGt2ndreg = ri - CountP_Reg
                                        End If
                                    Next
                                End If

                            Catch ex As Exception

                            End Try

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CalDiffCol).Select()

                            ' Percentage of the first value, (a - b) * 100 / a: a = 200 and b =
                            ' 150 give 25, and a = 0 gives the division error, which the replace
                            ' below turns into 0.
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[" & iGt1streg & "]-RC[" & iGt2ndreg & "])*100/RC[" & iGt1streg & "]"
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CalDiffCol).Select()
                            ' Same header search as for Difference, on the "%age_Diff" text.
                            Globals.ThisAddIn.Application.Cells.Find("%age_Diff", Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, Reflection.Missing.Value, False).Select()
                            Dim LtrPercRng = Globals.ThisAddIn.Application.Selection.Address()
                            LtrPercRng = REMOVEALPHA(LtrPercRng)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CalDiffCol).Select()
                            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & LtrPercRng & "2:" & LtrPercRng & "" & LRow & ""))
                            Globals.ThisAddIn.Application.Columns("" & LtrPercRng & ":" & LtrPercRng & "").Select()

                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            Globals.ThisAddIn.Application.Range("A1").Select()
                            Globals.ThisAddIn.Application.Columns("" & LtrPercRng & ":" & LtrPercRng & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.Range("" & LtrPercRng & "1").Select()

                            ' Pasting values fixes the percentages as numbers so that number mode
                            ' can read them back through PercColCount.
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                            Globals.ThisAddIn.Application.CutCopyMode = False

                            Globals.ThisAddIn.Application.Columns("" & LtrPercRng & ":" & LtrPercRng & "").Select()
                            Globals.ThisAddIn.Application.Selection.Replace(What:="#Div/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        ' PercColCount is the last used column at this point, which is %age_Diff
                        ' when Percentage is checked; number mode later reads each row's
                        ' percentage from it. Example: four fields plus Difference and %age_Diff
                        ' give 6.
                        PercColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        ' A Result_Difference header is added only for number mode with Columns
                        ' and Difference; in the other modes the Difference results go to a column
                        ' chosen by the CalDiffCol step below.
                        If Rb_Difference.Checked = True Then
                            If rbtn_Columns.Checked = True Then
                                If rbtn_Number.Checked = True Then
                                    Lbl_Values = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                    LRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                    CalDiffCol = Lbl_Values + 1
                                    LstCol_Values = CheckListOfFieldName("Result_Difference")
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CalDiffCol).Value = LstCol_Values
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CalDiffCol).font.bold = True
                                End If

                            End If
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                        ' The Result_%age_Diff header is added whenever Percentage is checked, in
                        ' any mode.
                        If Rb_Percentage.Checked = True Then
                            CalDiffCol = 0
                            Lbl_Values = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            LRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            CalDiffCol = Lbl_Values + 1
                            LstCol_Values = CheckListOfFieldName("Result_%age_Diff")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CalDiffCol).Value = LstCol_Values
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CalDiffCol).font.bold = True
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        ' CalDiffCol now chooses where the first set of True/False values goes,
                        ' and number-mode percentage results go to CalDiffCol + 1. Four fields in
                        ' number mode with both options: Difference 5, %age_Diff 6,
                        ' Result_Difference 7, Result_%age_Diff 8, so Lbl_Values 8 gives
                        ' CalDiffCol 7 and percentages in 8. Percentage alone: %age_Diff 5,
                        ' Result_%age_Diff 6, so CalDiffCol 5 and percentages in 6. Difference
                        ' alone: CalDiffCol 6. With neither checked CalDiffCol stays 0.
                        CalDiffCol = 0
                        Lbl_Values = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        If Rb_Difference.Checked = True And Rb_Percentage.Checked = True Then
                            CalDiffCol = Lbl_Values - 1
                        ElseIf Rb_Percentage.Checked = True Then
                            CalDiffCol = Lbl_Values - 1
                        ElseIf Rb_Difference.Checked = True Then
                            CalDiffCol = Lbl_Values
                        End If
                    Catch ex As Exception
                    End Try


                    ' When the demo flag is set only rows up to 5000 are processed, so an LRow of
                    ' 12000 is cut to 5000.
                    If gREeCAATDemo = True Then
                        If LRow > 5000 Then
                            LRow = 5000
                        End If
                    End If
                    ' Character mode compares text by edit distance: Columns checks each data row
                    ' of the sheet, and Values compares the two combo box texts once.
                    If rbtn_Character.Checked = True Then
                        gRePeriodType = "Character"
                        If rbtn_Columns.Checked = True Then
                            Try
                                Dim t3 As Integer = LRow
                                ' Rows run from 2 to LRow, skipping the header row. LRow is only
                                ' set when Difference or Percentage is checked; with neither it
                                ' stays 0 and no rows are processed.
                                For j = 2 To t3
                                    Try
                                        Try
                                            ' Numbers go through Double so that equal numbers in
                                            ' different formats become the same text, and an empty
                                            ' cell converts to 0, giving "0". If either value is
                                            ' not numeric, both are read again raw in the Catch.
                                            val1 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(j, cf_value1).value))
                                            val2 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(j, cf_value2).value))
                                        Catch ex As Exception
                                            val1 = Globals.ThisAddIn.Application.Cells(j, cf_value1).value
                                            val2 = Globals.ThisAddIn.Application.Cells(j, cf_value2).value
                                            ' In the fallback, spaces and the listed punctuation
                                            ' are stripped, so "A-12 b" becomes "A12b". An empty
                                            ' cell here leaves the value as Nothing, Replace
                                            ' throws, and the row gets no True/False.
                                            val1 = val1.Replace(" ", "")
                                            val2 = val2.Replace(" ", "")

                                            ' Inside the character class the leading - is literal
                                            ' and \n is a newline; characters not listed, such as
                                            ' double quotes, stay in the text.
                                            Dim pattern = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
                                            val1 = Regex.Replace(val1, pattern, "")
                                            val2 = Regex.Replace(val2, pattern, "")
                                        End Try

                                        ' The distance is read from the shared res right after the
                                        ' call; val1 and val2 are shared fields too, not locals.
                                        Levenshtein_distance(val1, val2)
                                        ' Only an exact match with the interval counts: distance 2
                                        ' with interval 2 is True, and distance 1 is False.
                                        ' Convert.ToInt32 rounds the Decimal to the nearest even
                                        ' integer, so an interval of 2.5 becomes 2.
                                        If res = Convert.ToInt32(Nud_Interval.Value) Then
                                            Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                        Else
                                            Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"

                                        End If
                                    Catch ex As Exception

                                    End Try


                                Next
                                ' Only the result column is auto-fitted here; the sheet-wide
                                ' AutoFit after the query step sizes the rest.
                                Globals.ThisAddIn.Application.Columns(CalDiffCol).EntireColumn.AutoFit()

                                ' After the column pass the progress bar is ended and the form
                                ' closed, and the jump goes to the result-query step for this
                                ' sheet, past the EndPrb call that the other paths reach.
                                EndPrb()
                                Me.Close()
                                GoTo ShowDuplicates
                            Catch ex As Exception
                            End Try


                        ElseIf rbtn_Values.Checked = True Then
                            ' Values mode applies the same stripping to the combo boxes' text but
                            ' skips the numeric normalization; the label is set again for each
                            ' selected sheet from the same inputs.
                            Try


                                Try
                                    val1 = cbo_Value1.Text.ToString
                                    val2 = cbo_Value2.Text.ToString
                                    val1 = val1.Replace(" ", "")
                                    val2 = val2.Replace(" ", "")

                                    Dim pattern = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
                                    val1 = Regex.Replace(val1, pattern, "")
                                    val2 = Regex.Replace(val2, pattern, "")
                                Catch ex As Exception

                                End Try

                                Levenshtein_distance(val1, val2)
                                lb_Result.Visible = True
                                If res = Convert.ToInt32(Nud_Interval.Value) Then
                                    lb_Result.Text = "Result: True"
                                Else
                                    lb_Result.Text = "Result: False"
                                End If
                            Catch ex As Exception
                            End Try

                        End If
                    End If
                    ' Number mode: Difference checks val1 - val2 for each row and Percentage
                    ' checks the pasted %age_Diff value, and both can run for the same row.
                    If rbtn_Number.Checked = True Then
                        gRePeriodType = "Number"
                        If rbtn_Columns.Checked = True Then
                            Try
                                Dim t4 As Integer = LRow
                                For j = 2 To t4

                                    Try
                                        If Rb_Difference.Checked = True Then
                                            Try
                                                val1 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(j, cf_value1).value))
                                                val2 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(j, cf_value2).value))
                                                ' val1 and val2 are strings; implicit conversion
                                                ' turns them back into Doubles for the subtraction,
                                                ' so "10" - "7" gives 3. A non-numeric cell makes
                                                ' CDbl throw, and the jump goes straight to the
                                                ' percentage check.
                                                res = (val1 - val2)
                                            Catch ex As Exception
                                                GoTo PercRow
                                            End Try

                                            ' With both signs checked the absolute difference is
                                            ' compared, so 7 - 10 = -3 matches an interval of 3.
                                            ' The comparison is on text, so a difference of 2.5
                                            ' never equals the whole-number interval text.
                                            If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                                Dim IptVal1 As String = Math.Abs(res)
                                                Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                Try
                                                    IptVal1 = IptVal1.Replace("-", "")
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    ' Dropping "-" from the interval text makes a
                                                    ' negative interval behave like its absolute value.
                                                    IptVal2 = IptVal2.Replace("-", "")
                                                Catch ex As Exception
                                                End Try

                                                If IptVal1 = IptVal2 Then
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                End If
                                            ElseIf Rb_Positive.Checked = True Then

                                                ' Positive only: the signed difference must equal
                                                ' the interval, so 10 - 7 = 3 matches 3 while 7 - 10
                                                ' = -3 does not.
                                                Dim IptVal1 As String = res
                                                Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                If IptVal1 = IptVal2 Then
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                End If
                                            ElseIf Rb_Negative.Checked = True Then


                                                Dim IptVal1 As String = res
                                                ' Negative only: the difference must equal "-" plus
                                                ' the interval, so 7 - 10 matches 3. With interval 0
                                                ' the target is "-0", which a zero difference (text
                                                ' "0") does not equal.
                                                Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                                If IptVal1 = IptVal2 Then
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                End If

                                            End If

                                        End If

PercRow:
                                        If Rb_Percentage.Checked = True Then
                                            ' Reads the row's pasted percentage from PercColCount,
                                            ' even when the difference check was skipped for this
                                            ' row; an empty cell reads as 0, and non-numeric text
                                            ' throws and leaves the row unmarked.
                                            res = CDbl(Globals.ThisAddIn.Application.Cells(j, PercColCount).value)
                                            If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                                Dim IptVal1 As String = Math.Abs(res)
                                                ' Percentages use their own interval control,
                                                ' Nud_IntervalPerc, rounded to an integer the same
                                                ' way.
                                                Dim IptVal2 As String = Convert.ToInt32(Nud_IntervalPerc.Value)
                                                Try
                                                    IptVal1 = IptVal1.Replace("-", "")
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    IptVal2 = IptVal2.Replace("-", "")
                                                Catch ex As Exception
                                                End Try

                                                If IptVal1 = IptVal2 Then
                                                    ' Percentage results go one column right of
                                                    ' CalDiffCol, into Result_%age_Diff. a = 200 and b =
                                                    ' 150 give 25, which matches an interval of 25,
                                                    ' while 33.33 matches no whole-number interval.
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol + 1).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol + 1).value = "False"
                                                End If
                                            ElseIf Rb_Positive.Checked = True Then

                                                ' Positive and negative percentage checks follow the
                                                ' same text rules as the difference checks above.
                                                Dim IptVal1 As String = res
                                                Dim IptVal2 As String = Convert.ToInt32(Nud_IntervalPerc.Value)
                                                If IptVal1 = IptVal2 Then
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol + 1).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol + 1).value = "False"
                                                End If
                                            ElseIf Rb_Negative.Checked = True Then


                                                Dim IptVal1 As String = res
                                                Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_IntervalPerc.Value)

                                                If IptVal1 = IptVal2 Then
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol + 1).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol + 1).value = "False"
                                                End If

                                            End If
                                        End If


                                    Catch ex As Exception

                                    End Try

                                Next
                                ' Only CalDiffCol is auto-fitted here; the percentage result
                                ' column is sized by the sheet-wide AutoFit after the query step.
                                Globals.ThisAddIn.Application.Columns(CalDiffCol).EntireColumn.AutoFit()

                                EndPrb()
                                Me.Close()
                                GoTo ShowDuplicates
                            Catch ex As Exception
                            End Try
                        ElseIf rbtn_Values.Checked = True Then
                            ' Number Values mode handles only Difference; with Percentage alone
                            ' nothing is computed or shown here.
                            If Rb_Difference.Checked = True Then
                                Try

                                    Try
                                        val1 = cbo_Value1.Text.ToString
                                        val2 = cbo_Value2.Text.ToString
                                        ' If either text is not numeric the subtraction throws and
                                        ' res keeps whatever value it last held.
                                        res = (val1 - val2)

                                    Catch ex As Exception

                                    End Try
                                    ' The label is shown even when the subtraction failed.
                                    lb_Result.Visible = True
                                    If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                        Dim IptVal1 As String = Math.Abs(res)
                                        Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                        Try
                                            IptVal1 = IptVal1.Replace("-", "")
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            IptVal2 = IptVal2.Replace("-", "")
                                        Catch ex As Exception
                                        End Try

                                        If IptVal1 = IptVal2 Then
                                            lb_Result.Text = "Result: True"
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If
                                    ElseIf Rb_Positive.Checked = True Then

                                        Dim IptVal1 As String = res
                                        Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                        If IptVal1 = IptVal2 Then
                                            lb_Result.Text = "Result: True"
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If
                                    ElseIf Rb_Negative.Checked = True Then


                                        Dim IptVal1 As String = res
                                        Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                        If IptVal1 = IptVal2 Then
                                            lb_Result.Text = "Result: True"
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If

                                    End If
                                Catch ex As Exception
                                End Try

                            End If

                        End If
                    End If

                    ' Date and time share one row loop; the gap is the first value minus the
                    ' second, so a later first value gives positive numbers.
                    If rbtn_Time.Checked = True Or rbtn_Date.Checked = True Then
                        If rbtn_Columns.Checked = True Then
                            Try
                                Dim t7 As Integer = LRow
                                Dim T1_R_Val As Date
                                Dim T2_R_Val As Date

                                For j = 2 To t7
                                    Try
                                        ' Cells are read as displayed text and converted to Date
                                        ' by the language's string-to-date rules, so a value must
                                        ' be shown in a form the current culture parses; text that
                                        ' is not a date throws and leaves the row without
                                        ' True/False.
                                        T1_R_Val = Globals.ThisAddIn.Application.Cells(j, cf_value1).text.ToString
                                        T2_R_Val = Globals.ThisAddIn.Application.Cells(j, cf_value2).text.ToString

                                        Dim totaltimespent As TimeSpan
                                        ' A first value 2 days 2 hours after the second gives a
                                        ' positive TimeSpan of that length, and the reverse order
                                        ' gives the negative one.
                                        totaltimespent = (T1_R_Val).Subtract(T2_R_Val)
                                        If rbtn_Date.Checked = True Then
                                            ' gRePeriodType and gReMaxVal are set inside the row
                                            ' loop, and in the shown code they are read only when
                                            ' the audit-log fields are copied.
                                            gRePeriodType = "Date"

                                            If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                                ' Days is the whole-day part, truncated toward zero:
                                                ' a gap of 3 days 20 hours gives 3, and minus 1.5
                                                ' days gives -1.
                                                Dim IptVal1 As String = totaltimespent.Days
                                                Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                Try
                                                    IptVal1 = IptVal1.Replace("-", "")
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    IptVal2 = IptVal2.Replace("-", "")
                                                Catch ex As Exception
                                                End Try

                                                If IptVal1 = IptVal2 Then
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                End If
                                            ElseIf Rb_Positive.Checked = True Then

                                                Dim IptVal1 As String = totaltimespent.Days
                                                Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                If IptVal1 = IptVal2 Then
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                End If
                                            ElseIf Rb_Negative.Checked = True Then


                                                Dim IptVal1 As String = totaltimespent.Days
                                                Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                                If IptVal1 = IptVal2 Then
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                End If

                                            End If

                                        ElseIf rbtn_Time.Checked = True Then
                                            gRePeriodType = "Time"

                                            ' gReMaxVal names the unit for the audit log; the unit
                                            ' buttons are checked in the order hour, minute,
                                            ' second.
                                            If rbtn_hour.Checked = True Then
                                                gReMaxVal = "Hour"
                                                If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                                    ' TotalHours is truncated toward zero, so a gap of
                                                    ' 1 day 2 hours gives 26. Minutes and Seconds below
                                                    ' are the components, 0 to 59.
                                                    Dim IptVal1 As String = Math.Truncate(totaltimespent.TotalHours)
                                                    Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                    Try
                                                        IptVal1 = IptVal1.Replace("-", "")
                                                    Catch ex As Exception
                                                    End Try

                                                    Try
                                                        IptVal2 = IptVal2.Replace("-", "")
                                                    Catch ex As Exception
                                                    End Try

                                                    If IptVal1 = IptVal2 Then
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                    End If
                                                ElseIf Rb_Positive.Checked = True Then

                                                    Dim IptVal1 As String = Math.Truncate(totaltimespent.TotalHours)
                                                    Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                    If IptVal1 = IptVal2 Then
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                    End If
                                                ElseIf Rb_Negative.Checked = True Then


                                                    Dim IptVal1 As String = Math.Truncate(totaltimespent.TotalHours)
                                                    Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                                    If IptVal1 = IptVal2 Then
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                    End If

                                                End If
                                            ElseIf rbtn_Minute.Checked = True Then
                                                gReMaxVal = "Minute"
                                                If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                                    ' Minutes is the minute component, not the total: a
                                                    ' gap of 1 hour 5 minutes gives 5, so it matches an
                                                    ' interval of 5 rather than 65. It ranges from -59
                                                    ' to 59.
                                                    Dim IptVal1 As String = totaltimespent.Minutes
                                                    Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                    Try
                                                        IptVal1 = IptVal1.Replace("-", "")
                                                    Catch ex As Exception
                                                    End Try

                                                    Try
                                                        IptVal2 = IptVal2.Replace("-", "")
                                                    Catch ex As Exception
                                                    End Try

                                                    If IptVal1 = IptVal2 Then
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                    End If
                                                ElseIf Rb_Positive.Checked = True Then

                                                    Dim IptVal1 As String = totaltimespent.Minutes
                                                    Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                    If IptVal1 = IptVal2 Then
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                    End If
                                                ElseIf Rb_Negative.Checked = True Then


                                                    Dim IptVal1 As String = totaltimespent.Minutes
                                                    Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                                    If IptVal1 = IptVal2 Then
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                    End If

                                                End If
                                            ElseIf rbtn_Second.Checked = True Then
                                                gReMaxVal = "Second"
                                                If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                                    ' Seconds is likewise the component from -59 to 59,
                                                    ' so a gap of 2 minutes 10 seconds gives 10.
                                                    Dim IptVal1 As String = totaltimespent.Seconds
                                                    Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                    Try
                                                        IptVal1 = IptVal1.Replace("-", "")
                                                    Catch ex As Exception
                                                    End Try

                                                    Try
                                                        IptVal2 = IptVal2.Replace("-", "")
                                                    Catch ex As Exception
                                                    End Try

                                                    If IptVal1 = IptVal2 Then
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                    End If
                                                ElseIf Rb_Positive.Checked = True Then

                                                    Dim IptVal1 As String = totaltimespent.Seconds
                                                    Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                                    If IptVal1 = IptVal2 Then
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                    End If
                                                ElseIf Rb_Negative.Checked = True Then


                                                    Dim IptVal1 As String = totaltimespent.Seconds
                                                    Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                                    If IptVal1 = IptVal2 Then
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "True"
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(j, CalDiffCol).value = "False"
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try

                                Next

                                Globals.ThisAddIn.Application.Columns(CalDiffCol).EntireColumn.AutoFit()

                                EndPrb()
                                Me.Close()
                                GoTo ShowDuplicates
                            Catch ex As Exception
                            End Try
                        ElseIf rbtn_Values.Checked = True Then
                            ' In Values mode the gap is a local that starts as zero, so if either
                            ' text fails to parse as a date the checks below compare 0 with the
                            ' interval.
                            Try
                                Dim T1_R_Val As Date
                                Dim T2_R_Val As Date
                                Dim totaltimespent As TimeSpan

                                Try

                                    T1_R_Val = cbo_Value1.Text.ToString
                                    T2_R_Val = cbo_Value2.Text.ToString
                                    totaltimespent = (T1_R_Val).Subtract(T2_R_Val)
                                Catch ex As Exception

                                End Try

                                lb_Result.Visible = True
                                If rbtn_Date.Checked = True Then
                                    If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                        Dim IptVal1 As String = totaltimespent.Days
                                        Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                        Try
                                            IptVal1 = IptVal1.Replace("-", "")
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            IptVal2 = IptVal2.Replace("-", "")
                                        Catch ex As Exception
                                        End Try

                                        If IptVal1 = IptVal2 Then
                                            lb_Result.Text = "Result: True"
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If
                                    ElseIf Rb_Positive.Checked = True Then

                                        Dim IptVal1 As String = totaltimespent.Days
                                        Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                        If IptVal1 = IptVal2 Then
                                            lb_Result.Text = "Result: True"
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If
                                    ElseIf Rb_Negative.Checked = True Then


                                        Dim IptVal1 As String = totaltimespent.Days
                                        Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                        If IptVal1 = IptVal2 Then
                                            lb_Result.Text = "Result: True"
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If

                                    End If
                                ElseIf rbtn_Time.Checked = True Then

                                    If rbtn_hour.Checked = True Then
                                        If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                            ' Values mode uses Hours, the hour component from -23
                                            ' to 23, while the column pass uses truncated
                                            ' TotalHours; a gap of 1 day 2 hours gives 2 here and
                                            ' 26 there.
                                            Dim IptVal1 As String = totaltimespent.Hours
                                            Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                            Try
                                                IptVal1 = IptVal1.Replace("-", "")
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                IptVal2 = IptVal2.Replace("-", "")
                                            Catch ex As Exception
                                            End Try

                                            If IptVal1 = IptVal2 Then
                                                lb_Result.Text = "Result: True"
                                            Else
                                                lb_Result.Text = "Result: False"
                                            End If
                                        ElseIf Rb_Positive.Checked = True Then

                                            Dim IptVal1 As String = totaltimespent.Hours
                                            Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                            If IptVal1 = IptVal2 Then
                                                lb_Result.Text = "Result: True"
                                            Else
                                                lb_Result.Text = "Result: False"
                                            End If
                                        ElseIf Rb_Negative.Checked = True Then


                                            Dim IptVal1 As String = totaltimespent.Hours
                                            Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                            If IptVal1 = IptVal2 Then
                                                lb_Result.Text = "Result: True"
                                            Else
                                                lb_Result.Text = "Result: False"
                                            End If

                                        End If
                                    ElseIf rbtn_Minute.Checked = True Then
                                        If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                            Dim IptVal1 As String = totaltimespent.Minutes
                                            Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                            Try
                                                IptVal1 = IptVal1.Replace("-", "")
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                IptVal2 = IptVal2.Replace("-", "")
                                            Catch ex As Exception
                                            End Try

                                            If IptVal1 = IptVal2 Then
                                                lb_Result.Text = "Result: True"
                                            Else
                                                lb_Result.Text = "Result: False"
                                            End If
                                        ElseIf Rb_Positive.Checked = True Then

                                            Dim IptVal1 As String = totaltimespent.Minutes
                                            Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                            If IptVal1 = IptVal2 Then
                                                lb_Result.Text = "Result: True"
                                            Else
                                                lb_Result.Text = "Result: False"
                                            End If
                                        ElseIf Rb_Negative.Checked = True Then


                                            Dim IptVal1 As String = totaltimespent.Minutes
                                            Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                            If IptVal1 = IptVal2 Then
                                                lb_Result.Text = "Result: True"
                                            Else
                                                lb_Result.Text = "Result: False"
                                            End If

                                        End If
                                    ElseIf rbtn_Second.Checked = True Then
                                        If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                            Dim IptVal1 As String = totaltimespent.Seconds
                                            Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                            Try
                                                IptVal1 = IptVal1.Replace("-", "")
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                IptVal2 = IptVal2.Replace("-", "")
                                            Catch ex As Exception
                                            End Try

                                            If IptVal1 = IptVal2 Then
                                                lb_Result.Text = "Result: True"
                                            Else
                                                lb_Result.Text = "Result: False"
                                            End If
                                        ElseIf Rb_Positive.Checked = True Then

                                            Dim IptVal1 As String = totaltimespent.Seconds
                                            Dim IptVal2 As String = Convert.ToInt32(Nud_Interval.Value)
                                            If IptVal1 = IptVal2 Then
                                                lb_Result.Text = "Result: True"
                                            Else
                                                lb_Result.Text = "Result: False"
                                            End If
                                        ElseIf Rb_Negative.Checked = True Then


                                            Dim IptVal1 As String = totaltimespent.Seconds
                                            Dim IptVal2 As String = "-" & Convert.ToInt32(Nud_Interval.Value)

                                            If IptVal1 = IptVal2 Then
                                                lb_Result.Text = "Result: True"
                                            Else
                                                lb_Result.Text = "Result: False"
                                            End If
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                            End Try

                        End If
                    End If
                    ' Values modes and any path that did not jump end the progress bar here; the
                    ' column passes did so before jumping to the label.
                    EndPrb()
ShowDuplicates:
                    ' One of two filters is applied to the result column: rows marked True with
                    ' Chk_Duplicates, or rows marked False with Chk_Duplicates_False. If both are
                    ' checked only the True query runs.
                    If Chk_Duplicates.Checked = True Then
                        Dim qrystring As String
                        Try
                            gRESelFld_ToDis = New ArrayList
                            gReIncrVal = ""
                            ' Joins all listed field names, including any _Dup name, e.g.
                            ' "Name,City_Dup,City,Code". With an empty list the Substring length
                            ' is -1 and throws, leaving gReIncrVal as "".
                            For gc = 0 To gCFOrderFields.Count - 1
                                gReIncrVal = gReIncrVal & gCFOrderFields(gc).ToString() & ","
                            Next
                            gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                        Catch ex As Exception

                        End Try
                        qrystring = Nothing
                        AdvancedFindFunName = "Near"
                        ' With Result_Difference as the last header this gives: Select <field
                        ' list>,a.[Result_Difference]  FROM [Sheet1$] as a where
                        ' a.[Result_Difference]=True. The field list text comes from
                        ' AddSQLQuotesWithA, and the filter column is whatever header
                        ' LstCol_Values last received.
                        qrystring = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & LstCol_Values & "] " & " FROM  [" & tabname & "] as a where a.[" & LstCol_Values & "]=True"
                        GFName = "FindDuplicates"
                        gREQryStr = qrystring
                        ' The audit-log fields are cleared and then copied from the current gRe
                        ' values, including gReCondtoDisp, gReActualcond and the range bounds,
                        ' which this method does not assign and which keep whatever they held.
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
                        ' With eCTemp "Yes" the query is not run here; the step is named
                        ' "FindDuplicates-Near", gReReRunStatus is cleared and
                        ' AddTo_TemplateLog(1) is called instead.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "FindDuplicates-Near"
                            AddTo_TemplateLog(1)
                        Else
                            Dim FrmObj As New FrmNavigate
                            STartProgressBar()
                            With FrmObj
                                ' After FrmResultsEarlyBinding returns True the row count of
                                ' cDs.Tables(0) is checked; zero rows gives a message and no
                                ' export, otherwise the classify lists are cleared before
                                ' LoadClassify and ExportToExcel run.
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()

                                        ' Alerts and screen updating are switched off again before
                                        ' the export, because the export runs with the Excel
                                        ' application still live.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        FrmObj.LoadClassify()
                                        FrmObj.ExportToExcel()
                                    End If

                                Else
                                    ' On failure the method restores alerts and screen updating,
                                    ' ends the progress bar and leaves with Exit Sub, so the
                                    ' remaining sheets and workbooks are not processed and the
                                    ' final save, cursor reset and Close are skipped.
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    EndProgressBar()
                                    Exit Sub
                                End If
                                ' Clears the form reference and the function name after each
                                ' export attempt, so the next sheet starts without them.
                                FrmObj = Nothing
                                AdvancedFindFunName = Nothing
                            End With
                        End If
                    ElseIf Chk_Duplicates_False.Checked = True Then
                        ' Same steps as the True branch, but the filter is "=False", so the query
                        ' returns the rows whose values did not match the interval.
                        Dim qrystring As String
                        Try
                            gRESelFld_ToDis = New ArrayList
                            gReIncrVal = ""
                            For gc = 0 To gCFOrderFields.Count - 1
                                gReIncrVal = gReIncrVal & gCFOrderFields(gc).ToString() & ","
                            Next
                            gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                        Catch ex As Exception

                        End Try
                        qrystring = Nothing
                        AdvancedFindFunName = "Near"
                        qrystring = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & LstCol_Values & "] " & " FROM  [" & tabname & "] as a where a.[" & LstCol_Values & "]=False"
                        GFName = "FindDuplicates"
                        gREQryStr = qrystring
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
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "FindDuplicates-Near"
                            AddTo_TemplateLog(1)
                        Else
                            Dim FrmObj As New FrmNavigate
                            STartProgressBar()
                            With FrmObj
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()

                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        FrmObj.LoadClassify()
                                        FrmObj.ExportToExcel()
                                    End If

                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    EndProgressBar()
                                    Exit Sub
                                End If
                                FrmObj = Nothing
                                AdvancedFindFunName = Nothing
                            End With
                        End If
                    End If
                Catch ex As Exception

                End Try
                ' Returns to A1 and auto-fits all columns, which also sizes the result columns the
                ' passes above did not fit.
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Globals.ThisAddIn.Application.Columns.AutoFit()
' Skipped sheets land here too, so the progress bar is ended and the workbook saved for each
' selected sheet name reached.
NextSheet:
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

            ' Saves once more after the sheet loop, before the next workbook is activated.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next
        ' Final cleanup after all workbooks: the progress bar ends, the cursor is reset, the form
        ' closes, and alerts and screen updating come back on.
        EndPrb()
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

#End Region
End Class
