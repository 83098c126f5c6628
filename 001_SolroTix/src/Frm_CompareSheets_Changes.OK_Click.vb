' Handles the OK button of a form that compares a primary and a secondary worksheet and writes the
' differences to a new sheet. The click first checks that both column lists hold the same names
' and that workbooks, sheets, a highlight mode, colours and index fields are all chosen. It then
' builds a Jet SQL join on the checked index fields, keeps only rows where some checked non-index
' field differs, and loads the result into a new sheet. On that sheet it colours or comments the
' differing cells, closes the form, and can append the rows found in only one sheet. State is
' shared through form-level fields such as the gRe* strings, Pri_SelFieldOrder, Sec_SelFieldOrder,
' s, objExcel and GlobalVariable1.
Option Compare Text
Imports WINCER_TAB.CustomTabControl
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Web
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Frm_CompareSheets_Changes
    Inherits System.Windows.Forms.Form

    Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Runs before any validation, so it happens even when the click later exits early.
        GlobalVariable1.EmptyGlobalVariables()
        Dim ColumnsName As String = Nothing
        Dim ConditionColumnName As String = Nothing
        ' Default name for the result sheet; ListOfSheetNames turns it into the name actually
        ' given to the new sheet.
        Dim gReturnSheet As String = "Compare Changes"
        Dim gIndexFieldArray As New ArrayList

        ' Later set to the row count of the result region, header row included; the added/deleted
        ' section is placed a few rows below that.
        Dim gIndexFldCnt As Integer = 0
        Try
            Dim PrimarySheetCol As New ArrayList
            Dim SecondarySheetCol As New ArrayList

            ' Clb_IndexField holds the primary sheet's columns and Clb_DisplayFields the secondary
            ' sheet's. Both lists must have the same count, and every primary name must appear in
            ' the secondary list. ArrayList.Contains uses Equals, so this test is case-sensitive
            ' even under Option Compare Text: "Amount" and "amount" fail. Any exception in this
            ' block is swallowed and the click carries on.
            If Clb_IndexField.Items.Count <> Clb_DisplayFields.Items.Count Then
                MessageBox.Show("Primary & Secondary sheet column should be matched.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            For i As Integer = 0 To Me.Clb_IndexField.Items.Count - 1 '/////////Primary Column index checklist
                PrimarySheetCol.Add(Clb_IndexField.Items(i).ToString)
            Next
            For j As Integer = 0 To Me.Clb_DisplayFields.Items.Count - 1
                SecondarySheetCol.Add(Clb_DisplayFields.Items(j).ToString)
            Next
            ' This only tests that primary names are contained in the secondary list. With equal
            ' counts, {A, A, B} against {A, B, B} passes.
            For p = 0 To PrimarySheetCol.Count - 1
                If Not SecondarySheetCol.Contains(PrimarySheetCol(p).ToString) Then
                    MessageBox.Show("Primary & Secondary sheet column should be matched.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
        ' All remaining work runs only in new-sheet mode. Without it, the click ends after the
        ' column check and the form stays open.
        If RB_DisplayNewSheet.Checked = True Then
            Try
                ErrorProvider1.Clear()
                ' The workbook checks set DialogResult to None so the form stays open. The sheet
                ' checks below only flag the control and return.
                If ComboWorkBookName1.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(ComboWorkBookName1, "Select Primary Workbook Name")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                If ComboWorkBookName2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(ComboWorkBookName2, "Select Secondary Workbook Name")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                If ComboSheetName1.SelectedItem Is Nothing Then
                    ErrorProvider1.SetError(Me.ComboSheetName1, "Select any worksheet to perform this task")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                If ComboSheetName2.SelectedItem Is Nothing Then
                    ErrorProvider1.SetError(Me.ComboSheetName2, "Select any worksheet to perform this task")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                ' At least one of changed-highlight, unchanged-highlight or add-comments must be
                ' on. If none is on, the message depends on whether only the extract-list option
                ' was ticked.
                If Chk_ChangedHighlight.Checked = True Or Chk_UnChangedHighlight.Checked = True Or Chk_AddComments.Checked = True Then
                Else
                    If Chk_ChangedHighlight.Checked = False And Chk_UnChangedHighlight.Checked = False And Chk_ExtractListOfChanges.Checked = True Then
                        MessageBox.Show("Please select on identify Changes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    Else
                        MessageBox.Show("Please select a mode to Identify Changes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If

                End If
                ' The chosen radio sets the Excel ColorIndex used later to fill differing cells.
                ' If no radio is checked, the click stops.
                Dim AdvColorCode As Integer
                If RadioGreen.Checked Or RadioBlue.Checked Or RadioYellow.Checked Or RadioRed.Checked Then
                    If RadioGreen.Checked = True Then
                        AdvColorCode = 4
                    ElseIf RadioBlue.Checked = True Then
                        AdvColorCode = 41
                    ElseIf RadioRed.Checked = True Then
                        AdvColorCode = 3
                    ElseIf RadioYellow.Checked = True Then
                        AdvColorCode = 6
                    End If
                Else
                    MessageBox.Show("Please select one option to display changes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                ' A second colour group must also have one choice, or the click stops.
                Dim AdvColorCodeGreen_New As Integer
                If Radio1.Checked Or Radio2.Checked Or Radio3.Checked Or Radio4.Checked Then
                    If Radio1.Checked = True Then
                        AdvColorCodeGreen_New = 7
                    ElseIf Radio2.Checked = True Then
                        AdvColorCodeGreen_New = 22
                    ElseIf Radio3.Checked = True Then
                        AdvColorCodeGreen_New = 28
                    ElseIf Radio4.Checked = True Then
                        AdvColorCodeGreen_New = 47
                    End If
                Else
                    MessageBox.Show("Please select any color option to proceed", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                '*************************************Start of LARGE script**************************************************************************
                Dim cmbSheet1 As String = ComboSheetName1.SelectedItem
                Dim cmbSheet2 As String = ComboSheetName2.SelectedItem

                ' The same sheet name is rejected only when the workbook text also matches. Option
                ' Compare Text makes both tests case-insensitive, so "Sheet1" and "SHEET1" count
                ' as the same.
                If cmbSheet1 = cmbSheet2 Then
                    If ComboWorkBookName1.Text = ComboWorkBookName2.Text Then
                        ErrorProvider1.SetError(Me.ComboSheetName2, "Both Selected sheet are same")
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                End If
                ' Every selected primary field must appear, compared through LCase, among the
                ' selected secondary fields. The first missing name is reported and the click
                ' stops. Exceptions here are swallowed.
                Try
                    Dim flg As Boolean = True
                    For i = 0 To Pri_SelFieldOrder.Count - 1
                        Dim cnt As Boolean = False
                        For j = 0 To Sec_SelFieldOrder.Count - 1
                            If LCase(Pri_SelFieldOrder(i)) = LCase(Sec_SelFieldOrder(j)) Then
                                cnt = True
                                Exit For
                            Else
                                cnt = False
                            End If
                        Next

                        If cnt = True Then
                        Else
                            flg = False
                            MessageBox.Show("""" & Pri_SelFieldOrder(i).ToString & """" & " : selected primary column is not available in secondary sheet. ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    Next
                Catch ex As Exception
                End Try

                Try
                    ' Collects the checked index names and appends them to the form-level
                    ' gReFirstFld in bracketed, comma-separated form. For example, ID and Code
                    ' give "[ID],[Code]" after the trailing comma is trimmed.
                    For i As Integer = 0 To Me.Clb_IndexField.Items.Count - 1 '/////////Primary Column index checklist

                        If Clb_IndexField.GetItemChecked(i) Then '/////////Checking the Selection of that Columns
                            gIndexFieldArray.Add(Clb_IndexField.Items(i).ToString)
                            gReFirstFld = gReFirstFld + "[" + Clb_IndexField.Items(i).ToString + "],"
                        End If
                    Next
                    ' At least one index field is needed to join the two sheets.
                    If gIndexFieldArray.Count = 0 Then
                        ErrorProvider1.SetError(Clb_IndexField, "Please select the index field.")
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    'Check whether all the field is selected as Index Field if yes raise a message
                    gReFirstFld = gReFirstFld.TrimEnd(CChar(","))
                    ' Checking every field leaves no column to compare, so the selection is
                    ' refused.
                    If gIndexFieldArray.Count = (Clb_IndexField.Items.Count) Then
                        ErrorProvider1.SetError(Clb_IndexField, "Cannot select all the fields as Index Field.")
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    For j As Integer = 0 To Me.Clb_DisplayFields.Items.Count - 1
                        If Clb_DisplayFields.GetItemChecked(j) Then
                            ' Builds a comma list of checked display names. The Substring below
                            ' drops the last comma: "Name,Amount," becomes "Name,Amount". If this
                            ' string is empty, Substring(0, -1) throws and the outer catch skips
                            ' gReMaxVal and gReSecFld.
                            gReIncrVal = gReIncrVal + Clb_DisplayFields.Items(j).ToString + ","
                        End If
                    Next
                    gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                    For i As Integer = 0 To Me.Clb_IndexField.Items.Count - 1 '/////////Primary Column index checklist
                        If Clb_IndexField.GetItemChecked(i) Then
                            ' Each checked index field adds " Count(isnull([X]))>1 And". The
                            ' Substring below removes the final four characters, " And", inside
                            ' its own Try.
                            gReMaxVal = gReMaxVal + " Count(isnull([" + Clb_IndexField.Items(i).ToString + "]))>1 And"
                        End If
                    Next
                    Try
                        gReMaxVal = gReMaxVal.Substring(0, gReMaxVal.Length - 4)
                    Catch ex As Exception
                    End Try
                    Dim Fld() As String
                    ' gReSecFld takes the first bracketed index name. "[ID],[Code]" gives "[ID]".
                    Fld = gReFirstFld.Split(",")
                    gReSecFld = Fld.ElementAt(0)
                Catch ex As Exception
                End Try

                ' A non-zero result from GetDuplicateIndexField_Cnt for the chosen index fields
                ' flags the list and stops the click.
                If GetDuplicateIndexField_Cnt(gIndexFieldArray) = 0 Then
                Else
                    ErrorProvider1.SetError(Clb_IndexField, "Selected Index Field having duplicates, Please Select Multiple Index to compare.")
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                Try
                    ' Only the string value "True" triggers these calls. Errors from them are
                    ' ignored.
                    If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                        GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                        GlobalVariable1.Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                ' Converts the sheet name into a Jet table name. Names with a space, a leading
                ' digit or symbol, or punctuation inside are quoted: "My Data" becomes 'My Data$',
                ' while "Sheet1" becomes Sheet1$. The result is then wrapped in brackets in the
                ' query.
                If cmbSheet1.Contains(" ") Then
                    cmbSheet1 = "'" + cmbSheet1 + "$'"
                ElseIf cmbSheet1.StartsWith("0") Or cmbSheet1.StartsWith("1") Or cmbSheet1.StartsWith("2") Or cmbSheet1.StartsWith("3") Or cmbSheet1.StartsWith("4") Or cmbSheet1.StartsWith("5") Or cmbSheet1.StartsWith("6") Or cmbSheet1.StartsWith("7") Or cmbSheet1.StartsWith("8") Or cmbSheet1.StartsWith("9") Then
                    cmbSheet1 = "'" + cmbSheet1 + "$'"
                ElseIf cmbSheet1.StartsWith("@") Or cmbSheet1.StartsWith("!") Or cmbSheet1.StartsWith("#") Or cmbSheet1.StartsWith("$") Or cmbSheet1.StartsWith("%") Or cmbSheet1.StartsWith("^") Or cmbSheet1.StartsWith("&") Or cmbSheet1.StartsWith("*") Or cmbSheet1.StartsWith("`") Then
                    cmbSheet1 = "'" + cmbSheet1 + "$'"
                ElseIf cmbSheet1.Contains("-") Or cmbSheet1.Contains(".") Or cmbSheet1.Contains(",") Or cmbSheet1.Contains("@") Or cmbSheet1.Contains("!") Or cmbSheet1.Contains("#") Or cmbSheet1.Contains("$") Or cmbSheet1.Contains("%") Or cmbSheet1.Contains("^") Or cmbSheet1.Contains("&") Or cmbSheet1.Contains("*") Or cmbSheet1.Contains("`") Then
                    cmbSheet1 = "'" + cmbSheet1 + "$'"
                Else
                    cmbSheet1 = cmbSheet1 & "$"
                End If
                ' Screen updating is switched back on in both the normal path and the catch path
                ' further down.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                If cmbSheet2.Contains(" ") Then
                    cmbSheet2 = "'" + cmbSheet2 + "$'"
                ElseIf cmbSheet2.StartsWith("0") Or cmbSheet2.StartsWith("1") Or cmbSheet2.StartsWith("2") Or cmbSheet2.StartsWith("3") Or cmbSheet2.StartsWith("4") Or cmbSheet2.StartsWith("5") Or cmbSheet2.StartsWith("6") Or cmbSheet2.StartsWith("7") Or cmbSheet2.StartsWith("8") Or cmbSheet2.StartsWith("9") Then
                    cmbSheet2 = "'" + cmbSheet2 + "$'"
                ElseIf cmbSheet2.StartsWith("@") Or cmbSheet2.StartsWith("!") Or cmbSheet2.StartsWith("#") Or cmbSheet2.StartsWith("$") Or cmbSheet2.StartsWith("%") Or cmbSheet2.StartsWith("^") Or cmbSheet2.StartsWith("&") Or cmbSheet2.StartsWith("*") Or cmbSheet2.StartsWith("`") Then
                    cmbSheet2 = "'" + cmbSheet2 + "$'"
                ElseIf cmbSheet2.Contains("-") Or cmbSheet2.Contains(".") Or cmbSheet2.Contains(",") Or cmbSheet2.Contains("@") Or cmbSheet2.Contains("!") Or cmbSheet2.Contains("#") Or cmbSheet2.Contains("$") Or cmbSheet2.Contains("%") Or cmbSheet2.Contains("^") Or cmbSheet2.Contains("&") Or cmbSheet2.Contains("*") Or cmbSheet2.Contains("`") Then
                    cmbSheet2 = "'" + cmbSheet2 + "$'"
                Else
                    cmbSheet2 = cmbSheet2 & "$"
                End If
                GlobalVariable1.EndProgressBar()
                GlobalVariable1.STartProgressBar()
                Try
                    For i As Integer = 0 To Pri_SelFieldOrder.Count - 1
                        ColumnsName = ColumnsName & "[" & Pri_SelFieldOrder(i).ToString & "],"
                    Next

                    ColumnsName = ColumnsName.TrimEnd(CChar(","))
                Catch ex As Exception

                End Try
                ' With index ID and display fields ID, Name and Amount, this yields: select * FROM
                ' [Sheet1$] as a, [Sheet2$] as b where a.[ID]=b.[ID] and ( a.[Name] <> b.[Name] or
                ' a.[Amount] <> b.[Amount] ). Index fields are skipped inside the parentheses.
                Dim cmd As String = "select * FROM [" & cmbSheet1 & "] as a, [" & cmbSheet2 & "] as b " & "where "
                Dim cmp As String = Nothing
                For p As Integer = 0 To gIndexFieldArray.Count - 1
                    cmp = cmp & " a.[" & gIndexFieldArray(p).ToString & "]=b.[" & gIndexFieldArray(p).ToString & "] and "
                Next
                cmp = cmp + "("

                For j As Integer = 0 To Me.Clb_DisplayFields.Items.Count - 1


                    If Clb_DisplayFields.GetItemChecked(j) Then    '/////////Checking the Selection of that Columns
                        If gIndexFieldArray.Contains(Clb_DisplayFields.Items(j).ToString) Then
                        Else
                            cmp = cmp + " a.[" + Clb_DisplayFields.Items(j).ToString + "] <> b.[" + Clb_DisplayFields.Items(j).ToString + "] or"
                        End If
                    End If
                Next j
                ' TrimEnd removes every trailing 'o' or 'r' character, which strips the last " or"
                ' up to the closing bracket of the field. If no non-index field is checked, the
                ' query ends with an empty "()".
                cmp = cmp.TrimEnd(CChar("o"), CChar("r"))
                cmd = cmd & cmp & ")"
                GFName = "Changes"
                Dim objRecordset As ADODB.Recordset = GetContentFromDB123Jet(s, cmd)

                ' The new sheet is added to objExcel's active workbook after
                ' objWorkBook.Sheets(AVSheet) and becomes the active sheet. That is why every
                ' later step works on ActiveSheet.
                Dim IsNewSheetCreated As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                Try
                    gReturnSheet = ListOfSheetNames(gReturnSheet)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = gReturnSheet
                Catch ex As Exception
                    ' If renaming fails, the name is asked for again from the name just returned
                    ' and tried once more.
                    gReturnSheet = ListOfSheetNames(gReturnSheet)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = gReturnSheet
                End Try
                GlobalVariable1.NewSheet(objRecordset)
                Dim RV_sheet As Object = Nothing
                Dim RV_sheet1 As Object = Nothing
                Try
                    ' Both variables point to the same active sheet, so the second pair of counts
                    ' equals the first.
                    RV_sheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
                    RV_sheet1 = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                Dim numOfRows As Integer = 0
                Dim numOfColumns As Integer = 0
                Dim numOfRows1 As Integer = 0
                Dim numOfColumns1 As Integer = 0
                Try
                    ' CurrentRegion from A1 spans the contiguous block, so the row count includes
                    ' the header row.
                    numOfRows = RV_sheet.Cells(1, 1).CurrentRegion.Rows.Count

                    numOfColumns = RV_sheet1.Cells(1, 1).CurrentRegion.Columns.Count


                Catch ex As Exception
                End Try
                Try

                    numOfRows1 = RV_sheet1.Cells(1, 1).CurrentRegion.Rows.Count
                    numOfColumns1 = RV_sheet1.Cells(1, 1).CurrentRegion.Columns.Count
                Catch ex As Exception
                End Try

                gIndexFldCnt = numOfRows
                If Chk_ChangedHighlight.Checked = True Then
                    ' Assumes a header in row 1 and, from row 2, the N primary columns followed by
                    ' their N secondary counterparts, where N is Pri_SelFieldOrder.Count. With N =
                    ' 3, cell (5, 2) is compared with cell (5, 5) after Trim and LCase. Both cells
                    ' of a differing pair get the chosen colour.
                    For i As Integer = 2 To numOfRows

                        For j As Integer = 1 To Pri_SelFieldOrder.Count
                            If Trim(LCase(RV_sheet.Cells(i, j).Value)) <> Trim(LCase(RV_sheet.Cells(i, Pri_SelFieldOrder.Count + j).Value)) Then

                                RV_sheet.Cells(i, j).Interior.ColorIndex = AdvColorCode
                                RV_sheet.cells(i, Pri_SelFieldOrder.Count + j).Interior.ColorIndex = AdvColorCode

                            End If
                        Next
                    Next

                End If


                ' Uses the same pairing as the highlight loop, but only the primary-side cell gets
                ' a comment. The comment holds the secondary-side value as the previous value.
                If Chk_AddComments.Checked = True Then
                    For i As Integer = 2 To numOfRows
                        For j As Integer = 1 To Pri_SelFieldOrder.Count

                            If Trim(LCase(RV_sheet.Cells(i, j).Value)) <> Trim(LCase(RV_sheet.Cells(i, Pri_SelFieldOrder.Count + j).Value)) Then


                                Dim c1 As Microsoft.Office.Interop.Excel.Range = CType(RV_sheet.Cells(i, j), Microsoft.Office.Interop.Excel.Range)

                                ' make sure that the cell has a comment and that the comment is not showing
                                If c1.Comment Is Nothing Then
                                    ' An existing comment is reused and its text overwritten, so
                                    ' running the step twice leaves a single comment per cell.
                                    c1.AddComment()

                                End If


                                c1.Comment.Visible = False

                                c1.Comment.Text("Previous Value : " & RV_sheet.Cells(i, Pri_SelFieldOrder.Count + j).Value)
                            End If
                        Next
                    Next


                Else
                End If
                Globals.ThisAddIn.Application.ActiveSheet.Columns.autofit
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                GlobalVariable1.EndProgressBar()
                ' The form closes here, but the method keeps running against the active sheet.
                Close()
                GlobalVariable1.EnableDisableMenuAfterExcelView()
                Try
                    ' Resizes each comment box to its text, bolds the header row, and freezes
                    ' panes by selecting row 2. Any error in these steps is ignored.
                    For Each shcomment As Excel.Comment In Globals.ThisAddIn.Application.ActiveSheet.Comments
                        With shcomment
                            shcomment.Shape.TextFrame.AutoSize = True
                        End With
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Select()

                Catch ex As Exception

                End Try
            Catch ex As Exception
                ' Catches any failure in the comparison: restores Excel state, shows
                ' WINCER_Err_Msg and closes the form. Execution then continues into the
                ' added/deleted section below.
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Close()
            End Try
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Try
                ' Leaves a gap below the results. With 11 result rows, including the header,
                ' sections start at row 16.
                Dim sheetsRowCount As Integer = gIndexFldCnt + 4
                If Me.Chk_ExtractAddedRows.Checked = True Or Chk_ExtractDeletedRows.Checked = True Then
                    Dim columnsMatched As Boolean = True
                    ' Finding added and deleted rows needs the same column count and the same
                    ' names in the same positions, compared through LCase. Otherwise a bold notice
                    ' is written and both extracts are skipped.
                    If Pri_SelFieldOrder.Count = Sec_SelFieldOrder.Count Then
                        For i As Integer = 0 To Pri_SelFieldOrder.Count - 1

                            If Not LCase(Pri_SelFieldOrder(i)) = LCase(Sec_SelFieldOrder(i)) Then
                                Globals.ThisAddIn.Application.ActiveSheet.cells(sheetsRowCount + 1, 1) = "Columns are not matched to find the added & deleted Rows"
                                Globals.ThisAddIn.Application.ActiveSheet.cells(sheetsRowCount + 1, 1).EntireRow.font.bold = True
                                columnsMatched = False
                                Exit For
                            End If
                        Next
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(sheetsRowCount + 1, 1) = "Columns are not matched to find the added & deleted Rows"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(sheetsRowCount + 1, 1).EntireRow.font.bold = True
                        columnsMatched = False
                    End If

                    If columnsMatched Then
                        Dim numOfRowsdisplay As Integer = 0

                        If Chk_ExtractAddedRows.Checked = True Then
                            Dim PriCol As String = Nothing
                            ' Section title goes at sheetsRowCount + 1 and the extracted rows
                            ' start one row lower.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(sheetsRowCount + 1, 1) = "1." & vbTab & "Extract Rows which are available in primary & not available in secondary sheet"
                            Globals.ThisAddIn.Application.ActiveSheet.cells(sheetsRowCount + 1, 1).EntireRow.font.bold = True
                            For i As Integer = 0 To Pri_SelFieldOrder.Count - 1
                                PriCol = PriCol & "pf.[" & Pri_SelFieldOrder(i) & "],"
                            Next
                            Dim cri As String = Nothing
                            For j As Integer = 0 To gIndexFieldArray.Count - 1


                                ' Each index field adds a clause such as pf.[ID] Not IN (SELECT
                                ' sf.[ID] FROM [Sheet2$] As sf Where pf.[ID] = sf.[ID]). Clauses
                                ' are joined by And, so a row is listed only when every index
                                ' value is absent from the other sheet. Unlike the main query, the
                                ' sheet name is used as selected with only $ appended.
                                cri = cri & " pf.[" + gIndexFieldArray(j).ToString + "] Not IN (SELECT sf.[" & gIndexFieldArray(j) & "] FROM [" & ComboSheetName2.SelectedItem.ToString & "$] As sf Where pf.[" & gIndexFieldArray(j).ToString & "] = sf.[" & gIndexFieldArray(j).ToString & "]) And "

                            Next
                            Dim File1 As String = Nothing
                            PriCol = PriCol.TrimEnd(",")
                            ' Each TrimEnd strips all trailing copies of one character. Applied in
                            ' sequence, they remove the final " And ".
                            cri = cri.TrimEnd(CChar(" "))
                            cri = cri.TrimEnd(CChar("d"))
                            cri = cri.TrimEnd(CChar("n"))
                            cri = cri.TrimEnd(CChar("A"))
                            cri = cri.TrimEnd(CChar(" "))
                            File1 = "Select " + PriCol + " from [" + ComboSheetName1.SelectedItem.ToString + "$] As pf where " + cri + ""


                            Dim rs2 As New ADODB.Recordset
                            rs2 = GetContentFromDB123Jet(s, File1)
                            ' The record count sets how far down the deleted-rows section is
                            ' placed.
                            numOfRowsdisplay = rs2.RecordCount
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(sheetsRowCount + 2, 1).CopyFromRecordset(rs2)
                        End If

                        'deleted
                        If Chk_ExtractDeletedRows.Checked = True Then


                            Dim PriTableCol As String = Nothing
                            ' If the added section did not run, numOfRowsdisplay is 0. With
                            ' sheetsRowCount 15 and 3 added rows, this title lands at row 22 and
                            ' its data at row 23.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(sheetsRowCount + numOfRowsdisplay + 4, 1) = "2." & vbTab & "Extract Rows which are available in secondary & not available in primary sheet"
                            Globals.ThisAddIn.Application.ActiveSheet.cells(sheetsRowCount + numOfRowsdisplay + 4, 1).EntireRow.font.bold = True
                            For i As Integer = 0 To Sec_SelFieldOrder.Count - 1
                                PriTableCol = PriTableCol & "pf.[" & Sec_SelFieldOrder(i) & "],"
                            Next
                            Dim criSecTable As String = Nothing
                            For j As Integer = 0 To gIndexFieldArray.Count - 1
                                ' Mirrors the added-rows query with the sheets swapped, so alias
                                ' pf now refers to the secondary sheet and sf to the primary.
                                criSecTable = criSecTable & " pf.[" + gIndexFieldArray(j).ToString + "] Not IN (SELECT sf.[" & gIndexFieldArray(j) & "] FROM [" & ComboSheetName1.SelectedItem.ToString & "$] As sf Where pf.[" & gIndexFieldArray(j).ToString & "] = sf.[" & gIndexFieldArray(j).ToString & "]) And "
                            Next
                            Dim File2 As String = Nothing
                            PriTableCol = PriTableCol.TrimEnd(CChar(","))
                            criSecTable = criSecTable.TrimEnd(CChar(" "))
                            criSecTable = criSecTable.TrimEnd(CChar("d"))
                            criSecTable = criSecTable.TrimEnd(CChar("n"))
                            criSecTable = criSecTable.TrimEnd(CChar("A"))
                            criSecTable = criSecTable.TrimEnd(CChar(" "))
                            File2 = "Select " + PriTableCol + " from [" + ComboSheetName2.SelectedItem.ToString + "$] As pf where " + criSecTable + ""

                            Dim rs3 As New ADODB.Recordset
                            rs3 = GetContentFromDB123Jet(s, File2)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(sheetsRowCount + numOfRowsdisplay + 5, 1).CopyFromRecordset(rs3)

                        End If
                    End If


                End If


                ' Colours the tab and aligns the used range to the top left, with column A forced
                ' to left alignment.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Alerts are switched off and straight back on, with nothing run in between.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End Try
            ' Screen updating and alerts are restored whether or not the section above threw an
            ' exception.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If

        ''End of large script'''''''''''''''''''''''''
    End Sub
End Class
