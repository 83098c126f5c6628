' Moves worksheet cells out of chosen columns according to their font style or font size. Loading
' the form fills the column lists. The select-format button then records the checked columns in
' selectedFields and lists the distinct styles and sizes found under them, so it must run before
' OK can act on any column. OK copies the active sheet and works only on the copy. Each matching
' cell is copied by PasteInSelectedRange into new columns, rows below the data, or a new
' worksheet, using the shared fields lastrow, ASName, NewSheetName and colVal that OK sets first.
' Option Compare Text makes every String `=` in this form case-insensitive, including header
' matching and the style test in different-column mode.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Public Class Frm_SeggregateRowsFontStyle
    ''' <summary>
    ''' Base row for pasted output. Btn_Ok sets it to the copy's used row count plus 3, for example
    ''' 20 used rows give 23. PasteInSelectedRange adds a row offset to it, DeleteAllEmptyRows scans
    ''' up to it, and the sort lowers it when a footer is kept.
    ''' </summary>
    Private lastrow As Long
    ''' <summary>
    ''' Header names checked when the select-format button was last pressed. Btn_Ok reads this list
    ''' rather than the checklist, so columns checked later are not processed until that button is
    ''' pressed again.
    ''' </summary>
    Private selectedFields As New ArrayList
    Private RowCount As Integer = 1
    ''' <summary>
    ''' Column of the current field's header on the copied sheet. As a Byte it holds 1–255, and a
    ''' larger column number raises an overflow that the surrounding Catch absorbs.
    ''' </summary>
    Private colNum As Byte = 1
    Private ASNameOrig As String = Nothing
    Private ASName As String = Nothing
    Private NewSheetName As String = Nothing
    Private NewSheetLastRow As Byte = 1
    ''' <summary>
    ''' In different-column mode this holds the checked styles followed by the checked sizes. Each
    ''' entry gets its own block of output columns and its own header number suffix.
    ''' </summary>
    Public AllFormats As New ArrayList
    ''' <summary>
    ''' Used-range column count of the active sheet, taken in GetdifferentFontStyles. It bounds the
    ''' header search both there and in same-column mode.
    ''' </summary>
    Public ColCnt As Byte = 1
    Public colcount2 As Byte = 1
    ''' <summary>
    ''' Default name for a new worksheet, the active sheet's name plus "_New". Btn_Ok compares
    ''' txt_name with it to tell whether the user kept the default.
    ''' </summary>
    Private NSheetName As String = Nothing
    ''' <summary>
    ''' Target columns written in new-columns mode, added once per pasted cell. Fill-from-above uses
    ''' only its distinct values.
    ''' </summary>
    Private colVal As New List(Of Integer)
    ''' <summary>
    ''' The QuickTip text is the same in all three branches. The rest of the setup shares one Try,
    ''' so an empty field list stops at SelectedIndex = 0 and skips the defaults that follow it.
    ''' </summary>
    Private Sub Frm_SeggregateRowsFontStyle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If obriVo_BI_SelectState = True Then

            QuickTip = "Segregate Cells - Font Style"
        ElseIf obriVo_TS_SelectState = True Then

            QuickTip = "Segregate Cells - Font Style"
        Else
            QuickTip = "Segregate Cells - Font Style"
        End If
        Try
            Stylize(Me)
            AddGroupByFieldsPre(chkl_selectColumns)
            For i As Integer = 0 To gCFAllFields.Count - 1 Step 1
                cb_selectColumns.Items.Add(gCFAllFields(i))
            Next
            cb_selectColumns.SelectedIndex = 0
            ' Kept in its own Try so that an empty checklist does not abort the remaining
            ' defaults.
            Try
                chkl_selectColumns.SetSelected(0, True)
            Catch ex As Exception

            End Try
            rb_NewColumns.Checked = True
            ' If the box was unchecked, this raises chk_selectAllcolumns_CheckedChanged, which
            ' checks every column and enables the select-format button.
            chk_selectAllcolumns.CheckState = CheckState.Checked
            NSheetName = ThisAddIn.Application.ActiveSheet.name
            NSheetName &= "_New"
            txt_name.Text = NSheetName
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills selectedFields from the checked columns and stops with a message when none is checked.
    ''' It then finds each field's header in row 1 and reads Font.FontStyle and Font.Size from rows
    ''' 2 down to the used row count. The distinct styles and sizes across all columns go into the
    ''' two format checklists. The row count equals the last row only when the used range starts at
    ''' row 1.
    ''' </summary>
    Private Sub GetdifferentFontStyles()
        STartProgressBar()
        Try
            selectedFields.Clear()
            ThisAddIn.Application.ScreenUpdating = False
            ThisAddIn.Application.DisplayAlerts = False
            Dim i As Integer = 1
            For i = 0 To chkl_selectColumns.Items.Count - 1 Step 1
                If chkl_selectColumns.GetItemChecked(i) = True Then
                    selectedFields.Add(chkl_selectColumns.Items.Item(i).ToString)
                End If
            Next
            If selectedFields.Count = 0 Then
                EndProgressBar()
                MessageBox.Show("Select column(s) to perform the task", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim ASName As String = Nothing
            ASName = ThisAddIn.Application.ActiveSheet.Name
            Dim usedRowCount As Integer = 1
            usedRowCount = ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ColCnt = ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            colcount2 = ColCnt
            Dim selField As String = Nothing
            ' Not reset for each field, so a header that is not found in row 1 reuses the previous
            ' field's column, or column 1 for the first field.
            Dim SelColumn As Byte = 1
            Dim selectedColumnArray As New List(Of String)
            Dim selectedColumnIntArray As New List(Of Double)
            Dim rng As Range
            ' Leaves the last used row out of the scan. For example, 20 used rows scan rows 2 to
            ' 19.
            If chk_RetainFooter.Checked = True Then
                usedRowCount = usedRowCount - 1
            End If
            For n As Integer = 0 To selectedFields.Count - 1 Step 1
                selField = selectedFields(n).ToString
                Try
                    For x As Integer = 1 To ColCnt Step 1
                        If selField = Convert.ToString(ThisAddIn.Application.ActiveSheet.Cells(1, x).value) Then
                            SelColumn = x
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' Evaluating .Select activates the sheet named ASName. The unqualified
                ' Application.Range and Cells calls then refer to that sheet.
                With ThisAddIn.Application.Worksheets(ASName).Select
                    rng = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(2, SelColumn), ThisAddIn.Application.Cells(usedRowCount, SelColumn))
                End With
                rng.Select()
                Try
                    ' An error on any cell ends the scan of the current column only. Values
                    ' already collected are kept and the next field is still read.
                    For Each citem As Range In ThisAddIn.Application.Selection
                        selectedColumnArray.Add(citem.Font.FontStyle)
                        ' Font.Size is stored as Double, so a fractional size such as 10.5 is
                        ' listed as it is.
                        selectedColumnIntArray.Add(citem.Font.Size)
                    Next
                Catch ex As Exception

                End Try
            Next

            Dim FinalFormatList As New List(Of String)
            Dim FinalIntFormatList As New List(Of Double)
            Dim S1 As New List(Of String)
            Dim S2 As New List(Of String)
            ' Distinct removes duplicates across all selected columns. Sizes are later turned into
            ' text with ToString, such as "11" or "10.5". Btn_Ok compares against CStr of each
            ' cell's size, so both sides use the same text form.
            FinalFormatList.AddRange(selectedColumnArray.Distinct)
            FinalIntFormatList.AddRange(selectedColumnIntArray.Distinct)

            For i = 0 To FinalFormatList.Count - 1 Step 1
                chkl_selectFontStyle.Items.Add(FinalFormatList(i).ToString)
            Next
            For i = 0 To FinalIntFormatList.Count - 1 Step 1
                chkl_Selectfontsize.Items.Add(FinalIntFormatList(i).ToString)
            Next

            ' ScreenUpdating and DisplayAlerts stay off after this method. Btn_Ok or Btn_Cancel
            ' turns them back on.
            ThisAddIn.Application.Range("A1:A1").Select()
            ThisAddIn.Application.ScreenUpdating = False
            ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception

        End Try
        EndProgressBar()
    End Sub
    Private Sub btn_SelectFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectFormat.Click
        Try
            ' Clearing both lists first keeps repeated clicks from adding the same formats twice.
            chkl_selectFontStyle.Items.Clear()
            chkl_Selectfontsize.Items.Clear()
            GetdifferentFontStyles()

            chkl_selectFontStyle.Enabled = True
            Label2.Enabled = True
            Label3.Enabled = True
            chkl_Selectfontsize.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chkl_selectColumns_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkl_selectColumns.SelectedIndexChanged
        Try
            btn_SelectFormat.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Switching away from new columns hides the sheet-name box and the fill-from-above option.
    ''' Fill-from-above is only read in that mode.
    ''' </summary>
    Private Sub rb_NewColumns_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_NewColumns.CheckedChanged
        If rb_NewColumns.Checked = True Then
            chk_FillFromAbove.Visible = True
            Exit Sub
        ElseIf rb_NewColumns.Checked = False Then
            txt_name.Visible = False
            chk_FillFromAbove.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Shows the name box and the sort options only while output goes to a new worksheet. Sorting
    ''' is applied only in that mode.
    ''' </summary>
    Private Sub rb_NewWorksheet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_NewWorksheet.CheckedChanged
        If rb_NewWorksheet.Checked = True Then
            txt_name.Visible = True
            lbl_WorksheetName.Visible = True
            chk_FillFromAbove.Visible = False
            grp_SortData.Visible = True
        ElseIf rb_NewWorksheet.Checked = False Then
            txt_name.Visible = False
            lbl_WorksheetName.Visible = False
            grp_SortData.Visible = False
        End If
    End Sub
    Private Sub rb_NewRows_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_NewRows.CheckedChanged
        If rb_NewRows.Checked = True Then
            txt_name.Visible = False
            lbl_WorksheetName.Visible = False
            chk_FillFromAbove.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Enables the direction choice and the sort-column combo only while sorting is requested.
    ''' </summary>
    Private Sub chk_Sort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Sort.CheckedChanged
        If chk_Sort.Checked = True Then
            rb_Ascending.Enabled = True
            rb_Descending.Enabled = True
            cb_selectColumns.Enabled = True
            lbl_basedOn.Enabled = True
        ElseIf chk_Sort.Checked = False Then
            rb_Ascending.Enabled = False
            rb_Descending.Enabled = False
            cb_selectColumns.Enabled = False
            lbl_basedOn.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The select-format button is disabled whenever no column is checked, because
    ''' GetdifferentFontStyles would only show a message.
    ''' </summary>
    Private Sub chk_selectAllcolumns_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_selectAllcolumns.CheckedChanged
        If chk_selectAllcolumns.Checked = True Then
            SelectAll(chkl_selectColumns)
            btn_SelectFormat.Enabled = True
        Else
            UnSelectAll(chkl_selectColumns)
            btn_SelectFormat.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Restores the Excel settings that GetdifferentFontStyles leaves switched off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Try
            Me.Close()
            ThisAddIn.Application.DisplayAlerts = True
            ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the active sheet, then works on the copy. In same-column mode all checked formats of
    ''' a field go to one output column. In different-column mode each format gets its own column
    ''' per field. Each matching cell is pasted through PasteInSelectedRange and then cleared.
    ''' Afterwards it deletes empty rows or columns, bolds header rows, sorts, and fills blanks from
    ''' above, depending on the options chosen. Both the normal path and the Catch path turn Excel
    ''' updating back on and close the form.
    ''' </summary>
    Private Sub Btn_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Try
            Dim selColumn As Byte = 1
            Dim lstFformat As New List(Of String)
            Dim LstFIntFormat As New List(Of Integer)
            Dim selectedFormat As New ArrayList
            Dim selectedIntFormat As New ArrayList
            Dim colValList As New ArrayList
            Dim ColValues As New ArrayList
            Dim Selfield As String = Nothing
            Dim Iter As Byte = 0
            ThisAddIn.Application.DisplayAlerts = False
            ThisAddIn.Application.ScreenUpdating = False
            ' Checked entries are gathered only while the list also has a highlighted item.
            ' Without one, the list counts as empty.
            If chkl_selectFontStyle.SelectedItems.Count > 0 Then
                Dim cntr As Integer = 1
                For cntr = 0 To chkl_selectFontStyle.Items.Count - 1 Step 1
                    If chkl_selectFontStyle.GetItemChecked(cntr) Then
                        selectedFormat.Add(chkl_selectFontStyle.Items(cntr).ToString)
                    End If
                Next
            End If
            If chkl_Selectfontsize.SelectedItems.Count > 0 Then
                Dim cntr As Integer = 1
                For cntr = 0 To chkl_Selectfontsize.Items.Count - 1 Step 1
                    If chkl_Selectfontsize.GetItemChecked(cntr) Then
                        selectedIntFormat.Add(chkl_Selectfontsize.Items(cntr).ToString)
                    End If
                Next
            End If
            If selectedFormat.Count = 0 And selectedIntFormat.Count = 0 Then
                MessageBox.Show("Select the font style or size to perform the task", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            StartPrB()
            ASNameOrig = ThisAddIn.Application.ActiveSheet.Name
            ' The copy is placed right after the original and becomes the active sheet. Every move
            ' below changes only the copy.
            ThisAddIn.Application.Sheets(ASNameOrig).Copy(After:=ThisAddIn.Application.Sheets(ASNameOrig))
            Try
                ThisAddIn.Application.ActiveSheet.Name = ASNameOrig & "_copy"
            Catch ex As Exception
                ' Used when the name is taken or rejected. Now.Second (0–59) is appended, the
                ' sheet's name shortened to fit Excel's 31 characters, and a second failure goes
                ' to the outer Catch.
                Dim suffix As String = "_copy" & Now.Second
                ThisAddIn.Application.ActiveSheet.Name = ASNameOrig.Substring(0, Math.Min(ASNameOrig.Length, 31 - suffix.Length)) & suffix
            End Try
            ASName = ThisAddIn.Application.ActiveSheet.name
            RowCount = ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            lastrow = RowCount + 2
            If rb_NewWorksheet.Checked = True Then
                ' The added sheet becomes active, so the naming below applies to it. If a name is
                ' rejected, the current second is appended and tried once more. A second failure
                ' goes to the outer Catch.
                ThisAddIn.Application.Sheets.Add(Before:=Type.Missing, After:=ThisAddIn.Application.Sheets(ASName), Count:=Type.Missing, Type:=Type.Missing)
                If txt_name.Text.ToString = NSheetName Then
                    Try
                        NewSheetName = NSheetName
                        ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                    Catch ex1 As Exception
                        NewSheetName = NSheetName & "_" & Now.Second
                        ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                    End Try
                Else
                    Try
                        NewSheetName = txt_name.Text.ToString
                        ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                    Catch ex2 As Exception
                        NewSheetName = txt_name.Text.ToString & "_" & Now.Second
                        ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                    End Try
                End If
                NewSheetLastRow = 2
            End If

            If chk_RetainFooter.Checked = True Then
                RowCount = RowCount - 1
                lastrow = RowCount + 2
            End If
            lastrow = lastrow + 1
            If rb_SameColumn.Checked = True Then
                For iter2 As Integer = 0 To selectedFields.Count - 1 Step 1
                    Selfield = selectedFields(iter2).ToString
                    For x As Integer = 1 To ColCnt Step 1
                        If Selfield = Convert.ToString(ThisAddIn.Application.Worksheets(ASName).cells(1, x).value) Then
                            colNum = x
                            Exit For
                        End If
                    Next
                    ' In new-columns mode the header goes at gCFAllFields.Count + Iter. With 5
                    ' fields, the second selected field "Amount" is written to column 7 as
                    ' "Amount_New".
                    Iter = iter2 + 1
                    If rb_NewColumns.Checked = True Then
                        Try
                            ThisAddIn.Application.Worksheets(ASName).cells(1, GlobalVariable1.gCFAllFields.Count + Iter) = Selfield & "_New"
                        Catch ex As Exception

                        End Try
                    ElseIf rb_NewRows.Checked = True Then
                        ' In new-rows mode the output stays in the source column. Its header label
                        ' goes two rows below lastrow, for example row 25 when lastrow is 23.
                        Iter = colNum
                        ThisAddIn.Application.Worksheets(ASName).Cells(lastrow + 2, Iter) = Selfield
                        ThisAddIn.Application.Worksheets(ASName).cells(lastrow + 2, Iter).font.bold = True
                    End If
                    If rb_NewWorksheet.Checked = True Then
                        ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, Iter) = Selfield
                        ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, Iter).font.bold = True
                    End If

                    Dim rng As Range
                    With ThisAddIn.Application.Worksheets(ASName).Select
                        ' Covers data rows 2 to RowCount of the field's column, so the header and
                        ' any dropped footer row are not moved.
                        rng = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(2, colNum), ThisAddIn.Application.Cells(RowCount, colNum))
                    End With
                    rng.Select()

                    Me.Close()
                    ' tempnum ends up one more than the sheet row of the current cell. The cell in
                    ' row 5 gets 6, so new-rows output for it lands at lastrow + 6.
                    Dim tempnum As Integer = 2
                    Dim iter2a As Integer = 0
                    Try
                        For Each citem As Range In rng
                            iter2a = iter2a + 1
                            tempnum = tempnum + 1
                            If iter2a = RowCount Then Exit For
                            ' ArrayList.Contains uses String equality, which is exact and
                            ' case-sensitive. Font size is compared as CStr text. A cell matching
                            ' both a style and a size is pasted once, because the style test comes
                            ' first. ClearContents removes the value but leaves the formatting.
                            If selectedFormat.Contains(citem.Font.FontStyle) Then
                                PasteInSelectedRange(citem, tempnum, Iter)
                                citem.ClearContents()
                            ElseIf selectedIntFormat.Contains(CStr(citem.Font.Size)) Then
                                PasteInSelectedRange(citem, tempnum, Iter)
                                citem.ClearContents()
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Next


            ElseIf rb_differentColumn.Checked = True Then
                Dim tempcnt3 As Integer
                AllFormats.AddRange(selectedFormat)
                AllFormats.AddRange(selectedIntFormat)
                For tempx1 = 0 To AllFormats.Count - 1 Step 1
                    Dim tempcol As Byte = 1
                    tempcol = ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Iter = Iter + (selectedFields.Count * tempx1) + tempx1
                    Dim selText As String = Nothing
                    selText = AllFormats(tempx1).ToString
                    For tempx = 0 To selectedFields.Count - 1 Step 1
                        Selfield = selectedFields(tempx).ToString
                        For x As Integer = 1 To colcount2 Step 1
                            If Selfield = Convert.ToString(ThisAddIn.Application.Worksheets(ASName).cells(1, x).value) Then
                                colNum = x
                                Exit For
                            End If
                        Next
                        selColumn = tempx + 1 + tempx1 + Iter
                        If rb_NewColumns.Checked = True Then
                            Try
                                ' The header names the field and the 1-based format number, for
                                ' example "Amount_New2" for the second checked format.
                                ThisAddIn.Application.Worksheets(ASName).cells(1, GlobalVariable1.gCFAllFields.Count + selColumn) = Selfield & "_New" & (tempx1 + 1)
                            Catch ex As Exception

                            End Try
                        ElseIf rb_NewRows.Checked = True Then
                            ' In new-rows mode the block for a format is shifted right from the
                            ' source column by the format index plus Iter.
                            selColumn = colNum + tempx1 + Iter
                            ThisAddIn.Application.Worksheets(ASName).Cells(lastrow + 2, selColumn) = Selfield & (tempx1 + 1)
                            ThisAddIn.Application.Worksheets(ASName).cells(lastrow + 2, selColumn).font.bold = True
                        End If
                        If rb_NewWorksheet.Checked = True Then
                            ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, selColumn) = Selfield & (tempx1 + 1)
                            ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, selColumn).font.bold = True
                        End If


                        Dim rng As Range
                        With ThisAddIn.Application.Worksheets(ASName).Select
                            rng = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(2, colNum), ThisAddIn.Application.Cells(RowCount, colNum))
                        End With
                        rng.Select()
                        Me.Close()
                        Dim tempnum As Integer = 2
                        Dim iter2a As Integer = 0
                        Try
                            For Each citem As Range In rng
                                iter2a = iter2a + 1
                                tempnum = tempnum + 1
                                If iter2a = RowCount Then Exit For
                                Try
                                    ' Here the comparison is `=` under Option Compare Text, so a
                                    ' style matches regardless of case. A size matches when its
                                    ' text equals the format text. An error on one cell skips only
                                    ' that cell.
                                    If citem.Font.FontStyle = selText Or CStr(citem.Font.Size) = selText Then
                                        PasteInSelectedRange(citem, tempnum, selColumn)
                                        citem.ClearContents()
                                    End If
                                Catch ex1 As Exception

                                End Try
                            Next
                        Catch ex As Exception

                        End Try
                    Next

                Next
                ThisAddIn.Application.Worksheets(ASName).Select()
                tempcnt3 = ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                ' Scans right to left, so deleting a column does not shift columns that have not
                ' been checked yet.
                For tempx As Integer = tempcnt3 To 1 Step -1
                    If ThisAddIn.Application.WorksheetFunction.CountA(ThisAddIn.Application.ActiveSheet.Columns(tempx)) = 0 Then
                        ThisAddIn.Application.ActiveSheet.Columns(tempx).entirecolumn.delete
                    End If
                Next
            End If


            If chk_DeleteEmptyRows.Checked = True Then
                DeleteAllEmptyRows()
            End If

            Dim tempChkVal As String = Nothing
            Dim CurRowRead As Integer = 1
            ' Removes every border in the active sheet's used range and bolds row 1, as the header
            ' row.
            ThisAddIn.Application.ActiveSheet.UsedRange.Select()
            For Each cb As Object In ThisAddIn.Application.Selection.Borders
                cb.LineStyle = XlLineStyle.xlLineStyleNone
            Next
            ThisAddIn.Application.ActiveSheet.Range("1:1").Font.Bold = True

            Dim ColNumTemp2 As Byte = 1
            Dim CurRowNum As Integer = 1
            Dim eveval As String = Nothing
            ' For each field, finds the last row in its column whose value equals the field name.
            ' That is the label written below the data, and its row is bolded. CurRowRead keeps
            ' the row found for the last field.
            If rb_NewRows.Checked = True Then
                ThisAddIn.Application.Worksheets(ASName).select()
                CurRowNum = ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For i As Integer = 0 To selectedFields.Count - 1 Step 1
                    tempChkVal = selectedFields(i).ToString
                    For j As Integer = 1 To CCount Step 1
                        If tempChkVal = Convert.ToString(ThisAddIn.Application.Worksheets(ASName).cells(1, j).value) Then
                            ColNumTemp2 = j
                            Exit For
                        End If
                    Next
                    ColNumTemp2 = ColNumTemp2
                    For i1 = 2 To CurRowNum Step 1
                        eveval = ThisAddIn.Application.Cells(i1, ColNumTemp2).Value()
                        If eveval = tempChkVal Then
                            CurRowRead = i1
                        End If
                    Next
                    ThisAddIn.Application.ActiveSheet.Range(CurRowRead & ":" & CurRowRead).Font.Bold = True
                Next
                ' Rows are checked bottom-up so deletions do not renumber rows still to be
                ' checked. CurRowRead was found before this deletion, so the insert below uses
                ' that earlier row number.
                If chk_DeleteEmptyRows.Checked = True Then
                    ThisAddIn.Application.ActiveSheet.Select()
                    For irow = CurRowNum To 1 Step -1
                        If ThisAddIn.Application.WorksheetFunction.CountA(ThisAddIn.Application.ActiveSheet.Rows(irow)) = 0 Then
                            ThisAddIn.Application.ActiveSheet.Rows(irow).entirerow.delete
                        End If
                    Next
                End If

                ' Inserts a row at the row above the found label, which pushes that row and
                ' everything below it down by one.
                ThisAddIn.Application.ActiveSheet.Range(CurRowRead - 1 & ":" & CurRowRead - 1).Select()
                ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlUp)
            End If

            If rb_NewWorksheet.Checked = True Then
                ThisAddIn.Application.Worksheets(NewSheetName).Select()
                ' On the new sheet the output starts at lastrow + row offset, which leaves a large
                ' gap under the header row. Deleting empty rows and then empty columns bottom-up
                ' and right-to-left closes that gap. For example, with lastrow 23, the cell from
                ' row 5 lands in row 29, and rows 2–28 are removed if they are empty.
                Dim tempcount As Integer = ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For iter2a As Integer = tempcount To 1 Step -1
                    If ThisAddIn.Application.WorksheetFunction.CountA(ThisAddIn.Application.Worksheets(NewSheetName).Rows(iter2a)) = 0 Then
                        ThisAddIn.Application.Worksheets(NewSheetName).Rows(iter2a).entirerow.delete
                    End If
                Next
                Dim tempcolcount As Integer = ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                For iter2b As Integer = tempcolcount To 1 Step -1
                    If ThisAddIn.Application.WorksheetFunction.CountA(ThisAddIn.Application.Worksheets(NewSheetName).Columns(iter2b)) = 0 Then
                        ThisAddIn.Application.Worksheets(NewSheetName).Columns(iter2b).entirecolumn.delete
                    End If
                Next
                If chk_Sort.Checked = True Then
                    OrderInAscendingOrDescending(NewSheetName)
                End If
                ThisAddIn.Application.Worksheets(NewSheetName).Range("A1:A1").Select()
            End If

            If rb_NewColumns.Checked = True Then
                ' For each column that received pastes, blanks from row 3 to the last used row,
                ' less the footer, are filled with a formula copying the cell above. The formulas
                ' are then replaced by their values. For example, values in rows 3 and 6 make rows
                ' 4 and 5 repeat row 3.
                If chk_FillFromAbove.Checked = True Then
                    Dim tempcoladd As New List(Of Integer)
                    tempcoladd.AddRange(colVal.Distinct)
                    Dim temprownum As Integer = ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    If chk_RetainFooter.Checked = True Then
                        temprownum = temprownum - 1
                    End If
                    Dim rngTemp As Excel.Range
                    For i1 As Integer = 0 To tempcoladd.Count - 1 Step 1
                        rngTemp = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(3, tempcoladd(i1)), ThisAddIn.Application.Cells(temprownum, tempcoladd(i1)))
                        rngTemp.Select()
                        ' SpecialCells raises an error when the range holds no blank cells. That
                        ' column is then skipped and the later columns are still filled.
                        Try
                            ThisAddIn.Application.Selection.SpecialCells(XlCellType.xlCellTypeBlanks).Select()
                        Catch ex1 As Exception
                            Continue For
                        End Try
                        ThisAddIn.Application.CutCopyMode = False
                        ThisAddIn.Application.Selection.Clear()
                        ' The R1C1 formula refers to the cell one row up in the same column.
                        ' Filled blanks in a run therefore chain back to the nearest value above
                        ' them.
                        ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                        With rngTemp
                            ' Assigning Value to itself turns the formulas into static values
                            ' before the next column is processed.
                            .Value = .Value
                        End With

                    Next

                End If
            End If


            ThisAddIn.Application.Worksheets(ASName).Range("A1:A1").Select()
            EndPrb()
            ThisAddIn.Application.DisplayAlerts = True
            ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
        Catch ex As Exception
            EndPrb()
            ThisAddIn.Application.DisplayAlerts = True
            ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Copies the cell through the clipboard, so formatting travels with the value, and pastes it
    ''' according to the chosen mode. New rows and new worksheet use row lastrow + Rownum and column
    ''' IterCount. New columns keep the source row and use column gCFAllFields.Count + IterCount.
    ''' Columns are autofitted after every paste. Errors are caught here and are not passed back to
    ''' the caller.
    ''' </summary>
    Private Sub PasteInSelectedRange(ByVal Rangeop As Excel.Range, ByVal Rownum As Integer, ByVal IterCount As Byte)
        Try
            Rangeop.Copy()
            Dim targetRow As Long = 1
            Dim colcount As Byte = 1
            If rb_NewRows.Checked = True Then
                targetRow = lastrow + Rownum
                ThisAddIn.Application.Worksheets(ASName).Cells(targetRow, IterCount).select()
                ThisAddIn.Application.Worksheets(ASName).Paste()
                ThisAddIn.Application.Worksheets(ASName).Columns.Autofit()
            ElseIf rb_NewColumns.Checked = True Then
                Dim SelValue As Integer = 1
                ' An address such as "$C$5" splits on "$" into "", "C" and "5", so element 2 gives
                ' row 5.
                SelValue = Split(Rangeop.Address, "$")(2)
                ThisAddIn.Application.Worksheets(ASName).cells(SelValue, GlobalVariable1.gCFAllFields.Count + IterCount).select()
                colVal.Add(GlobalVariable1.gCFAllFields.Count + IterCount)
                ThisAddIn.Application.Worksheets(ASName).Paste()
                ThisAddIn.Application.Worksheets(ASName).Columns.Autofit()
            ElseIf rb_NewWorksheet.Checked = True Then
                targetRow = lastrow + Rownum
                ThisAddIn.Application.Worksheets(NewSheetName).Select()
                ThisAddIn.Application.ActiveSheet.Cells(targetRow, IterCount).select()
                ThisAddIn.Application.ActiveSheet.Paste()
                ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                ' After each paste on the new worksheet, borders are removed from its used range
                ' and row 1 is bolded again.
                ThisAddIn.Application.ActiveSheet.UsedRange.Select()
                For Each cb As Object In ThisAddIn.Application.Selection.Borders
                    cb.LineStyle = XlLineStyle.xlLineStyleNone
                Next
                ThisAddIn.Application.ActiveSheet.Range("1:1").Font.Bold = True

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works on the copied sheet from lastrow up to row 1 and deletes rows that CountA reports as
    ''' empty. Going bottom-up keeps unvisited row numbers stable. Rows past lastrow, where new-rows
    ''' output starts, are not scanned.
    ''' </summary>
    Private Sub DeleteAllEmptyRows()
        Try
            ThisAddIn.Application.Worksheets(ASName).Select()
            Dim TempLastRow As Long = lastrow
            For irow As Long = TempLastRow To 1 Step -1
                If ThisAddIn.Application.WorksheetFunction.CountA(ThisAddIn.Application.ActiveSheet.Rows(irow)) = 0 Then
                    ThisAddIn.Application.ActiveSheet.Rows(irow).entirerow.delete
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Finds every header in row 1 that matches the chosen sort column. For each match it sorts the
    ''' block from A1 to the last used column and lastrow, with row 1 kept as the header. The two
    ''' branches differ only in sort order and in the key range starting at row 1 or row 2. When a
    ''' footer is kept, lastrow is lowered by 2 on the first pass. It stays lowered for later passes
    ''' and for any later reader.
    ''' </summary>
    Private Sub OrderInAscendingOrDescending(ByVal SheetName As String)
        Try
            If rb_Ascending.Checked = True Then
                Dim intFldIndex As New List(Of Integer)
                ThisAddIn.Application.Worksheets(SheetName).Select()
                Dim selCol As String = 1
                selCol = cb_selectColumns.SelectedItem.ToString
                Dim CellColumnNum As Integer = 0
                CellColumnNum = ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim cellval As String = Nothing
                For i = 1 To CellColumnNum Step 1
                    ' An empty header cell inside the used range makes .ToString throw. The outer
                    ' Catch absorbs the error, and no sort is applied.
                    cellval = ThisAddIn.Application.ActiveSheet.cells(1, i).value.ToString
                    ' The match is ordinal, so Option Compare Text does not apply here. A header
                    ' matches when it is the chosen name, alone or followed by a number, so
                    ' "Amount" picks up "Amount1" and "Amount2" but not "NetAmount". Each match is
                    ' applied as its own sort, and the last one applied decides the final order.
                    If cellval.StartsWith(selCol, StringComparison.Ordinal) AndAlso (cellval.Length = selCol.Length OrElse IsNumeric(cellval.Substring(selCol.Length))) Then
                        intFldIndex.Add(i)
                    End If
                Next

                For x As Integer = 0 To intFldIndex.Count Step 1
                    Dim rng As Excel.Range
                    Dim CellColumnNum1 As Byte = 1
                    CellColumnNum1 = ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim cellval1 As String = Nothing
                    ThisAddIn.Application.Worksheets(SheetName).Select()
                    If chk_RetainFooter.Checked = True AndAlso x = 0 Then
                        lastrow = lastrow - 2
                        rng = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(1, intFldIndex(x)), ThisAddIn.Application.Cells(lastrow, intFldIndex(x)))
                    Else
                        rng = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(1, intFldIndex(x)), ThisAddIn.Application.Cells(lastrow, intFldIndex(x)))
                    End If
                    rng.Select()
                    Dim strSortItem As String = Nothing
                    ' Takes the column letter of the last used column from its address: "$F$1"
                    ' gives "F". With lastrow 30, the block "A1:F30" becomes the selection that
                    ' SetRange sorts.
                    strSortItem = Split(CStr((ThisAddIn.Application.Cells(1, CellColumnNum1)).Address), "$")(1)
                    strSortItem = strSortItem & lastrow
                    ThisAddIn.Application.Range("A1:" & strSortItem).Select()
                    Dim colName As String = Split(CStr(rng.Address), "$")(1)
                    ' Old sort fields are cleared first, so each pass sorts by its single key
                    ' column only.
                    ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort.SortFields.Clear()
                    With ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort.SortFields
                        .Add(Key:=ThisAddIn.Application.Range(colName & "2:" & colName & lastrow), SortOn:=XlSortOn.xlSortOnValues, _
                                Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    End With
                    With ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort
                        .SetRange(ThisAddIn.Application.Selection)
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                Next
            ElseIf rb_Descending.Checked = True Then
                Dim intFldIndex As New List(Of Integer)
                ThisAddIn.Application.Worksheets(SheetName).Select()
                Dim selCol As String = 1
                selCol = cb_selectColumns.SelectedItem.ToString
                Dim CellColumnNum As Integer = 0
                CellColumnNum = ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim cellval As String = Nothing
                For i = 1 To CellColumnNum Step 1
                    cellval = ThisAddIn.Application.ActiveSheet.cells(1, i).value.ToString
                    If cellval.StartsWith(selCol, StringComparison.Ordinal) AndAlso (cellval.Length = selCol.Length OrElse IsNumeric(cellval.Substring(selCol.Length))) Then
                        intFldIndex.Add(i)
                    End If
                Next

                For x As Integer = 0 To intFldIndex.Count Step 1
                    Dim rng As Excel.Range
                    Dim CellColumnNum1 As Byte = 1
                    CellColumnNum1 = ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim cellval1 As String = Nothing
                    ThisAddIn.Application.Worksheets(SheetName).Select()
                    Dim rng1 As Excel.Range
                    If chk_RetainFooter.Checked = True AndAlso x = 0 Then
                        lastrow = lastrow - 2
                        rng = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(2, intFldIndex(x)), ThisAddIn.Application.Cells(lastrow, intFldIndex(x)))
                        rng1 = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(2, intFldIndex(x)), ThisAddIn.Application.Cells(lastrow, CellColumnNum1))
                    Else
                        rng = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(2, intFldIndex(x)), ThisAddIn.Application.Cells(lastrow, intFldIndex(x)))
                        rng1 = ThisAddIn.Application.Range(ThisAddIn.Application.Cells(2, intFldIndex(x)), ThisAddIn.Application.Cells(lastrow, CellColumnNum1))
                    End If
                    rng.Select()
                    Dim strSortItem As String = Nothing
                    strSortItem = Split(CStr((ThisAddIn.Application.Cells(1, CellColumnNum1)).Address), "$")(1)
                    strSortItem = strSortItem & lastrow
                    ThisAddIn.Application.Range("A1:" & strSortItem).Select()
                    Dim colName As String = Split(CStr(rng.Address), "$")(1)
                    ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort.SortFields.Clear()

                    With ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort.SortFields
                        .Add(Key:=ThisAddIn.Application.Range(colName & "2:" & colName & lastrow), SortOn:=XlSortOn.xlSortOnValues, _
                                Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End With
                    With ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort
                        .SetRange(ThisAddIn.Application.Selection)
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the harmonise form modally. Then it sets row 1 of the active sheet to General number
    ''' format. It reloads the global variables and refills both column lists, so they reflect any
    ''' headers that form changed.
    ''' </summary>
    Private Sub btn_HarmoniseSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_HarmoniseSheet.Click
        Try
            Dim Frm As New Frm_HarmoniseWorksheet
            Frm.ShowDialog()

            ThisAddIn.Application.DisplayAlerts = False
            ThisAddIn.Application.ScreenUpdating = False
            ThisAddIn.Application.ActiveSheet.Range("1:1").Select()
            ThisAddIn.Application.Selection.Numberformat = "General"
            ThisAddIn.Application.ActiveSheet.Range("A1:A1").Select()
            ThisAddIn.Application.DisplayAlerts = True
            ThisAddIn.Application.ScreenUpdating = True
            GlobalVariable1.LoadGlobalVariables()
            chkl_selectColumns.Items.Clear()
            AddGroupByFieldsPre(chkl_selectColumns)
            chk_selectAllcolumns.Checked = True
            cb_selectColumns.Items.Clear()
            For i As Integer = 0 To gCFAllFields.Count - 1 Step 1
                cb_selectColumns.Items.Add(gCFAllFields(i))
            Next
            cb_selectColumns.SelectedIndex = 0
            Try
                chkl_selectColumns.SetSelected(0, True)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the help topic that matches whichever state flag is set, falling back to the general
    ''' help file.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If obriVo_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Segregate_Cells.html")
        ElseIf obriVo_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SegregateCells.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SegregateCells.html")
        End If
    End Sub
    Private Sub chk_RetainFooter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_RetainFooter.CheckedChanged
        Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Using disposes the tip dialog once it is closed.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using Frm As New Frm_TipOftheDay
            Frm.ShowDialog()
        End Using
    End Sub
End Class
