' Checks the comparison dialog's selections, runs the chosen comparison routine on the active
' workbook, and then reshapes the sheet that routine leaves active. It renames header prefixes,
' inserts a computed difference column, optionally rebuilds the sheet with sparklines, saves, and
' optionally adds percentage columns. Shared state set elsewhere drives the flow: Cond, SecLstFld,
' tabname, gReGroupBy and the sparkline status strings. Every step after the comparison works on
' ActiveSheet, Selection and ActiveCell, so the order of the select calls matters. Option Compare
' Text makes the = and <> string tests here ignore case.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Math
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop

Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

            ' If reading the checked count fails, Cond keeps whatever value it had before.
            Cond = CheckedListBox1.CheckedItems.Count
        Catch ex As Exception
        End Try
        Try
            ' For any other tab the validation and comparison are skipped, but execution still
            ' reaches the save below.
            If Tab_Main.SelectedTab.Name = "Difference" Or Tab_Main.SelectedTab.Name = "Input" _
            Or Tab_Main.SelectedTab.Name = "Multiple" Or Tab_Main.SelectedTab.Name = "GroupBy" Then
                If Cond <> 0 Then
                    ErrorProvider1.Clear()
                    ' Shared globals are reset before Cp records the workbook the results belong
                    ' to.
                    EmptyGlobalVariables()
                    Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                    ' Each failed check shows a message and returns to the first tab. Only the
                    ' group-by check sends the user to the second tab.
                    If cboPrimarySheet.SelectedItem Is Nothing Then
                        MessageBox.Show("Select Primary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Tab_Main.SelectedIndex = 0
                        Exit Sub
                    End If
                    If Rb_Auto.Checked = True Then
                        If cboSecondarySheet.CheckedItems.Count = 0 Then
                            MessageBox.Show("Select Secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Tab_Main.SelectedIndex = 0
                            Exit Sub
                        End If
                    End If
                    If CboGroupBy.SelectedItem Is Nothing Then
                        MessageBox.Show("Select Compare by field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Tab_Main.SelectedIndex = 0
                        Exit Sub
                    End If
                    ' The compare-by field must also exist among the secondary sheet's fields held
                    ' in SecLstFld.
                    If SecLstFld.Contains(CboGroupBy.SelectedItem.ToString) = False Then
                        MessageBox.Show("Selected compare by field is not available in the secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Tab_Main.SelectedIndex = 0
                        Exit Sub
                    End If
                    ' With several items checked, the last checked index wins. If items 1 and 3
                    ' are checked, gReGroupBy ends up as item 3.
                    For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                        If (lstGrpSelFlds.GetItemChecked(i)) Then
                            gReGroupBy = lstGrpSelFlds.Items.Item(i).ToString
                        End If
                    Next
                    If Rb_Auto.Checked = True Then
                        ' This checks the selected item of CheckedListBox2, not its checked items,
                        ' and only when one is selected.
                        If CheckedListBox2.SelectedItem IsNot Nothing AndAlso SecLstFld.Contains(CheckedListBox2.SelectedItem.ToString) = False Then
                            MessageBox.Show("Selected Total field is not available in the secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Tab_Main.SelectedIndex = 0
                            Exit Sub
                        End If
                    End If
                    ' Comparing a String with Nothing treats Nothing as an empty string, so an
                    ' empty gReGroupBy also skips these checks.
                    If gReGroupBy <> Nothing Then
                        If Not SecLstFld.Contains(gReGroupBy) Then
                            MessageBox.Show("Selected Group By Field is not available in the secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Tab_Main.SelectedIndex = 1
                            Exit Sub
                        Else
                            If CboGroupBy.SelectedItem.ToString = gReGroupBy Then
                                MessageBox.Show("Compare By field and Group By field cannot be the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Tab_Main.SelectedIndex = 0
                                Exit Sub

                            End If
                        End If
                    End If

                    Try

                        ' When an existing saved template is being updated, it is marked as
                        ' modified and its selected row is removed. Any failure here is ignored.
                        If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                            GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                            GlobalVariable1.Delete_SavedTemplate_SelectedRow()
                        End If

                    Catch ex As Exception

                    End Try

                    ' The primary sheet comes first, with trailing "$" characters trimmed,
                    ' followed by the checked secondary sheets in list order. For example, tabname
                    ' "Sales$" with "Q1" and "Q2" checked gives {"Sales", "Q1", "Q2"}.
                    ArryDynamicList.Clear()
                    ArryDynamicList.Add(tabname.TrimEnd("$"))

                    For i As Integer = 0 To cboSecondarySheet.CheckedItems.Count - 1
                        ArryDynamicList.Add(cboSecondarySheet.CheckedItems.Item(i).ToString)
                    Next
                    Try

                        ' In automatic mode the strategy radio buttons pick the routine; otherwise
                        ' Manual_Comparison runs. An exception from a routine is swallowed, so
                        ' post-processing still runs on whatever sheet is active.
                        If Rb_Auto.Checked = True Then
                            If Rb_Sequencial.Checked = True Then
                                If Rb_Auto.Checked = True Then
                                    SequencialOption()
                                ElseIf Rb_Manual.Checked = True Then
                                    BaseAsPrimaryOption_Manual()

                                End If
                            ElseIf Rb_BasePrimary.Checked = True Then
                                If Rb_Auto.Checked = True Then
                                    BaseAsPrimaryOption()
                                ElseIf Rb_Manual.Checked = True Then
                                    SequencialOption_Manual()
                                End If
                            ElseIf Rb_AllCombination.Checked = True Then
                                If Rb_Auto.Checked = True Then
                                    AllCombinationOption()
                                End If
                            End If
                        ElseIf Rb_Manual.Checked = True Then
                            Manual_Comparison()
                        End If

                    Catch ex As Exception

                    End Try
                    STartProgressBar()

                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        ' Header row 1 is renamed by partial match, so "1_Amount" becomes
                        ' "Pri_Amount" and "2_Amount" becomes "Sec_Amount". A "1_" inside a longer
                        ' header is replaced too.
                        Globals.ThisAddIn.Application.Rows("1:1").Select
                        Globals.ThisAddIn.Application.Selection.Replace(What:="1_", Replacement:="Pri_", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:= _
                            Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.Selection.Replace(What:="2_", Replacement:="Sec_", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:= _
                           Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.Range("A2").Select
                    Catch ex As Exception
                        GlobalVariable1.EndProgressBar()
                    End Try

                    Try
                        Dim col As Object
                        ' The used-range row count becomes the last row to fill, which assumes the
                        ' used range starts at row 1.
                        col = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        Globals.ThisAddIn.Application.Range("A2").Select
                        ' The search starts after A2, runs row by row and ignores case. If no cell
                        ' contains "Comment", Find returns Nothing, the Select throws, and the
                        ' catch below ends the progress bar.
                        Globals.ThisAddIn.Application.Cells.Find(What:="Comment", After:=Globals.ThisAddIn.Application.ActiveCell, _
                            LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, _
                            LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, _
                            SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, _
                            SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, _
                            SearchFormat:=False).Select
                        Dim GetAddress As Object
                        GetAddress = Globals.ThisAddIn.Application.Selection.Address
                        ' The REMOVEALPHA result is used as a column reference in the range
                        ' strings that follow.
                        GetAddress = REMOVEALPHA(CStr(GetAddress))
                        Globals.ThisAddIn.Application.Columns("" & GetAddress & ":" & GetAddress & "").Select
                        ' Inserting at the found column shifts the "Comment" column right, so the
                        ' new column sits directly before it.
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, _
                            CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                        Globals.ThisAddIn.Application.Range("" & GetAddress & "1").Select()
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Difference_Value"

                        Globals.ThisAddIn.Application.Range("" & GetAddress & "2").Select()
                        ' The formula subtracts the column two places left from the column one
                        ' place left. If the new column is F, F2 = E2 - D2.
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=RC[-1]-RC[-2]"
                        Globals.ThisAddIn.Application.Range("" & GetAddress & "2").Select()

                        ' The formula is filled down to row col, then pasted back over itself as
                        ' values. The column then holds plain numbers that do not change if the
                        ' neighbouring columns move.
                        Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & GetAddress & "2:" & GetAddress & "" & col & ""))
                        Globals.ThisAddIn.Application.Range("" & GetAddress & "2:" & GetAddress & "" & col & "").Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.Range("" & GetAddress & "2").Select
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, _
                            Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, _
                            Transpose:=False)
                        ' Turning CutCopyMode off clears the copy marquee left by the paste.
                        Globals.ThisAddIn.Application.Application.CutCopyMode = False
                        Globals.ThisAddIn.Application.Range("A2").Select
                    Catch ex As Exception
                        EndProgressBar()
                    End Try


                    Try
                        ' The sheet name is kept so this source sheet can be deleted once the
                        ' sparkline versions exist.
                        Original_ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name


                        ' Row-wise output gets no further reshaping here.
                        If Rb_ColWise.Checked = True Then
                            If Chk_SparkLines.Checked = True Then


                                ' Each enabled basis (value, difference or both) builds its own
                                ' layout and sparklines, so more than one may run in sequence.
                                If Sparkline_Status_BasedOnValue = "True" Then
                                    Code4_ColumnWiseOption_Value()
                                    Adding_Sparklines()
                                End If

                                If Sparkline_Status_BasedOnDifference = "True" Then
                                    Code4_ColumnWiseOption_Difference()
                                    Adding_Sparklines()
                                End If
                                If Sparkline_Status_BasedOnBoth = "True" Then
                                    Code4_ColumnWiseOption_Both()
                                    Adding_Sparklines4Both()
                                End If
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                ' With alerts off, Excel deletes the source sheet without asking
                                ' for confirmation.
                                Globals.ThisAddIn.Application.Sheets(Original_ShtName).Select
                                Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
                            Else
                                Code4_ColumnWiseOption()
                            End If
                        End If
                    Catch ex As Exception
                        EndProgressBar()
                    End Try
                    EndProgressBar()
                    ' Execution continues after Close, so the saves below still run.
                    Me.Close()
                Else
                    ' This branch is reached when no input is checked in CheckedListBox1.
                    EndProgressBar()
                    MessageBox.Show("Please select input to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            EndProgressBar()
        Catch ex As Exception
            ' Any unhandled error shows its message and exits before the workbook is saved.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        ' The save runs before the percentage columns are added, as they are read from the
        ' saved file, and again after them.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        If Chk_PercentageCol.Checked = True Then
            STartProgressBar()
            ' The globals are reloaded so CalculatePercentage sees the settings for the comparison
            ' just completed.
            LoadGlobalVariables()
            CalculatePercentage()
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        End If
        EndProgressBar()
        ' Alerts and screen updating are turned back on only at the end of a run that reaches this
        ' point.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
