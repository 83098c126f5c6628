Option Compare Text

Option Explicit On

Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel
Imports WINCER_GRD
Imports Microsoft.Office.Core
Imports System.Windows.Threading
Imports Microsoft.Office.Interop

Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Linq
Imports Microsoft.Office.Tools.Excel
Imports System.ServiceProcess

Imports System.Reflection
Imports System.Drawing
Imports SolroTix.ExtensionMethods
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel.XlCalculation

Imports Microsoft.VisualStudio.OLE.Interop
Imports System.Net.Http
Imports System.Net.Http.Headers


Partial Public Class Frm_Fuzzy_Near
    Inherits System.Windows.Forms.Form

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' When eLambda_Status holds "True" (compared without regard to case), the whole job is
        ' handed to eLambda_FuzzyMatchNear_Function and nothing below runs. The Excel alert and
        ' screen settings have not been touched yet at this point, so leaving here needs no
        ' restore.
        If eLambda_Status = "True" Then
            eLambda_FuzzyMatchNear_Function()
            Exit Sub
        End If
        ' RowCount is only assigned inside the Difference and Percentage blocks further down. If
        ' neither option is checked it stays 0, and every "For i = 2 To RowCount" loop below then
        ' runs no iterations.
        Dim RowCount As Integer
        Dim ColumnCount As Integer
        Dim oneFld As String
        Dim secondFld As String

        ' Both text-removal options first duplicate the second field's column, so the stripping
        ' below edits a copy and not the original data. The steps are: find the header in row 1,
        ' select its whole column, paste it one column past the used range, rename the header with
        ' "_Copy", save, then point the combo box and gCFOrderFields at the new name so every
        ' later lookup uses the copy.
        If Rb_SoundEx_Ignore.Checked = True Or Rb_SoundEx_Others.Checked = True Then
            Try
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                ' Searches row 1 for a cell whose whole content equals the second field's name,
                ' ignoring case, starting after the active cell. If no header matches, Find
                ' returns Nothing and the chained Select throws. The empty Catch below then
                ' silently skips the rest of the copy steps.
                Globals.ThisAddIn.Application.Selection.Find(What:=cbo_Value2.SelectedItem.ToString + "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:= _
        XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
        SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
        SearchFormat:=False).Select()

                Dim SelAddress As String = Globals.ThisAddIn.Application.Selection.Address
                ' Whatever REMOVEALPHA returns is spliced into a whole-column reference of the
                ' form x:x. The copy therefore relies on that value naming the header's column.
                SelAddress = REMOVEALPHA(SelAddress)
                ' select the column for copying

                Globals.ThisAddIn.Application.ActiveSheet.Columns("" + SelAddress + ":" + SelAddress + "").Select()


                Globals.ThisAddIn.Application.Selection.copy()
                Dim LastColumn As Integer
                ' The paste target is one column past the used range's width. For example, data in
                ' A:E gives a count of 5, so the copy lands in column 6 (F). This treats the used
                ' range as starting in column A.
                LastColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count + 1
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColumn).select()
                Globals.ThisAddIn.Application.ActiveSheet.paste()

                ' Ends copy mode after the paste, so the copied column is no longer held for
                ' another paste.
                Globals.ThisAddIn.Application.CutCopyMode = False

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColumn).select()
                ' Renames the pasted header so the copy can be told apart from its source. For a
                ' field "Vendor", the new column is headed "Vendor_Copy", and NewColName keeps
                ' that name for the combo box and the field list below.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_Value2.SelectedItem.ToString + "_Copy"
                NewColName = cbo_Value2.SelectedItem.ToString + "_Copy"


                ' Alerts are switched off before saving, so Excel does not halt the run with a
                ' prompt. The workbook is saved with the new column in place.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception

            End Try

            Try
                ' Adding the copy's name and selecting it as the last item makes
                ' cbo_Value2.SelectedItem return the "_Copy" name from here on. As a result, the
                ' Find calls in the removal branches, the gReSecFld global and the position lookup
                ' all refer to the copy. Appending to gCFOrderFields puts the copy last in that
                ' list, just as it is the last column on the sheet.
                cbo_Value2.Items.Add(NewColName)
                Dim pointer As Integer
                pointer = cbo_Value2.Items.Count - 1
                cbo_Value2.SelectedIndex = pointer
                gCFOrderFields.Add(NewColName)
            Catch ex As Exception

            End Try

        End If

        ' Alerts and screen redraws stay off for the rest of the run. They are turned back on at
        ' the end of the method and on the early exits that restore them explicitly.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            ' Ignore option: every checked entry in Chlb_IgnoreText is removed from the column
            ' found by header. That is the "_Copy" column when the copy step above succeeded.
            If Rb_SoundEx_Ignore.Checked = True Then


                Try
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:=cbo_Value2.SelectedItem.ToString + "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:= _
            XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
            SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
            SearchFormat:=False).Select()

                    Dim SelAddress As String = Globals.ThisAddIn.Application.Selection.Address
                    SelAddress = REMOVEALPHA(SelAddress)
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" + SelAddress + ":" + SelAddress + "").Select()

                    Dim i As Integer = 0
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        ' Each checked entry is replaced with nothing using a partial,
                        ' case-insensitive match, so it is removed wherever it occurs inside a
                        ' cell, not only at the end. For example, checking "Ltd" turns "Acme Ltd"
                        ' into "Acme " and also changes any longer word containing those letters.
                        ' One Try wraps the whole loop, so the first failing Replace ends the loop
                        ' for the remaining entries.
                        For i = 0 To Chlb_IgnoreText.CheckedItems.Count - 1
                            Dim suffix As String = Chlb_IgnoreText.CheckedItems.Item(i).ToString()
                            Globals.ThisAddIn.Application.Selection.Replace(What:=suffix + "", Replacement:="", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Next i
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try


            ElseIf Rb_SoundEx_Others.Checked = True Then


                ' Others option: the free text in Txt_Others supplies the words to remove, again
                ' only on the column whose header matches the selected second field.
                Try
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:=cbo_Value2.SelectedItem.ToString + "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:= _
            XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
            SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
            SearchFormat:=False).Select()

                    Dim SelAddress As String = Globals.ThisAddIn.Application.Selection.Address
                    SelAddress = REMOVEALPHA(SelAddress)
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" + SelAddress + ":" + SelAddress + "").Select()

                    Dim str As String
                    Dim strname As String
                    Dim noofname() As String
                    Dim Eachname As String

                    Try
                        ' Each piece of the comma split is used exactly as typed, spaces included.
                        ' For example, "Inc, Ltd" yields "Inc" and " Ltd", so only occurrences of
                        ' "Ltd" preceded by a space are removed.
                        str = Txt_Others.Text

                        'split the str to get the names specified in str delimited by ','
                        noofname = str.Split(",")

                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        For Each Eachname In noofname
                            strname = Eachname
                            ' Unlike the Ignore branch, each word has its own Try. A failing
                            ' Replace skips just that word, and the loop goes on with the next
                            ' one.
                            Try

                                Globals.ThisAddIn.Application.Selection.Replace(What:=strname + "", Replacement:="", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

                            Catch ex As Exception

                            End Try
                        Next
                    Catch ex As Exception

                    End Try


                Catch ex As Exception

                End Try


            End If


            ' Returning the selection to A1 and saving stores the stripped copy in the workbook
            ' before the comparison steps start reading it.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Catch ex As Exception

        End Try

        ' The comparison only runs when Server_Connection.Svr_sCAAT_Active is False. Otherwise the
        ' method goes straight to the alert and screen-updating restore at its end.
        If Server_Connection.Svr_sCAAT_Active = False Then

            EmptyGlobalVariables()
            ' iFieldPos1 and iFieldPos2 are 1-based sheet column numbers for the two fields. They
            ' stay 0 if a field name is not found in gCFOrderFields; reading Cells(i, 0) then
            ' throws inside each row's Try, so those rows get no result.
            Dim iFieldPos1 As Integer = 0
            Dim iFieldPos2 As Integer = 0
            Dim RowLastIndex As Long
            Dim NewColLastIndex As Integer = 0
            Dim NewFieldName As String
            Try
                ' In template mode (eCTemp "Yes") only the column comparison is allowed. Values
                ' mode shows a message, restores alerts and screen updating itself, and leaves
                ' before any run settings are stored.
                If eCTemp = "Yes" Then
                    If rbtn_Values.Checked = True Then
                        MessageBox.Show("Please select Column option to perform this function in eCAAT", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try


            NewFieldName = Nothing
            ' Starts the progress indicator. EndPrb is called on each normal path below: before
            ' the form closes in the column branches, before the CheckDuplicates label, and again
            ' at the end.
            StartPrB()

            Try
                ' gReFirstFld, gReSecFld, gReMinVal and gReintFld record this run's settings, and
                ' the duplicates step later copies them into the audit-log variables. With no
                ' selection, SelectedItem is Nothing and the ToString call throws, so the global
                ' is not assigned here.
                gReFirstFld = cbo_Value1.SelectedItem.ToString

            Catch ex As Exception

            End Try

            Try
                gReSecFld = cbo_Value2.SelectedItem.ToString
            Catch ex As Exception


            End Try

            ' gReMinVal keeps the raw spinner value, while the comparisons below use
            ' Convert.ToInt32 of it. That conversion rounds to the nearest whole number with ties
            ' going to even, so a spinner value of 2.5 is compared as 2.
            gReMinVal = Nud_Interval.Value
            gReintFld = "Near"

            Try
                Dim Date1 As Date
                Dim Date2 As Date
                Dim act_res As TimeSpan

                Try

                    ' Maps each selected field name to its 1-based position in gCFOrderFields,
                    ' comparing in lower case, and uses that position directly as the sheet
                    ' column. For example, with gCFOrderFields = {ID, Amount, Paid}, selecting
                    ' Amount and Paid gives columns 2 and 3 (B and C). If a name occurs twice, the
                    ' later match wins.
                    For i = 0 To gCFOrderFields.Count - 1
                        If LCase(cbo_Value1.SelectedItem.ToString) = LCase(gCFOrderFields.Item(i).ToString) Then
                            iFieldPos1 = i + 1
                        End If
                        If LCase(cbo_Value2.SelectedItem.ToString) = LCase(gCFOrderFields.Item(i).ToString) Then
                            iFieldPos2 = i + 1
                        End If
                    Next

                    Dim iBeforeInd1 As Integer = 0
                    Dim iBeforeInd2 As Integer = 0

                    ' Difference option: appends a helper column one past the used range, named
                    ' through CheckListOfFieldName("Difference") with a bold header. The header is
                    ' written even when the Number type is not chosen, but only the Number type
                    ' fills the column with a formula.
                    If Rb_Difference.Checked = True Then
                        Globals.ThisAddIn.Application.DisplayAlerts = False

                        RowLastIndex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        ' RowCount is the used range's row count including the header row. It
                        ' bounds the AutoFill below and every row loop that follows.
                        RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        NewColLastIndex = RowLastIndex + 1

                        NewFieldName = CheckListOfFieldName("Difference")
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).Value = NewFieldName
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).font.bold = True

                        If rbtn_Number.Checked = True Then
                            Try
                                Dim cnt As Integer = gCFOrderFields.Count
                                ' Offsets are taken relative to the helper column: i - cnt is how
                                ' far left field i sits when the fields occupy columns 1..cnt and
                                ' the helper is at cnt+1. For example, cnt = 3 with the fields at
                                ' indexes 1 and 2 gives RC[-2] and RC[-1], which, seen from column
                                ' D, point at B and C.
                                For i = 0 To gCFOrderFields.Count - 1
                                    If gCFOrderFields.Item(i).ToString = gReFirstFld Then
                                        iBeforeInd1 = i - cnt
                                    End If
                                    If gCFOrderFields.Item(i).ToString = gReSecFld Then
                                        iBeforeInd2 = i - cnt
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, NewColLastIndex).Select()
                            ' Row 2 gets an R1C1 formula that subtracts the second field from the
                            ' first, for example =(RC[-2]-RC[-1]). Because the offsets are
                            ' relative, AutoFill can copy the formula down unchanged.
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(" + "RC[" + CStr(iBeforeInd1) + "]" + "-" + "RC[" + CStr(iBeforeInd2) + "]" + ")"
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, NewColLastIndex).Select()

                            'Copy down the formula
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).Select() 'select the column of the first cell and copy down the formula
                            Dim chNewFieldName As Object

                            ' The helper column's reference is recovered from the row-1 cell's
                            ' address. It is then reused to build the fill range, the whole-column
                            ' selection and the paste target below.
                            chNewFieldName = Globals.ThisAddIn.Application.Selection.Address
                            chNewFieldName = REMOVEALPHA(chNewFieldName)

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, NewColLastIndex).Select()
                            ' Fills the formula from row 2 down to RowCount; with 101 used rows,
                            ' that is rows 2 to 101 of the helper column. The comma number style
                            ' is then applied to the whole column.
                            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & chNewFieldName & "2:" & chNewFieldName & "" & RowCount & ""))
                            Globals.ThisAddIn.Application.Columns("" & chNewFieldName & ":" & chNewFieldName & "").select
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            Globals.ThisAddIn.Application.Range("A1").Select

                            ' Copying the column and pasting only values over itself replaces the
                            ' formulas with fixed numbers. After this, the helper no longer
                            ' changes if the source columns change, and later reads see plain
                            ' values.
                            Globals.ThisAddIn.Application.Columns("" & chNewFieldName & ":" & chNewFieldName & "").Select
                            Globals.ThisAddIn.Application.Selection.Copy()

                            Globals.ThisAddIn.Application.Range("" & chNewFieldName & "1").Select

                            'Paste only values to the first selected cell
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, _
                                                                         Transpose:=False)

                            Globals.ThisAddIn.Application.CutCopyMode = False
                            'Replace the values that cannot be divided by zero with 0
                            Globals.ThisAddIn.Application.Columns("" & chNewFieldName & ":" & chNewFieldName & "").Select
                            Globals.ThisAddIn.Application.Selection.Replace(What:="#Div/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, _
                                                                    SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                                                                    ReplaceFormat:=False)

                        End If



                    End If

                    ' Saved after the Difference step, with alerts still off, before the
                    ' Percentage step adds its own column.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    ' Percentage option: appends another helper column after the current used
                    ' range, named through CheckListOfFieldName("%age_Diff") with a bold header.
                    If Rb_Percentage.Checked = True Then

                        NewColLastIndex = 0
                        Globals.ThisAddIn.Application.DisplayAlerts = False

                        RowLastIndex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        NewColLastIndex = RowLastIndex + 1

                        NewFieldName = CheckListOfFieldName("%age_Diff")


                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).Value = NewFieldName
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).font.bold = True

                        Try
                            ' When the Difference helper also exists, the offsets are fixed at -3
                            ' and -2, meaning the two columns just left of the Difference column.
                            ' For example, with fields in A:E, Difference in F and the percentage
                            ' in G, the formula reads D and E. Without Difference, the offsets are
                            ' computed the same way as in the Difference block.
                            If Rb_Difference.Checked = True Then
                                iBeforeInd1 = -3
                                iBeforeInd2 = -2
                            Else
                                Dim cnt As Integer = gCFOrderFields.Count
                                For i = 0 To gCFOrderFields.Count - 1
                                    If gCFOrderFields.Item(i).ToString = gReFirstFld Then
                                        iBeforeInd1 = i - cnt
                                    End If
                                    If gCFOrderFields.Item(i).ToString = gReSecFld Then
                                        iBeforeInd2 = i - cnt
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, NewColLastIndex).Select()
                        ' Builds =(RC[a]-RC[b])*100/RC[a], the change as a percent of the first
                        ' value. For example, a first value of 200 and a second of 150 give
                        ' (200-150)*100/200 = 25. A zero first value makes Excel show a
                        ' divide-by-zero error in that row.
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(" + "RC[" + CStr(iBeforeInd1) + "]" + "-" + "RC[" + CStr(iBeforeInd2) + "]" + ")" + "*100" + "/" + "RC[" + CStr(iBeforeInd1) + "]"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, NewColLastIndex).Select()

                        'Copy down the formula
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).Select() 'select the column of the first cell and copy down the formula
                        Dim chNewFieldName As Object
                        chNewFieldName = Globals.ThisAddIn.Application.Selection.Address
                        chNewFieldName = REMOVEALPHA(chNewFieldName)
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, NewColLastIndex).Select()
                        ' Fills down, formats and freezes the values exactly as for the Difference
                        ' helper, over rows 2 to RowCount.
                        Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & chNewFieldName & "2:" & chNewFieldName & "" & RowCount & ""))
                        Globals.ThisAddIn.Application.Columns("" & chNewFieldName & ":" & chNewFieldName & "").select
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select

                        Globals.ThisAddIn.Application.Columns("" & chNewFieldName & ":" & chNewFieldName & "").Select
                        Globals.ThisAddIn.Application.Selection.Copy()

                        Globals.ThisAddIn.Application.Range("" & chNewFieldName & "1").Select

                        'Paste only values to the first selected cell
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, _
                                                                         Transpose:=False)

                        Globals.ThisAddIn.Application.CutCopyMode = False
                        'Replace the values that cannot be divided by zero with 0
                        Globals.ThisAddIn.Application.Columns("" & chNewFieldName & ":" & chNewFieldName & "").Select
                        Globals.ThisAddIn.Application.Selection.Replace(What:="#Div/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, _
                                                                SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                                                                ReplaceFormat:=False)

                    End If
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    ' PercColCount is the used range's width after both helpers were added. When
                    ' Percentage is on, that is the percentage column, and the Number row loop
                    ' reads each row's percentage from it.
                    PercColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                    '-------------------------------------------- DIFFERENCE CONDITION ---------------------------------------------
                    If Rb_Difference.Checked = True Then
                        ' Result headers are added after the helpers. A Result_Difference column
                        ' is created only for Difference with both the Columns and Number options;
                        ' the other types write their results into whichever column the index
                        ' choice below selects.
                        If rbtn_Columns.Checked = True Then

                            If rbtn_Number.Checked = True Then

                                RowLastIndex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                NewColLastIndex = RowLastIndex + 1

                                NewFieldName = CheckListOfFieldName("Result_Difference")
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).Value = NewFieldName
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).font.bold = True

                            End If
                        End If
                    End If

                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()


                    ' to find the last index after the specified column
                    ' And then add column after that column

                    If Rb_Percentage.Checked = True Then

                        ' With Percentage on, a Result_%age_Diff column is always added as the new
                        ' last column, whatever the data type.
                        NewColLastIndex = 0

                        RowLastIndex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                        NewColLastIndex = RowLastIndex + 1

                        NewFieldName = CheckListOfFieldName("Result_%age_Diff")

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).Value = NewFieldName
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewColLastIndex).font.bold = True

                    End If
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()


                    ' Picks the column the row loops write into. With both options and the Number
                    ' type, the sheet ends with Difference, %age_Diff, Result_Difference and
                    ' Result_%age_Diff, so width - 1 is Result_Difference and percentage results
                    ' go to NewColLastIndex + 1. With Difference only, the last column is used:
                    ' Result_Difference for Number, or the Difference helper itself for other
                    ' types. With Percentage only, width - 1 is %age_Diff, and percentage results
                    ' land in Result_%age_Diff.
                    NewColLastIndex = 0
                    RowLastIndex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                    If Rb_Difference.Checked = True And Rb_Percentage.Checked = True Then
                        NewColLastIndex = RowLastIndex - 1
                    ElseIf Rb_Percentage.Checked = True Then
                        NewColLastIndex = RowLastIndex - 1
                    ElseIf Rb_Difference.Checked = True Then
                        NewColLastIndex = RowLastIndex


                    End If
                Catch ex As Exception

                End Try

                ' In demo mode (gREeCAATDemo), the loops stop at sheet row 5000. Because row 1 is
                ' the header, at most 4999 data rows are compared.
                If gREeCAATDemo = True Then
                    If RowCount > 5000 Then RowCount = 5000
                End If


                '================  CHARACTER CONDITION ========================
                If rbtn_Character.Checked = True Then
                    ' The Character type compares the two values by edit distance. Columns mode
                    ' reads each row from the two field columns; Values mode compares the text in
                    ' the two combo boxes.
                    gRePeriodType = "Character"

                    If rbtn_Columns.Checked = True Then
                        Try

                            For i = 2 To RowCount
                                Try
                                    Try
                                        ' If both cells convert to numbers, they are compared as
                                        ' their numeric text, so a text cell "012" and a number 12
                                        ' both become "12". If either conversion fails, both raw
                                        ' texts are used with spaces and the listed punctuation
                                        ' removed; for example, "A-12 3" becomes "A123".
                                        val1 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(i, iFieldPos1).value))
                                        val2 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(i, iFieldPos2).value))
                                    Catch ex As Exception
                                        val1 = CStr(Globals.ThisAddIn.Application.Cells(i, iFieldPos1).value)
                                        val2 = CStr(Globals.ThisAddIn.Application.Cells(i, iFieldPos2).value)
                                        val1 = val1.Replace(" ", "")
                                        val2 = val2.Replace(" ", "")
                                        Dim pattern As String = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
                                        val1 = Regex.Replace(val1, pattern, "")
                                        val2 = Regex.Replace(val2, pattern, "")
                                    End Try

                                    ' val1, val2 and res are shared variables, not locals, and the
                                    ' distance is read from res after the call rather than from a
                                    ' return value. A row is True only when the distance equals
                                    ' the rounded interval exactly, not when it is smaller: a pair
                                    ' at distance 1 is True with interval 1 and False with
                                    ' interval 2.
                                    Levenshtein_distance(val1, val2)
                                    If res = Convert.ToInt32(Nud_Interval.Value) Then
                                        Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                    Else
                                        Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                    End If
                                Catch ex As Exception

                                End Try
                            Next

                            ' After the loop, the result column is autofitted, the progress
                            ' indicator is stopped and the form is closed. Execution then
                            ' continues at CheckDuplicates, skipping the other type branches and
                            ' the EndPrb call just before the label.
                            Globals.ThisAddIn.Application.Columns(NewColLastIndex).EntireColumn.AutoFit()
                            EndPrb()
                            Me.Close()
                            GoTo CheckDuplicates
                        Catch ex As Exception

                        End Try

                    ElseIf rbtn_Values.Checked = True Then
                        Dim val As String
                        Try
                            Try
                                ' Values mode takes the combo boxes' text and always strips spaces
                                ' and punctuation, without the numeric attempt used in Columns
                                ' mode. The outcome is shown in lb_Result rather than on the
                                ' sheet.
                                val1 = cbo_Value1.Text.ToString
                                val2 = cbo_Value2.Text.ToString
                                val1 = val1.Replace(" ", "")
                                val2 = val2.Replace(" ", "")
                                Dim pattern As String = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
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

                '-------------------------------------------------- NUMBER CONDITION --------------------------------------
                If rbtn_Number.Checked = True Then
                    ' The Number type compares the numeric difference of the two fields against
                    ' Nud_Interval. With Percentage on, it also compares the frozen percentage
                    ' column against Nud_IntervalPerc.
                    gRePeriodType = "Number"

                    If rbtn_Columns.Checked = True Then
                        Try

                            For i = 2 To RowCount
                                Try
                                    If Rb_Difference.Checked = True Then
                                        Try
                                            ' Both cells must convert to Double. Otherwise the
                                            ' Throw sends control to the row's Catch, so that row
                                            ' gets neither a difference result nor a percentage
                                            ' result.
                                            val1 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(i, iFieldPos1).value))
                                            val2 = CStr(CDbl(Globals.ThisAddIn.Application.Cells(i, iFieldPos2).value))

                                            res = CDbl(val1) - CDbl(val2)
                                        Catch ex As Exception
                                            Throw
                                        End Try
                                        ' With both Positive and Negative checked, the sign is
                                        ' ignored and the absolute difference is compared as text
                                        ' with the interval. For example, 10 - 15 = -5, Abs gives
                                        ' "5", and interval 5 matches, so the row is True. Because
                                        ' this is a text match, 5.5 never equals "5".
                                        If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                            Dim sec_res As String
                                            sec_res = (Math.Abs(res))
                                            Dim NumCompare As String
                                            NumCompare = Convert.ToInt32(Nud_Interval.Value)
                                            Try
                                                sec_res = sec_res.Replace("-", "")
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                NumCompare = NumCompare.Replace("-", "")
                                            Catch ex As Exception

                                            End Try
                                            ' This is a string comparison, not a numeric one. It
                                            ' succeeds only when the difference's text is exactly
                                            ' the interval's digits.
                                            If sec_res = NumCompare Then
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                            End If

                                        ElseIf Rb_Positive.Checked = True Then
                                            ' Positive only: the signed difference must equal the
                                            ' interval. So 15 - 10 = 5 is True for interval 5,
                                            ' while 10 - 15 = -5 is False.
                                            Dim sec_res As String
                                            sec_res = res
                                            Dim NumCompare As String
                                            NumCompare = Convert.ToInt32(Nud_Interval.Value)

                                            If sec_res = NumCompare Then
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                            End If

                                        ElseIf Rb_Negative.Checked = True Then
                                            ' Negative only: the interval is prefixed with "-". So
                                            ' 10 - 15 = -5 is True for interval 5, and a positive
                                            ' 5 is False.
                                            Dim sec_res As String
                                            sec_res = res
                                            Dim NumCompare As String
                                            NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                            If sec_res = NumCompare Then
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                            End If
                                        End If
                                    End If

                                    ' Percentage rows read the already computed value from column
                                    ' PercColCount and compare it with Nud_IntervalPerc, writing
                                    ' into the column after NewColLastIndex. For example, a stored
                                    ' 25 with interval 25 is True, while 24.5 gives "24.5" and is
                                    ' False.
                                    If Rb_Percentage.Checked = True Then
                                        'based on interval change
                                        res = CDbl(Globals.ThisAddIn.Application.Cells(i, PercColCount).value)

                                        ' The same three sign rules as the Difference check apply
                                        ' here, using the percentage interval instead of
                                        ' Nud_Interval.
                                        If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then
                                            Dim sec_res As String
                                            sec_res = (Math.Abs(res))
                                            Dim NumCompare As String
                                            NumCompare = Convert.ToInt32(Nud_IntervalPerc.Value)

                                            Try
                                                sec_res = sec_res.Replace("-", "")
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                NumCompare = NumCompare.Replace("-", "")
                                            Catch ex As Exception

                                            End Try

                                            If sec_res = NumCompare Then
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex + 1).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex + 1).value = "False"
                                            End If
                                        ElseIf Rb_Positive.Checked = True Then
                                            Dim sec_res As String
                                            sec_res = res
                                            Dim NumCompare As String
                                            NumCompare = Convert.ToInt32(Nud_IntervalPerc.Value)

                                            If sec_res = NumCompare Then
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex + 1).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex + 1).value = "False"
                                            End If

                                        ElseIf Rb_Negative.Checked = True Then
                                            Dim sec_res As String
                                            sec_res = res
                                            Dim NumCompare As String
                                            NumCompare = "-" + Convert.ToInt32(Nud_IntervalPerc.Value).ToString + ""
                                            If sec_res = NumCompare Then
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex + 1).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex + 1).value = "False"
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                            Next

                            ' Same finish as the Character branch: autofit, stop progress, close
                            ' the form and jump to CheckDuplicates.
                            Globals.ThisAddIn.Application.Columns(NewColLastIndex).EntireColumn.AutoFit()
                            EndPrb()
                            Me.Close()
                            GoTo CheckDuplicates
                        Catch ex As Exception

                        End Try


                    ElseIf rbtn_Values.Checked = True Then

                        If Rb_Difference.Checked = True Then
                            Try
                                Try
                                    ' Values mode subtracts the two combo texts as numbers. A
                                    ' failed conversion hides the result label, shows the error
                                    ' text and rethrows; the outer Catch swallows the exception,
                                    ' so nothing further is displayed.
                                    val1 = cbo_Value1.Text.ToString
                                    val2 = cbo_Value2.Text.ToString

                                    res = CDbl(val1) - CDbl(val2)
                                Catch ex As Exception
                                    lb_Result.Visible = False
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Throw
                                End Try

                                ' The result label is made visible before the sign rules run. It
                                ' reports the same True/False decisions as Columns mode.
                                lb_Result.Visible = True
                                If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                    Dim sec_res As String
                                    sec_res = (Math.Abs(res))
                                    Dim NumCompare As String
                                    NumCompare = Convert.ToInt32(Nud_Interval.Value)
                                    Try
                                        sec_res = sec_res.Replace("-", "")
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        NumCompare = NumCompare.Replace("-", "")
                                    Catch ex As Exception

                                    End Try
                                    If sec_res = NumCompare Then
                                        lb_Result.Text = "Result: True"
                                    Else
                                        lb_Result.Text = "Result: False"
                                    End If

                                ElseIf Rb_Positive.Checked = True Then
                                    Dim sec_res As String
                                    sec_res = res
                                    Dim NumCompare As String
                                    NumCompare = Convert.ToInt32(Nud_Interval.Value)

                                    If sec_res = NumCompare Then
                                        lb_Result.Text = "Result: True"
                                    Else
                                        lb_Result.Text = "Result: False"
                                    End If
                                ElseIf Rb_Negative.Checked = True Then
                                    Dim sec_res As String
                                    sec_res = res
                                    Dim NumCompare As String
                                    NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                    If sec_res = NumCompare Then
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

                ' ------------ Datatypes Condition (Date, Time)  -----------------
                If rbtn_Time.Checked = True Or rbtn_Date.Checked = True Then
                    If rbtn_Columns.Checked = True Then

                        Try


                            For i = 2 To RowCount
                                Try
                                    ' Dates are parsed from each cell's displayed text, so parsing
                                    ' follows the cell's number format and the current culture. A
                                    ' cell that does not parse throws into the row's Catch and
                                    ' gets no result. The span is the first date minus the second.
                                    Date1 = CDate(Globals.ThisAddIn.Application.Cells(i, iFieldPos1).text.ToString)
                                    Date2 = CDate(Globals.ThisAddIn.Application.Cells(i, iFieldPos2).text.ToString)
                                    act_res = Date1.Subtract(Date2)

                                    If rbtn_Date.Checked = True Then

                                        ' The Date type compares TimeSpan.Days, the whole days of
                                        ' the span with the fraction dropped. For example, day 5
                                        ' at 18:00 minus day 1 at 06:00 is 4 days 12 hours, so
                                        ' Days is 4. gRePeriodType is set inside the loop, once
                                        ' for each row that parses.
                                        gRePeriodType = "Date"
                                        If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                            Dim sec_res As String
                                            sec_res = act_res.Days
                                            Dim NumCompare As String
                                            NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString
                                            Try
                                                sec_res = sec_res.Replace("-", "")
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                NumCompare = NumCompare.Replace("-", "")
                                            Catch ex As Exception

                                            End Try

                                            If sec_res = NumCompare Then
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                            End If
                                        ElseIf Rb_Positive.Checked = True Then
                                            Dim sec_res As String
                                            sec_res = act_res.Days
                                            Dim NumCompare As String
                                            NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                            If sec_res = NumCompare Then
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                'based on days interval
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                            End If
                                        ElseIf Rb_Negative.Checked = True Then
                                            Dim sec_res As String
                                            sec_res = act_res.Days
                                            Dim NumCompare As String
                                            NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                            If sec_res = NumCompare Then
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                'based on days interval
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                            End If
                                        End If

                                    ElseIf rbtn_Time.Checked = True Then

                                        ' The Time type compares a single component of the span,
                                        ' chosen by the hour, minute or second option, and records
                                        ' the unit in gReMaxVal. These are components, not totals:
                                        ' a span of 1 day 2 hours has Hours = 2, and a span of 1
                                        ' hour 15 minutes has Minutes = 15.
                                        gRePeriodType = "Time"
                                        If rbtn_hour.Checked = True Then
                                            gReMaxVal = "Hour"

                                            ' The sign rules match the Number check. With both
                                            ' boxes checked, the unsigned component is compared;
                                            ' Positive needs the exact positive value; Negative
                                            ' needs the value with a leading "-".
                                            If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                                Dim sec_res As String
                                                sec_res = act_res.Hours
                                                Dim NumCompare As String
                                                NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString
                                                Try
                                                    sec_res = sec_res.Replace("-", "")
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    NumCompare = NumCompare.Replace("-", "")
                                                Catch ex As Exception

                                                End Try
                                                If sec_res = NumCompare Then
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                                End If

                                            ElseIf Rb_Positive.Checked = True Then
                                                Dim sec_res As String
                                                sec_res = act_res.Hours
                                                Dim NumCompare As String
                                                NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                                If sec_res = NumCompare Then
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                    'based on hour interval
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                                End If

                                            ElseIf Rb_Negative.Checked = True Then
                                                Dim sec_res As String
                                                sec_res = act_res.Hours
                                                Dim NumCompare As String
                                                NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                                If sec_res = NumCompare Then
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                    'based on hour interval
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                                End If
                                            End If

                                        ElseIf rbtn_Minute.Checked = True Then
                                            gReMaxVal = "Minute"

                                            If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                                Dim sec_res As String
                                                sec_res = act_res.Minutes
                                                Dim NumCompare As String
                                                NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                                Try
                                                    sec_res = sec_res.Replace("-", "")
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    NumCompare = NumCompare.Replace("-", "")
                                                Catch ex As Exception

                                                End Try

                                                If sec_res = NumCompare Then
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                                End If
                                            ElseIf Rb_Positive.Checked = True Then
                                                Dim sec_res As String
                                                sec_res = act_res.Minutes
                                                Dim NumCompare As String
                                                NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                                If sec_res = NumCompare Then
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                    'based on minute interval
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                                End If
                                            ElseIf Rb_Negative.Checked = True Then
                                                Dim sec_res As String
                                                sec_res = act_res.Minutes
                                                Dim NumCompare As String
                                                NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                                If sec_res = NumCompare Then
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                    'based on minute interval
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                                End If
                                            End If

                                        ElseIf rbtn_Second.Checked = True Then
                                            gReMaxVal = "Second"
                                            If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                                Dim sec_res As String
                                                sec_res = act_res.Seconds
                                                Dim NumCompare As String
                                                NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                                Try
                                                    sec_res = sec_res.Replace("-", "")
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    NumCompare = NumCompare.Replace("-", "")
                                                Catch ex As Exception

                                                End Try

                                                If sec_res = NumCompare Then
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                                End If

                                            ElseIf Rb_Positive.Checked = True Then
                                                Dim sec_res As String
                                                sec_res = act_res.Seconds
                                                Dim NumCompare As String
                                                NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                                If sec_res = NumCompare Then
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                    'based on second interval
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                                End If

                                            ElseIf Rb_Negative.Checked = True Then
                                                Dim sec_res As String
                                                sec_res = act_res.Seconds
                                                Dim NumCompare As String
                                                NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                                If sec_res = NumCompare Then
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "True"
                                                    'based on second interval
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, NewColLastIndex).value = "False"
                                                End If
                                            End If

                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                            Next

                            ' Same finish as the other column branches, then on to
                            ' CheckDuplicates.
                            Globals.ThisAddIn.Application.Columns(NewColLastIndex).EntireColumn.AutoFit()
                            EndPrb()
                            Me.Close()
                            GoTo CheckDuplicates
                        Catch ex As Exception

                        End Try

                    ElseIf rbtn_Values.Checked = True Then
                        Try
                            Try

                                ' Values mode parses the two combo texts as dates. On failure it
                                ' hides the label, shows the error and rethrows, and the outer
                                ' Catch ends this branch silently.
                                Date1 = CDate(cbo_Value1.Text.ToString)
                                Date2 = CDate(cbo_Value2.Text.ToString)
                                act_res = Date1.Subtract(Date2)
                            Catch ex As Exception
                                lb_Result.Visible = False
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Throw
                            End Try

                            lb_Result.Visible = True
                            If rbtn_Date.Checked = True Then
                                If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                    Dim sec_res As String
                                    sec_res = act_res.Days
                                    Dim NumCompare As String
                                    NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString
                                    Try
                                        sec_res = sec_res.Replace("-", "")
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        NumCompare = NumCompare.Replace("-", "")
                                    Catch ex As Exception

                                    End Try
                                    If sec_res = NumCompare Then
                                        lb_Result.Text = "Result: True"
                                    Else
                                        lb_Result.Text = "Result: False"
                                    End If
                                ElseIf Rb_Positive.Checked = True Then
                                    Dim sec_res As String
                                    sec_res = act_res.Days
                                    Dim NumCompare As String
                                    NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                    If sec_res = NumCompare Then
                                        lb_Result.Text = "Result: True"
                                        'based on days interval
                                    Else
                                        lb_Result.Text = "Result: False"
                                    End If

                                ElseIf Rb_Negative.Checked = True Then
                                    Dim sec_res As String
                                    sec_res = act_res.Days
                                    Dim NumCompare As String
                                    NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                    If sec_res = NumCompare Then
                                        lb_Result.Text = "Result: True"
                                        'based on days interval
                                    Else
                                        lb_Result.Text = "Result: False"
                                    End If
                                End If

                            ElseIf rbtn_Time.Checked = True Then

                                ' The Values time checks mirror the Columns ones but report
                                ' through lb_Result. They do not set gRePeriodType or gReMaxVal.
                                If rbtn_hour.Checked = True Then

                                    If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                        Dim sec_res As String
                                        sec_res = act_res.Hours
                                        Dim NumCompare As String
                                        NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString
                                        Try
                                            sec_res = sec_res.Replace("-", "")
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            NumCompare = NumCompare.Replace("-", "")
                                        Catch ex As Exception

                                        End Try
                                        If sec_res = NumCompare Then
                                            lb_Result.Text = "Result: True"
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If

                                    ElseIf Rb_Positive.Checked = True Then
                                        Dim sec_res As String
                                        sec_res = act_res.Hours
                                        Dim NumCompare As String
                                        NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                        If sec_res = NumCompare Then
                                            lb_Result.Text = "Result: True"
                                            'based on hour interval
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If

                                    ElseIf Rb_Negative.Checked = True Then
                                        Dim sec_res As String
                                        sec_res = act_res.Hours
                                        Dim NumCompare As String
                                        NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                        If sec_res = NumCompare Then
                                            lb_Result.Text = "Result: True"
                                            'based on hour interval
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If
                                    End If

                                ElseIf rbtn_Minute.Checked = True Then

                                    If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                        Dim sec_res As String
                                        sec_res = act_res.Minutes
                                        Dim NumCompare As String
                                        NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString
                                        Try
                                            sec_res = sec_res.Replace("-", "")
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            NumCompare = NumCompare.Replace("-", "")
                                        Catch ex As Exception

                                        End Try

                                        If sec_res = NumCompare Then
                                            lb_Result.Text = "Result: True"
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If

                                    ElseIf Rb_Positive.Checked = True Then
                                        Dim sec_res As String
                                        sec_res = act_res.Minutes
                                        Dim NumCompare As String
                                        NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                        If sec_res = NumCompare Then
                                            lb_Result.Text = "Result: True"
                                            'based on minute interval
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If
                                    ElseIf Rb_Negative.Checked = True Then
                                        Dim sec_res As String
                                        sec_res = act_res.Minutes
                                        Dim NumCompare As String
                                        NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                        If sec_res = NumCompare Then
                                            lb_Result.Text = "Result: True"
                                            'based on minute interval
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If
                                    End If

                                ElseIf rbtn_Second.Checked = True Then

                                    If Rb_Positive.Checked = True And Rb_Negative.Checked = True Then

                                        Dim sec_res As String
                                        sec_res = act_res.Seconds
                                        Dim NumCompare As String
                                        NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                        Try
                                            sec_res = sec_res.Replace("-", "")
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            NumCompare = NumCompare.Replace("-", "")
                                        Catch ex As Exception

                                        End Try

                                        If sec_res = NumCompare Then
                                            lb_Result.Text = "Result: True"
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If

                                    ElseIf Rb_Positive.Checked = True Then
                                        Dim sec_res As String
                                        sec_res = act_res.Seconds
                                        Dim NumCompare As String
                                        NumCompare = Convert.ToInt32(Nud_Interval.Value).ToString

                                        If sec_res = NumCompare Then
                                            lb_Result.Text = "Result: True"
                                            'based on second interval
                                        Else
                                            lb_Result.Text = "Result: False"
                                        End If

                                    ElseIf Rb_Negative.Checked = True Then
                                        Dim sec_res As String
                                        sec_res = act_res.Seconds
                                        Dim NumCompare As String
                                        NumCompare = "-" + Convert.ToInt32(Nud_Interval.Value).ToString + ""
                                        If sec_res = NumCompare Then
                                            lb_Result.Text = "Result: True"
                                            'based on second interval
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
                ' Paths that did not jump to CheckDuplicates stop the progress indicator here:
                ' Values mode, or a column branch whose Try failed before its jump.
                EndPrb()
' Every path that reaches this label saves the workbook, so the result columns are stored before
' the optional query below runs.
CheckDuplicates:
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                ' Chk_Duplicates lists the rows whose result is True, and Chk_Duplicates_False
                ' lists those whose result is False. The True option is tested first, so it wins
                ' if both are checked.
                If Chk_Duplicates.Checked = True Then

                    Dim qry1 As String
                    Try
                        gRESelFld_ToDis = New ArrayList
                        ' Appends every field name to gReIncrVal with a trailing comma, then cuts
                        ' off the last comma. For example, {ID, Name} gives "ID,Name" when
                        ' gReIncrVal starts empty; any text it already held stays in front. With
                        ' no fields and an empty start, Substring(0, -1) throws and the Catch
                        ' leaves the value as it is.
                        For ij = 0 To gCFOrderFields.Count - 1
                            gReIncrVal = gReIncrVal & gCFOrderFields.Item(ij).ToString & ","
                        Next
                        gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                    Catch ex As Exception

                    End Try

                    qry1 = Nothing
                    AdvancedFindFunName = "Near"
                    ' The query selects all fields through AddSQLQuotesWithA, plus the column
                    ' named NewFieldName, from table tabname, keeping rows where that column is
                    ' True. NewFieldName is the header assigned last. With Difference and
                    ' Percentage in Number mode, it is the Result_%age_Diff name; for Date with
                    ' Difference only, it is the Difference helper, which is also where those rows
                    ' were written.
                    qry1 = "Select " + AddSQLQuotesWithA(gReIncrVal) + _
                    ",a.[" + NewFieldName + "]  FROM  [" + tabname + "] as a where a.[" + NewFieldName + "]=" + "True"

                    ' Marks the run as FindDuplicates and stores the query in gREQryStr. It then
                    ' clears the audit-log variables and fills them from this run's gRe* settings.
                    GlobalVariable1.GFName = "FindDuplicates"
                    gREQryStr = qry1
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


                    ' Template mode only records the step, named "FindDuplicates-Near", through
                    ' AddTo_TemplateLog(1), and shows no results.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "FindDuplicates-Near"
                        AddTo_TemplateLog(1)
                    Else
                        Dim frm As New FrmNavigate

                        STartProgressBar()
                        With frm
                            ' FrmResultsEarlyBinding reports success as a Boolean. On success, the
                            ' row count is read from cDs.Tables(0), and zero rows ends the method
                            ' with a message after restoring alerts, screen updating and the
                            ' cursor. On failure, WINCER_Err_Msg is shown and the method returns
                            ' after restoring alerts and screen updating.
                            If FrmResultsEarlyBinding() = True Then

                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                    Exit Sub
                                End If

                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                EndProgressBar()
                                Exit Sub

                            End If
                            EndProgressBar()
                        End With

                        ' The grid is double-buffered before the modal dialog opens. ShowDialog
                        ' blocks until the user closes it, after which the form is disposed and
                        ' AdvancedFindFunName, set to "Near" above, is cleared.
                        ExtensionMethods.ExtensionMethods.DoubleBuffered(frm.DataGridView1, True)
                        frm.ShowDialog()
                        frm.Dispose()
                        frm = Nothing

                        AdvancedFindFunName = Nothing
                    End If


                ElseIf Chk_Duplicates_False.Checked = True Then

                    ' Same query flow as the True branch, but keeping the rows whose result column
                    ' is False.
                    Dim qry1 As String
                    Try
                        gRESelFld_ToDis = New ArrayList
                        For ij = 0 To gCFOrderFields.Count - 1
                            gReIncrVal = gReIncrVal & gCFOrderFields.Item(ij).ToString & ","
                        Next
                        gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                    Catch ex As Exception

                    End Try

                    qry1 = Nothing
                    AdvancedFindFunName = "Near"
                    qry1 = "Select " + AddSQLQuotesWithA(gReIncrVal) + _
                        ",a.[" + NewFieldName + "]  FROM  [" + tabname + "] as a where a.[" + NewFieldName + "]=" + "False"
                    GlobalVariable1.GFName = "FindDuplicates"
                    gREQryStr = qry1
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
                        Dim frm As New FrmNavigate

                        STartProgressBar()
                        With frm
                            If FrmResultsEarlyBinding() = True Then

                                ' Zero rows: the progress bar is ended, the message is shown and
                                ' the method returns straight away.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If

                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                EndProgressBar()
                                Exit Sub
                            End If
                            EndProgressBar()
                        End With

                        ExtensionMethods.ExtensionMethods.DoubleBuffered(frm.DataGridView1, True)
                        frm.ShowDialog()
                        frm.Dispose()
                        frm = Nothing

                        AdvancedFindFunName = Nothing
                    End If

                End If
            Catch ex As Exception

            End Try


            ' Closing steps for the comparison path: select A1, autofit every column, stop
            ' progress and restore the default cursor.
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.Columns.AutoFit()
            EndPrb()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        End If

        ' Runs on every path that reaches the end, including when the server connection is active,
        ' and turns alerts and screen redraws back on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
