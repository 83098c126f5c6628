' Both routines link a Windows Forms dialog to the running Excel instance through
' Globals.ThisAddIn.Application. LoadExcelColumnData_BS reads the header row that starts at the
' cell address typed in txt_CellAddress and turns those headers into the columns of datatab and
' the items of six field-mapping combo boxes. It then pre-selects likely matches by keyword. If
' only one header is found, it offers Excel's Text to Columns dialog and scans again, and a
' refusal reopens the source file and closes the form. AddDataToExcel copies one of two grids onto
' a new worksheet, chosen by the checked radio button, and both routines switch ScreenUpdating and
' DisplayAlerts around their work.
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Headers are collected left to right from the start cell to the last used column of the
    ''' active sheet, and empty cells in that row are skipped.
    ''' </summary>
    Protected Sub LoadExcelColumnData_BS()
        Try
            ' The loop repeats only after a Text to Columns pass, so a sheet split into several
            ' columns is scanned again from a fresh state. That is why the table and all six lists
            ' are cleared at the top of each pass.
            Do
                Globals.ThisAddIn.Application.ScreenUpdating = False
                datatab.Columns.Clear()
                datatab.Rows.Clear()
                Me.cb_CreAmt.Items.Clear()
                Me.cb_DebAmt.Items.Clear()
                Me.cb_Description.Items.Clear()
                Me.cb_InsNo.Items.Clear()
                Me.cb_SelectDate.Items.Clear()
                Me.cb_transactionType.Items.Clear()
                Dim _firstAddress As String = ""
                Dim _lastColumn As Integer = 0
                ' The last used column is the first used column plus the width minus one. A used
                ' range starting in column B that is 5 columns wide gives 2 + 5 - 1 = 6.
                _lastColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                _firstAddress = Me.txt_CellAddress.Text
                Dim RowIndex As Integer = 0
                Dim ColIndex As Integer = 0

                ' RowIndex receives the column number of the start cell and ColIndex its row
                ' number. Every later use keeps that order, as in cells(ColIndex, x) and the range
                ' built from ColIndex.
                RowIndex = Globals.ThisAddIn.Application.ActiveSheet.Range(_firstAddress).Column
                ColIndex = Globals.ThisAddIn.Application.ActiveSheet.Range(_firstAddress).Row

                Dim _columnNames As New List(Of String)
                Dim _columnAddress As New List(Of String)

                For x As Integer = RowIndex To _lastColumn
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(ColIndex, x).Value IsNot Nothing Then
                        _columnNames.Add(Globals.ThisAddIn.Application.ActiveSheet.cells(ColIndex, x).Value)
                        ' Address returns absolute form such as "$D$4". Splitting on "$" gives "",
                        ' "D", "4", so element 1 is the column letter.
                        _columnAddress.Add(Split(Globals.ThisAddIn.Application.ActiveSheet.cells(ColIndex, x).Address, "$")(1))
                    End If
                Next
                ' Any count other than one takes this branch, zero included. With no headers,
                ' nothing is added and the sub simply exits.
                If _columnNames.Count <> 1 Then
                    For y As Integer = 0 To _columnNames.Count - 1
                        Dim _columnName As String = ""
                        Try
                            _columnName = _columnNames(y).ToString()
                        Catch ex As Exception

                        End Try
                        ' A String compared with Nothing is treated as "", so this test passes
                        ' just for non-empty names. datatab below still gets a column for every
                        ' name.
                        If _columnName <> "" Or _columnName <> Nothing Then
                            Me.cb_CreAmt.Items.Add(_columnName)
                            Me.cb_DebAmt.Items.Add(_columnName)
                            Me.cb_Description.Items.Add(_columnName)
                            Me.cb_InsNo.Items.Add(_columnName)
                            Me.cb_SelectDate.Items.Add(_columnName)
                            Me.cb_transactionType.Items.Add(_columnName)
                        End If
                        ' DataColumnCollection rejects a repeated column name. Two identical
                        ' headers therefore throw here and end up in the outer Catch, which shows
                        ' the message.
                        datatab.Columns.Add(_columnName)
                    Next
                    Dim _LikeData As String = ""
                    Dim _Colcount As Integer = 0
                    Try
                        ' If no item matches, SelectedIndex keeps the -1 left by Items.Clear. The
                        ' same holds for the date, debit and credit searches.
                        For y As Integer = 0 To cb_Description.Items.Count - 1
                            _LikeData = ""
                            _LikeData = LCase(cb_Description.Items(y).ToString)
                            ' String.Contains is case-sensitive and ignores Option Compare Text,
                            ' so both sides are lowered. A header "NARRATION" becomes "narration"
                            ' and matches.
                            If _LikeData.Contains(LCase("Particular")) Or _LikeData.Contains(LCase("Description")) Or _LikeData.Contains((LCase("Narration"))) Then
                                cb_Description.SelectedIndex = y
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Dim _LikeData1 As String = ""
                    Try
                        For y As Integer = 0 To Me.cb_SelectDate.Items.Count - 1
                            _LikeData1 = ""
                            _LikeData1 = LCase(Me.cb_SelectDate.Items(y).ToString)
                            If _LikeData1.Contains(LCase("Date")) Then
                                Me.cb_SelectDate.SelectedIndex = y
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Dim _LikeData2 As String = ""
                    Try
                        For y As Integer = 0 To cb_DebAmt.Items.Count - 1
                            _LikeData2 = ""
                            _LikeData2 = LCase(cb_DebAmt.Items(y).ToString)
                            ' Matching is by substring and the first hit wins. "withdrawal" also
                            ' contains "dr", so a Withdrawal column placed before a Deposit column
                            ' is picked here.
                            If _LikeData2.Contains(LCase("Dr")) Or _LikeData2.Contains(LCase("Debit")) Or _LikeData2.Contains(LCase("Deposit")) Then
                                cb_DebAmt.SelectedIndex = y
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Dim _LikeData21 As String = ""
                    Try
                        For y As Integer = 0 To cb_CreAmt.Items.Count - 1
                            _LikeData21 = ""
                            _LikeData21 = LCase(cb_CreAmt.Items(y).ToString)
                            ' As with the debit list, "Cr" matches anywhere in a header, and the
                            ' first hit other than the description column wins.
                            If y <> cb_Description.SelectedIndex AndAlso (_LikeData21.Contains(LCase("Cr")) Or _LikeData21.Contains(LCase("Credit")) Or _LikeData21.Contains(LCase("Withdrawal"))) Then
                                cb_CreAmt.SelectedIndex = y
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' The successful path restores both application flags before leaving, because
                    ' the loop end and the failure message below are reached only after a refusal.
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                Else

                    ' Exactly one non-empty header suggests that each record still sits in a
                    ' single cell, so the user is offered Excel's column splitter.
                    If MessageBox.Show("Do you want to convert text to columns?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        ' Last row is the first used row plus the row count minus one. For
                        ' example, 2 + 10 - 1 = 11, so a start column letter "B" with header row 3
                        ' selects "B3:B11".
                        Dim _LastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                        Dim _CellUsed As String = _columnAddress(0)
                        Globals.ThisAddIn.Application.ActiveSheet.Range(_CellUsed & ColIndex & ":" & _CellUsed & _LastRow).Select()
                        ' The built-in dialog works on the current selection. Once it closes, the
                        ' loop scans again. If the sheet still yields one header, the question is
                        ' asked once more.
                        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogTextToColumns).Show()
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Select()
                    Else
                        ' Declining leaves the loop for the failure path: a message, a reopen of
                        ' the browsed file, and the form closing.
                        Exit Do
                    End If
                End If
            Loop
            MessageBox.Show("The data selected is not in the required format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Alerts are off, so Excel shows no prompt while the file is reopened, and any
                ' failure to open is ignored.
                Globals.ThisAddIn.Application.Workbooks.Open(Me.txt_BrowsePath.Text)
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
            Exit Sub
        Catch ex As Exception
            ' Unlike the refusal path, an exception leaves the form open after the flags are
            ' restored and the message is shown.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The checked radio button picks which grid is written. Grid cell (column, row) lands in sheet
    ''' cell (row + 2, column + 1), so grid cell (0, 0) goes to A2 and row 1 holds the headers.
    ''' </summary>
    Protected Sub AddDataToExcel()
        Try
                WINCER_PF.processThread.Show("Exporting to excel...Please wait")
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                If rb_BankStatement.Checked = True Then
                    ' A sheet added after the last one becomes the active sheet, and every later
                    ' ActiveSheet reference in this branch points to it.
                    Globals.ThisAddIn.Application.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Count), Type:=Excel.XlSheetType.xlWorksheet)
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "BankStmtTemp"
                    Catch ex As Exception
                        ' Renaming fails when the name already exists, so the current second is
                        ' appended. If that name is also taken, the exception reaches the outer
                        ' Catch.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "BankStmtTemp" & Now.Second
                    End Try
                    Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Font.Bold = True
                    ' The upper bound RowCount - 2 leaves out the grid's last row. When the grid
                    ' allows user additions, that row is the empty new-entry row.
                    For i As Integer = 0 To dgv_BankStatementTemplateStructure.RowCount - 2
                        For colcountval As Integer = 0 To dgv_BankStatementTemplateStructure.ColumnCount - 1
                            ' All headers are written again for every data cell, which still
                            ' leaves row 1 holding the column headers in grid order.
                            For c As Integer = 1 To dgv_BankStatementTemplateStructure.Columns.Count
                                Try
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c) = dgv_BankStatementTemplateStructure.Columns(c - 1).HeaderText
                                Catch ex As Exception
                                End Try
                                Try
                                    ' Missing values are written as blank text. An error on one
                                    ' cell is swallowed, and that cell keeps whatever it held
                                    ' before.
                                    If Not dgv_BankStatementTemplateStructure.Item(colcountval, i).Value = Nothing Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 2, colcountval + 1) = dgv_BankStatementTemplateStructure.Item(colcountval, i).Value.ToString
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 2, colcountval + 1) = ""
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                        Next
                    Next

                ElseIf rb_PrintReports.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Count), Type:=Excel.XlSheetType.xlWorksheet)
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "FormattedText"
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "FormattedText" & Now.Second
                    End Try
                    Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Font.Bold = True
                    ' Same layout as the bank statement branch: headers in row 1, data from row 2,
                    ' and the last grid row is left out.
                    For i As Integer = 0 To dgv_FormatedData.RowCount - 2
                        For colcountval As Integer = 0 To dgv_FormatedData.ColumnCount - 1
                            For c As Integer = 1 To dgv_FormatedData.Columns.Count
                                Try
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c) = dgv_FormatedData.Columns(c - 1).HeaderText
                                Catch ex As Exception
                                End Try
                                Try
                                    If Not dgv_FormatedData.Item(colcountval, i).Value = Nothing Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 2, colcountval + 1) = dgv_FormatedData.Item(colcountval, i).Value.ToString
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 2, colcountval + 1) = ""
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                        Next
                    Next
                End If
                ' If neither radio button is checked, no sheet is added and the columns of
                ' whichever sheet is active are auto-fitted.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.AutoFit()
                GlobalVariable1.EndPrb()
            Catch ex As Exception
                ' EndPrb is called on both the success path and the failure path. The original
                ' exception is then rethrown to the caller.
                GlobalVariable1.EndPrb()
                Throw
        End Try
    End Sub
End Class
