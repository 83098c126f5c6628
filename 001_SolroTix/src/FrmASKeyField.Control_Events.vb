' Event handlers for a key-field summarize dialog in an Excel add-in, plus a routine that builds a
' running-total column on the active worksheet. The handlers keep controls in step with each
' other: they clear non-numeric range input, copy checked accumulation fields into the primary and
' secondary lists, keep the difference pairs, and make the growth-factor option switch output to
' an Excel sheet. RunningTotal reads shared values (SelectedNumericFld, GroupVal_Array) and the
' checked group field, then works through Excel selections in a fixed order. Option Compare Text
' makes the string "=" comparisons below case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    'for group value selection

    Private Sub txtFrom_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFrom.TextChanged
        ' Any text that is not numeric, including a partial entry, is wiped. Empty text is not
        ' numeric, so the box stays cleared.
        If IsNumeric(txtFrom.Text) Then
        Else
            txtFrom.Text = ""
        End If
    End Sub

    Private Sub txtTo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTo.TextChanged
        If IsNumeric(txtTo.Text) Then
        Else
            txtTo.Text = ""
        End If
    End Sub

    Private Sub cboAvailIndex_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboAvailIndex.SelectedIndexChanged
        lstKeySelFlds.Items.Clear()
        lstKeySelFlds.Items.Add(cboAvailIndex.Text)

        ' The "/A" and "/D" markers are stripped so the bare field name can be looked up in
        ' gCFDate, e.g. "InvDate/A" becomes "InvDate".
        Dim IndexName As String = cboAvailIndex.SelectedItem.ToString
        IndexName = IndexName.Replace("/A", "")
        IndexName = IndexName.Replace("/D", "")
        If gCFDate.Contains(IndexName) Then
            Chk_GrowthFactor.Visible = True
        Else
            ' The box is unchecked before it is hidden so a hidden growth factor cannot stay on.
            ' Unchecking also runs Chk_Growthfactor_CheckedChanged, which restores result-form
            ' output and the second tab.
            Chk_GrowthFactor.Checked = False
            Chk_GrowthFactor.Visible = False
        End If

    End Sub

    Private Sub buttonHelp_Click(sender As System.Object, e As System.EventArgs) Handles buttonHelp.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "KeyFieldSummarize.html")
    End Sub

    Private Sub CmdFX_Click(sender As System.Object, e As System.EventArgs) Handles CmdFX.Click
        Dim FrmFilter As New FrmAnaliticalFilter
        FrmFilter.ShowDialog()
        ' The filter text is read from gSoAPAnalyticalFilter after the dialog closes and before it
        ' is disposed.
        txtCondition.Text = gSoAPAnalyticalFilter
        FrmFilter.Dispose()
    End Sub

    Private Sub optAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Maximum is set before Text so the default range of 1 to gCFTotalRows falls inside the
        ' bounds.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1

        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub ChkSelectAll1_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub ChkSelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            ' The three lists are rebuilt from whatever items are checked once SelectAll has run,
            ' so they match the accumulation list exactly.
            SelectAll(lstAccuSelFlds)
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            lstAuthNumPriFlds.Items.Clear()
            For i As Integer = 0 To lstAccuSelFlds.Items.Count - 1
                If lstAccuSelFlds.GetItemChecked(i) = True Then
                    ListBox1.Items.Add(lstAccuSelFlds.Items(i).ToString)
                    ListBox2.Items.Add(lstAccuSelFlds.Items(i).ToString)
                    lstAuthNumPriFlds.Items.Add(lstAccuSelFlds.Items(i).ToString)

                End If
            Next
        Else
            UnSelectAll(lstAccuSelFlds)
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            lstAuthNumPriFlds.Items.Clear()
        End If
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub lstAccuSelFlds_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstAccuSelFlds.SelectedIndexChanged
        ' Both lists are cleared and refilled from the checked items on every change.
        ' lstAuthNumPriFlds is not refreshed here.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        For i As Integer = 0 To lstAccuSelFlds.Items.Count - 1
            If lstAccuSelFlds.GetItemChecked(i) = True Then
                ListBox1.Items.Add(lstAccuSelFlds.Items(i).ToString)
                ListBox2.Items.Add(lstAccuSelFlds.Items(i).ToString)
            End If
        Next
    End Sub

    Private Sub Btn_Difference_Click(sender As System.Object, e As System.EventArgs)
        ' With no selection, SelectedItem is Nothing, which compares equal to an empty string.
        ' Setting DialogResult to None keeps the form open.
        If ListBox1.SelectedItem = "" Then
            MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If
        If ListBox2.SelectedItem = "" Then
            MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If
        For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1
            ' Pairs are stored as "Primary--->Secondary", e.g. "Amount--->Paid". A repeat is
            ' detected by matching that text, without regard to case.
            If lstDifferenceFlds.Items(i).ToString = ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString Then 'this item already exist in listbox
                MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If
        Next
        lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString)

    End Sub

    Private Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click
        Try
            ' The guard stops RemoveAt from receiving an index of -1. Any other failure is
            ' swallowed by the empty Catch.
            If lstDifferenceFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim ss As Integer
            ss = lstDifferenceFlds.SelectedIndex
            lstDifferenceFlds.Items.RemoveAt(ss)
        Catch
        End Try

    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' Choosing sheet output opens the location dialog. Chk_Growthfactor_CheckedChanged sets
        ' this button, so turning on the growth factor also opens the dialog if the button was not
        ' already checked.
        If Rb_ExcelSheet.Checked = True Then
            Dim FrmSheetLoc As New Frm_ExcelSheet_Location
            FrmSheetLoc.ShowDialog()
            FrmSheetLoc.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        Using QuickTip As New Frm_TipOftheDay
            QuickTip.ShowDialog()
        End Using
    End Sub
    Private Sub lstGrpSelFlds_ItemCheck(sender As System.Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles lstGrpSelFlds.ItemCheck
        If Chk_GrowthFactor.Checked = True Then
            ' With the growth factor on, only one group field may be checked. The SetItemChecked
            ' calls raise ItemCheck again with Unchecked values, so this branch does not recurse.
            ' RunningTotal relies on the last checked item.
            If e.NewValue = CheckState.Checked Then
                For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If i <> e.Index Then
                        Me.lstGrpSelFlds.SetItemChecked(i, False)
                    End If
                Next
            End If
        Else

        End If
    End Sub

    Private Sub Chk_Growthfactor_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_GrowthFactor.CheckedChanged
        ' The growth factor forces Excel-sheet output, drops all difference pairs and disables the
        ' second tab. Unchecking undoes all but the cleared pairs.
        If Chk_GrowthFactor.Checked = True Then
            Rb_ResultForm.Checked = False
            Rb_ExcelSheet.Checked = True
            lstDifferenceFlds.Items.Clear()
            TabControl1.TabPages(1).Enabled = False
        ElseIf Chk_GrowthFactor.Checked = False Then
            Rb_ResultForm.Checked = True
            Rb_ExcelSheet.Checked = False
            TabControl1.TabPages(1).Enabled = True
        End If
    End Sub

    Private Sub RunningTotal()
        ' The brackets are removed so the header can be searched as plain text. For example,
        ' "[Amount]" means a search for "Total_Amount".
        Dim SearchWHAT As String = SelectedNumericFld
        SearchWHAT = SearchWHAT.Replace("[", "")
        SearchWHAT = SearchWHAT.Replace("]", "")

        Dim StrFormula As String = Nothing
        Dim Numrows As Integer = 0
        Dim Numcols As Integer = 0
        Dim Col_Letter As String
        Dim Fld_Col_Letter As String
        ' The UsedRange sizes fix the new column at Numcols + 1 and the last row to fill.
        Numrows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Numcols = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

        Dim Fld_Index_Col_Num As Integer = 0
        ' Fld_Index_Col_Num is the signed offset from the new column back to the Total_ column,
        ' used in the R1C1 formula. With Numcols = 5 and Total_Amount in column 3, it is 3 - 6 =
        ' -3. The scan runs from right to left, so the leftmost match wins.
        For j As Integer = Numcols To 1 Step -1
            Dim k As Integer = Numcols + 1
            Dim Serachtotal As String = "Total_" & SearchWHAT & ""
            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value = Serachtotal Then
                Fld_Index_Col_Num = j - k
            End If
        Next

        Try
            ' The new header comes from CheckListOfFieldName and is written into row 1 of the
            ' first free column. A failure leaves StrFormula Nothing.
            StrFormula = CheckListOfFieldName("RunningTotal")
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Numcols + 1).Value = StrFormula
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Finding the new header in row 1 gives the cell whose address, passed through
        ' REMOVEALPHA, serves as the column reference for the new column.
        Globals.ThisAddIn.Application.Selection.Find(What:=StrFormula, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
    Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
    Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
    SearchFormat:=False).Select()

        Col_Letter = REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Address)

        Globals.ThisAddIn.Application.Rows("1:1").Select()

        Globals.ThisAddIn.Application.Selection.Find(What:="Total_" & SearchWHAT & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
     Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
     Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
     SearchFormat:=False).Select()

        Fld_Col_Letter = REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Address)

        ' Row 2 of the new column is seeded with the row 2 value of the Total_ column.
        Globals.ThisAddIn.Application.Range(Fld_Col_Letter & "2").Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.Range(Col_Letter & "2").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Paste()
        Globals.ThisAddIn.Application.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Range(Col_Letter & "3").Select()
        ' From row 3 on, each cell is the value above it plus the Total_ value in the same row.
        ' With an offset of -3 this is "=R[-1]C+RC[-3]".
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=R[-1]C+RC[" & Fld_Index_Col_Num & "]"

        Globals.ThisAddIn.Application.Range(Col_Letter & "3").Select()
        Try
            ' The formula is autofilled from row 3 down to Numrows. With three or fewer rows the
            ' target range is invalid, and the error is swallowed.
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & Col_Letter & "3:" & Col_Letter & "" & Numrows & ""))
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.Range("" & Col_Letter & "3:" & Col_Letter & "" & Numrows & "").Select()
        Globals.ThisAddIn.Application.Columns("" & Col_Letter & ":" & Col_Letter & "").EntireColumn.AutoFit()

        Try
            Dim SelFieldName As String = Nothing
            Dim Grp_Col_Letter As String
            ' The loop keeps only the last checked group field. With the growth factor on, that is
            ' the single checked field.
            For m As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                SelFieldName = lstGrpSelFlds.CheckedItems(m).ToString()
            Next
            Globals.ThisAddIn.Application.Rows("1:1").Select()

            Globals.ThisAddIn.Application.Selection.Find(What:=SelFieldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
     Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
     Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
     SearchFormat:=False).Select()

            Grp_Col_Letter = Globals.ThisAddIn.Application.Selection.Address
            Grp_Col_Letter = REMOVEALPHA(Grp_Col_Letter)

            For i As Integer = 0 To GroupVal_Array.Count - 1
                Globals.ThisAddIn.Application.Range("" & Grp_Col_Letter & "1").Select()
                Globals.ThisAddIn.Application.Selection.EntireColumn.Select()
                Dim SelValue As String = GroupVal_Array(i).ToString
                ' A group value of "''" stands for blank entries, so it is searched as empty text.
                If SelValue = "''" Then
                    SelValue = ""
                End If

                Globals.ThisAddIn.Application.Selection.Find(What:=SelValue, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
            Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
            Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
            SearchFormat:=False).Select()

                ' REMOVENUMERIC turns the found address into the row used below. That row's Total_
                ' value is pasted over the running total, so each group restarts at the first row
                ' that Find returns for it, and later rows add on from there.
                Dim oneColLetter As String = Globals.ThisAddIn.Application.Selection.Address
                oneColLetter = REMOVENUMERIC(oneColLetter)

                Globals.ThisAddIn.Application.Range("" & Fld_Col_Letter & "" & oneColLetter & "").Select()

                Globals.ThisAddIn.Application.Selection.Copy()

                Globals.ThisAddIn.Application.Range("" & Col_Letter & "" & oneColLetter & "").Select()

                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Next
            ' Any failure in this group block is swallowed, leaving the plain running total
            ' without group restarts.
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.Range("A2").Select()
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.Range("" & Col_Letter & "1").Select()
        ' The new column, from its header down to the last contiguous filled cell, is pasted back
        ' as values, so the formulas become fixed numbers.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.Range("" & Col_Letter & "1").Select()
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Application.CutCopyMode = False

        Globals.ThisAddIn.Application.Columns("" & Col_Letter & ":" & Col_Letter & "").Select()
        ' The finished column gets the Comma number style, and the selection returns to A2.
        Globals.ThisAddIn.Application.Selection.Style = "Comma"

        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub

End Class
