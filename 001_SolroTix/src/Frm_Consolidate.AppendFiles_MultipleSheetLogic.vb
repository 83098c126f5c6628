' Option Compare Text makes the = and <> string tests in this file, such as ActiveWorkBook = Cp,
' ignore case; String.Contains and String.Replace are not affected and stay case-sensitive. The
' code runs the Append Files step of the consolidate form, in two ways: multiple-sheet and
' single-sheet. The multiple-sheet path collects the checked secondary sheets and builds a field
' list and an optional WHERE clause into shared globals. It then calls
' AppendFilesMultiple_NewLogic and formats the active sheet's numeric columns by their header
' text. The single-sheet path sets the primary and secondary table names and the full field list
' before calling AppendFiles_NewLogic. In both, the globals must be filled before the append call,
' and Excel alerts and screen updating are switched off while they run.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports SolroTix.GlobalVariable1
Imports SolroTix.GlobalConst
Imports SolroTix.ModuleSammEx
Imports System.IO
Imports System.Data
Imports Microsoft.Win32
Imports System.Collections
Imports Microsoft.VisualBasic.FileSystem
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.Odbc



Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the multiple-sheet append in one of two modes. With Rb_ActiveWorkbook, results stay in
    ''' the current workbook. With Rb_NewWorkbook, a new .xlsx is created and saved first, and
    ''' sheets are copied into it afterwards. If neither radio button is checked, only the setup
    ''' steps run.
    ''' </summary>
    Private Sub AppendFiles_MultipleSheetLogic()
        ' Alerts and screen redraws are turned off so that sheet deletes and the many Select calls
        ' below neither prompt nor flicker.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Fresh, empty bound lists are made on every run, so nothing is left over from an earlier
        ' run.
        gLowerBound = New ArrayList
        gUpperBound = New ArrayList
        STartProgressBar()
        Dim I As Integer
        If Rb_ActiveWorkbook.Checked = True Then
            ' Active-workbook mode: the workbook list is emptied before the globals are rebuilt.
            AryWorkbook.Clear()

            Try
                ActiveWorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Because of Option Compare Text, this test matches even when the case of the
                ' names differs.
                If ActiveWorkBook = Cp Then
                    s = objExcel.ActiveWorkbook.FullName
                End If
                Call EmptyGlobalVariables()
                gReActualcond = Nothing
                gReFirstFld = Nothing
                gReSecFld = Nothing
                Try
                    gReFirstFld = ""
                    Dim i_cf As Integer
                    gReSecFld = ""
                    ' A new list is made for each run, so sheets checked on an earlier run are not
                    ' carried over.
                    Mul_AppendSecTblList = New ArrayList
                    Dim Mul_AppendSecTblCnt As Integer = 0

                    For i_cf = 0 To Chlb_MB_SecSht.Items.Count - 1
                        ' The "$" suffix gives each sheet the Name$ form that the Excel OLE DB and
                        ' ODBC drivers use for a worksheet table; for example, Sheet2 becomes
                        ' "Sheet2$". Only checked items are added.
                        Dim r As String = Chlb_MB_SecSht.Items.Item(i_cf).ToString & "$"

                        If Chlb_MB_SecSht.GetItemChecked(i_cf) = True Then
                            Mul_AppendSecTblCnt = Mul_AppendSecTblCnt + 1
                            Mul_AppendSecTblList.Add(r)
                        End If
                    Next
                    ' If no secondary sheet is checked, the user is told and the method returns
                    ' before any append or sheet change.
                    If Mul_AppendSecTblCnt = 0 Then
                        MessageBox.Show("Please select at least one secondary file to Append Files", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ' Setting DialogResult to None keeps a modally shown form open, so the
                        ' user can check a sheet and try again.
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    Try
                        ' Copies the primary field order from gCFOrderFields. If the copy fails
                        ' part way, the error is ignored and the list keeps whatever was added
                        ' before the failure.
                        Mul_PriFileFldOrder.Clear()
                        Dim sL As Integer
                        For sL = 0 To gCFOrderFields.Count - 1
                            Mul_PriFileFldOrder.Add(gCFOrderFields(sL).ToString)
                        Next
                    Catch ex As Exception

                    End Try
                    ' Builds two comma lists from the field order. For example, fields sc_no and
                    ' Amount give "[sc_no],[Amount]," and "a.[sc_no],a.[Amount],"; the second list
                    ' is qualified with the alias a.
                    For I = 0 To Mul_PriFileFldOrder.Count - 1
                        gReSecFld = gReSecFld & "[" & Mul_PriFileFldOrder(I) & "],"
                        gReFirstFld = gReFirstFld & "a.[" & Mul_PriFileFldOrder(I) & "],"
                    Next

                    ' Drops the trailing comma. If the field list is empty, Substring(0, -1)
                    ' throws, and the outer Catch shows WINCER_Err_Msg and closes the form.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
                    ' String.Replace removes every exact, case-sensitive occurrence of the text
                    ' "sc_no," from the secondary list only; gReFirstFld keeps it.
                    gReSecFld = gReSecFld.Replace("sc_no,", Nothing)
                    ' Comparing with Nothing in VB treats Nothing as "", so a blank or all-space
                    ' condition counts as empty here. If neither option is checked, gReActualcond
                    ' stays Nothing as set above.
                    If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        ' For example, the condition "Amount > 0" becomes " WHERE Amount > 0"; the
                        ' text is passed on without any change.
                        gReActualcond = " WHERE " & Trim(txtCondition.Text)
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        ' With From 1 and To 100 this gives " WHERE  sc_no BETWEEN 1 AND 100". The
                        ' range text boxes are inserted as typed, without Trim.
                        gReActualcond = " WHERE  " & "sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        ' For example, the condition "Amount > 0" with the range 1 to 100 gives "
                        ' WHERE Amount > 0 AND  sc_no BETWEEN 1 AND 100".
                        gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  " & "sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    End If
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    Try
                        ' A failure inside the append is passed to the outer Catch, which reports
                        ' it and closes the form.
                        AppendFilesMultiple_NewLogic()
                    Catch ex As Exception
                        Throw
                    End Try

                    Try
                        ' When Chk_SourceFile is checked the source sheets are kept. Otherwise
                        ' each sheet named in Ary_Mul_AppendFile_Del is deleted from
                        ' Workbooks(Cp). If one delete fails, the remaining deletes are skipped.
                        If Chk_SourceFile.Checked = True Then
                        Else
                            Dim Del_i As Integer
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            For Del_i = 0 To Ary_Mul_AppendFile_Del.Count - 1
                                Dim ary_Mul_AppendFile_Sht As String = Nothing
                                ary_Mul_AppendFile_Sht = Ary_Mul_AppendFile_Del(Del_i).ToString
                                ' Alerts are switched off around each Delete so that Excel does
                                ' not ask for confirmation; they are left on after the loop ends.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(ary_Mul_AppendFile_Sht).Delete()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                            Next
                        End If
                    Catch ex As Exception

                    End Try



                    Try
                        ' The formatting below works through Select and Selection, so it always
                        ' acts on whatever sheet is active after the append and the deletes.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim RowNum As Integer
                        ' Scans header row 1 from column 50 down to column 1; RowNum holds a
                        ' column index. Headers beyond column 50 are not formatted.
                        RowNum = 50
                        Dim celvalue As String = Nothing
                        While RowNum >= 1
                            ' An empty header cell gives Nothing, so Contains throws. The inner
                            ' Catch skips that column and the scan goes on.
                            celvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Value
                            Try
                                ' The branches are tested in order and the first match wins. A
                                ' header holding both Debit and Cnt becomes right-aligned General;
                                ' plain Debit or Credit gets the Comma style. The Contains tests
                                ' are case-sensitive, so "debit" does not match.
                                If celvalue.Contains("Debit") = True And celvalue.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    ' The address of the selected header cell is passed through
                                    ' REMOVEALPHA, and that result indexes Columns to select the
                                    ' whole column.
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = ("General")
                                ElseIf celvalue.Contains("Credit") = True And celvalue.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object

                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = ("General")
                                ElseIf celvalue.Contains("Debit") = True Or celvalue.Contains("Credit") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = ("Comma")
                                ElseIf celvalue.Contains("Expenditure") = True And celvalue.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = ("General")
                                ElseIf celvalue.Contains("Expenditure") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = ("Comma")
                                ElseIf celvalue.Contains("Sum") = True Or celvalue.Contains("Total") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = ("Comma")
                                End If
                            Catch ex As Exception

                            End Try
                            RowNum = RowNum - 1
                        End While
                        ' Moves the selection back to A1 so the whole-column selection is not left
                        ' on screen.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception

                    End Try

                    Try
                        ' EmpRow runs after formatting. Any failure there is ignored so that the
                        ' form still finishes and closes.
                        EmpRow()
                    Catch ex As Exception

                    End Try
                    Try
                        ' Wrapping is turned off before Autofit so that columns size to one line
                        ' of text.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                    Catch ex As Exception

                    End Try
                    ' On success the menus are refreshed, the cursor and formula bar are restored,
                    ' the progress bar is ended and the form is closed. Screen updating is not
                    ' switched back on in this path.
                    Call GlobalVariable1.EnableDisableMenuAfterExcelView()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    EndProgressBar()
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End Try
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Catch ex As Exception

            End Try
            ' The worksheet lists are cleared on every run through this branch, ready for the next
            ' run.
            Call GlobalVariable1.AryLstWorksheets.Clear()
            Call GlobalVariable1.AryDelWorksheets.Clear()
            Exit Sub
        ElseIf Rb_NewWorkbook.Checked = True Then
            Try
                ' New-workbook mode: Workbooks.Add makes the new book active, and it is saved at
                ' once as Txt_FolderPath\Txt_WorkBookName.xlsx in Open XML format. Any failure
                ' here is ignored, and the code carries on.
                Globals.ThisAddIn.Application.Workbooks.Add()
                Dim FolderPath As String = Txt_FolderPath.Text & "\"
                WorkbookName = Txt_WorkBookName.Text & ".xlsx"
                ' ChDir changes the process's current directory to the chosen folder before the
                ' save.
                ChDir(FolderPath)
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(FolderPath & WorkbookName, Excel.XlFileFormat.xlOpenXMLWorkbook)
            Catch ex As Exception

            End Try

            Call AryWorkbook.Clear()

            Try
                ' Switches back to Workbooks(Cp) so that the append works against it and not
                ' against the workbook just created.
                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                ActiveWorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                If ActiveWorkBook = Cp Then
                    s = objExcel.ActiveWorkbook.FullName
                End If
                Call EmptyGlobalVariables()
                gReActualcond = Nothing
                gReFirstFld = Nothing
                gReSecFld = Nothing
                Try
                    gReFirstFld = ""
                    Dim i_cf As Integer
                    gReSecFld = ""
                    Mul_AppendSecTblList = New ArrayList
                    Dim Mul_AppendSecTblCnt As Integer = 0

                    For i_cf = 0 To Chlb_MB_SecSht.Items.Count - 1
                        Dim r As String = Chlb_MB_SecSht.Items.Item(i_cf).ToString & "$"

                        If Chlb_MB_SecSht.GetItemChecked(i_cf) = True Then
                            Mul_AppendSecTblCnt = Mul_AppendSecTblCnt + 1
                            Mul_AppendSecTblList.Add(r)
                        End If
                    Next
                    If Mul_AppendSecTblCnt = 0 Then
                        MessageBox.Show("Please select at least one secondary file to Append Files", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    Try
                        Mul_PriFileFldOrder.Clear()
                        Dim sL As Integer
                        For sL = 0 To gCFOrderFields.Count - 1
                            Mul_PriFileFldOrder.Add(gCFOrderFields(sL).ToString)
                        Next
                    Catch ex As Exception

                    End Try
                    For I = 0 To Mul_PriFileFldOrder.Count - 1
                        gReSecFld = gReSecFld & "[" & Mul_PriFileFldOrder(I) & "],"
                        gReFirstFld = gReFirstFld & "a.[" & Mul_PriFileFldOrder(I) & "],"
                    Next

                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
                    gReSecFld = gReSecFld.Replace("sc_no,", Nothing)
                    If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Trim(txtCondition.Text)
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE  " & "sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  " & "sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    End If
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    ' In this mode, errors from the append are swallowed, so formatting and
                    ' closing still run even if the append failed.
                    Try
                        AppendFilesMultiple_NewLogic()
                    Catch ex As Exception

                    End Try

                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim RowNum As Integer
                        RowNum = 50
                        Dim celvalue As String = Nothing
                        While RowNum >= 1
                            celvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Value
                            Try
                                If celvalue.Contains("Debit") = True And celvalue.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = ("General")
                                ElseIf celvalue.Contains("Credit") = True And celvalue.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object

                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = ("General")
                                ElseIf celvalue.Contains("Debit") = True Or celvalue.Contains("Credit") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = ("Comma")
                                ElseIf celvalue.Contains("Expenditure") = True And celvalue.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = ("General")
                                ElseIf celvalue.Contains("Expenditure") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = ("Comma")
                                ElseIf celvalue.Contains("Sum") = True Or celvalue.Contains("Total") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowNum).Select()
                                    Dim selec As Object
                                    selec = Globals.ThisAddIn.Application.Selection.Address
                                    selec = GlobalVariable1.REMOVEALPHA(selec)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selec & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = ("Comma")
                                End If
                            Catch ex As Exception

                            End Try
                            RowNum = RowNum - 1
                        End While
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception

                    End Try

                    Try
                        EmpRow()
                    Catch ex As Exception

                    End Try
                    ' Same closing steps as the active-workbook mode. The sheet copying below
                    ' still runs after Me.Close, because execution continues in this method.
                    Call GlobalVariable1.EnableDisableMenuAfterExcelView()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    EndProgressBar()
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End Try
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Catch ex As Exception

            End Try
            Try
                Dim AppCnt As Integer

                ' Collects the display names of the checked secondary sheets, without the "$"
                ' suffix, because these are used as Excel sheet names for copying.
                For AppCnt = 0 To Chlb_MB_SecSht.CheckedItems.Count - 1
                    GlobalVariable1.AryLstWorksheets.Add(Chlb_MB_SecSht.CheckedItems.Item(AppCnt).ToString)
                Next
            Catch ex As Exception

            End Try

            Try
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Dim l As Integer
                Dim EachSheet As String
                For l = 0 To GlobalVariable1.AryLstWorksheets.Count - 1
                    Try

                        ' Each copy is made after "Sheet1" of the new workbook. Each later copy is
                        ' therefore placed right after Sheet1, and the copied sheets end up in
                        ' reverse order of the list. A failed copy is skipped on its own.
                        If Chk_SourceFile.Checked = True Then
                            EachSheet = Nothing
                            EachSheet = GlobalVariable1.AryLstWorksheets.Item(l).ToString
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(EachSheet).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(EachSheet).Copy(After:=Globals.ThisAddIn.Application.Workbooks(WorkbookName).Worksheets("Sheet1"))
                        Else
                            EachSheet = Nothing
                            EachSheet = GlobalVariable1.AryLstWorksheets.Item(l).ToString
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            ' Without Chk_SourceFile, only sheets whose names contain "Append"
                            ' (case-sensitive) are copied.
                            If EachSheet.Contains("Append") Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(EachSheet).Select()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(EachSheet).Copy(After:=Globals.ThisAddIn.Application.Workbooks(WorkbookName).Worksheets("Sheet1"))
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                Next
                ' Deletes each sheet in AryDelWorksheets from Workbooks(Cp). A failed delete ends
                ' the whole Try, which skips activating the new workbook and turning alerts back
                ' on.
                For l = 0 To GlobalVariable1.AryDelWorksheets.Count - 1
                    Dim EachDelSheet As String = Nothing
                    EachDelSheet = GlobalVariable1.AryDelWorksheets(l).ToString
                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(EachDelSheet).Delete()
                Next
                ' Leaves the new workbook active, with the sheet named by gReMaxVal selected.
                Globals.ThisAddIn.Application.Workbooks(WorkbookName).Activate()
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(gReMaxVal).Select()
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception

            End Try

            ' The worksheet lists are emptied even if copying or deleting failed, so the next run
            ' starts from empty lists.
            Call GlobalVariable1.AryLstWorksheets.Clear()
            Call GlobalVariable1.AryDelWorksheets.Clear()

        End If
    End Sub

    ''' <summary>
    ''' Appends the secondary sheets checked on the Input tab below the primary sheet, in one
    ''' result sheet whose first column is WorkSheetName. It runs after the consolidate report
    ''' when Chk_SigleAppendFiles is checked, with the same record condition (gReActualcond).
    ''' </summary>
    Private Sub AppendFiles_SingleSheetLogic()
        ' Alerts and redraws are suppressed for the whole run and restored at the end, on both
        ' success and failure.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Try
            ' The primary sheet becomes the table name in Name$ form. If nothing is selected in
            ' Cbo_PrimarySheet, SelectedItem is Nothing, and the Catch shows WINCER_Err_Msg.
            GlobalVariable1.tabname = Cbo_PrimarySheet.SelectedItem.ToString & "$"
            GlobalVariable1.AppendSecTblList = New ArrayList
            AryShtName.Clear()
            ' AryShtName keeps the plain sheet names, with the primary first and then the
            ' secondaries in Consolidate_SelSecSht order. AppendSecTblList keeps the same
            ' secondaries with "$" added.
            AryShtName.Add(Cbo_PrimarySheet.SelectedItem.ToString)
            For Each SecSht As Object In Consolidate_SelSecSht
                GlobalVariable1.AppendSecTblList.Add(SecSht.ToString & "$")
                AryShtName.Add(SecSht.ToString)
            Next
            ' Every column of the primary sheet, e.g. "[sc_no],[Amount]", the same list the
            ' consolidate table was built from.
            gReSecFld = gCFAllPriField
            ' AppendFiles_NewLogic runs only after tabname, AppendSecTblList, AryShtName and
            ' gReSecFld have all been set above.
            AppendFiles_NewLogic()
            Try
                ' Failures in EmpRow or in the column fitting are ignored. Because they share one
                ' Try, an EmpRow failure also skips the wrap and Autofit steps.
                EmpRow()
                Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
            Catch ex As Exception
            End Try
            Call GlobalVariable1.EnableDisableMenuAfterExcelView()
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' These restores run whether the append succeeded or failed, so Excel is always left with
        ' updating, alerts and the default cursor back on.
        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub
  End Class
