' Option Compare Text makes this file's = and <> string tests case-insensitive. The code collects
' the primary sheet name from tabname and every checked secondary sheet from ChkLB_AppendFiles,
' then builds two comma-separated column lists from PriFileFldOrder. It copies these lists and
' other shared g* globals into the AL* audit-log variables. In template mode it only logs the
' step; otherwise AppendFiles_UsingMacro performs the append and the active result sheet has its
' header columns formatted by keyword, its date aliases renamed back and its columns autofitted.
' When Chk_Consolidate is ticked, each sheet's header row is cleaned before
' Consolidate_SingleSheetlogic runs.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Microsoft.Office.Interop.Excel
Imports System.IO

Partial Public Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form

    Private Sub AppendFiles_ActiveWorkbook()
        ' Shared state is cleared before the lists below are filled, because gLowerBound and the
        ' other globals are only ever appended to here.
        EmptyGlobalVariables() : STartProgressBar()
        ' gReActualcond stays Nothing on this path and is copied as Nothing into ALgReActualcond
        ' further down.
        gReActualcond = Nothing : gReFirstFld = Nothing : gReSecFld = Nothing
        Try
            ' Both lists start empty so the loop below can build them by plain concatenation.
            gReFirstFld = ""
            gReSecFld = ""

            AppendSecTblList = New ArrayList
            AryShtName.Clear()

            Try
                Dim Val As String
                ' The primary sheet name always goes first in AryShtName, with quotes and dollar
                ' signs stripped, so "'Sales$'" becomes "Sales". If tabname is Nothing, Replace
                ' throws and the primary name is simply left out.
                Val = tabname
                Val = Val.Replace("'", "")
                Val = Val.Replace("$", "")
                AryShtName.Add(Val)
            Catch ex As Exception

            End Try

            Dim SelectedCnt As Integer = 0
            For i As Integer = 0 To ChkLB_AppendFiles.Items.Count - 1
                Dim Val As String
                ' The name gets a trailing "$" for AppendSecTblList and gLowerBound, while
                ' AryShtName stores it trimmed again. For example, "Jan" is stored as "Jan$" in
                ' the first two lists and as "Jan" in AryShtName.
                Val = ChkLB_AppendFiles.Items(i).ToString & "$"
                If ChkLB_AppendFiles.GetItemChecked(i) = True Then
                    SelectedCnt = SelectedCnt + 1
                    AppendSecTblList.Add(Val)
                    gLowerBound.Add(Val)
                    AryShtName.Add(Val.TrimEnd("$"))
                End If
            Next

            ' With nothing checked, setting DialogResult to None keeps the form open so the user
            ' can pick a sheet.
            If SelectedCnt = 0 Then
                EndProgressBar() : MessageBox.Show("Please select at least one secondary file to Append Files", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                DialogResult = DialogResult.None : Exit Sub
            End If
            ' This local copy of the date-field names is used twice: to build the lists below and
            ' later to rename the headers back. If gCFDate is Nothing, the copy stays empty and no
            ' field is treated as a date.
            Dim ary_tempdate As New ArrayList
            Try
                For k = 0 To gCFDate.Count - 1
                    ary_tempdate.Add(gCFDate.Item(k))
                Next
            Catch ex As Exception

            End Try

            ' Each field is added to both lists, with the primary list prefixed by alias a. For
            ' example, with Amt and TxDate where TxDate is a date, gReSecFld becomes
            ' "[Amt],Format([TxDate],'dd/MMM/yyyy') As TxDate1," and gReFirstFld gets the same
            ' text with "a." before each bracket.
            For Ctxtoindex = 0 To PriFileFldOrder.Count - 1
                Dim s As String = PriFileFldOrder.Item(Ctxtoindex).ToString
                If ary_tempdate.Contains(s) Then
                    gReSecFld = gReSecFld & "Format([" & PriFileFldOrder.Item(Ctxtoindex) & "],'dd/MMM/yyyy') As " & s & "1,"
                    gReFirstFld = gReFirstFld & "Format(a.[" & PriFileFldOrder.Item(Ctxtoindex) & "],'dd/MMM/yyyy') As " & s & "1,"
                Else
                    gReSecFld = gReSecFld & "[" & PriFileFldOrder.Item(Ctxtoindex) & "],"
                    gReFirstFld = gReFirstFld & "a.[" & PriFileFldOrder.Item(Ctxtoindex) & "],"
                End If
            Next

            ' This drops the trailing comma. On an empty list, Substring(0, -1) throws and the
            ' error is swallowed, so the list stays "".
            Try
                gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
            Catch ex As Exception

            End Try
            Try
                gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
            Catch ex As Exception

            End Try

            Try
                gReSecFld = gReSecFld.Replace("sc_no,", Nothing)
            Catch ex As Exception

            End Try

            GFName = "AppendFiles"

            EmptyAuditLogVariables()

            ' These values are a snapshot of the current settings for the audit log, taken before
            ' any append work starts.
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgRePeriodType = gRePeriodType
            ALgReIncrVal = gReIncrVal
            ALgReActualcond = gReActualcond
            ALgReCondtoDisp = gReCondtoDisp
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReTblNo = gReTblNo

            ' This joins the secondary sheet names into one string, for example "Jan$,Feb$",
            ' appended to whatever ALgLowerBound already holds.
            Try
                For lb = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound.Item(lb) & ","
                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(",")
            Catch ex As Exception

            End Try


            ' In template mode the operation is only recorded with AddTo_TemplateLog and the form
            ' closes; no sheet is touched.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "AppendFiles"
                AddTo_TemplateLog(1)
                Me.Close()
            Else
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' The appended result is read from the active sheet afterwards, and its name is
                ' kept in AppendFileName.
                AppendFiles_UsingMacro()

                AppendFileName = Globals.ThisAddIn.Application.ActiveSheet.Name

                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select() : Globals.ThisAddIn.Application.ScreenUpdating = False
                    ' This scans header row columns 50 down to 1, so headers beyond column 50 are
                    ' never formatted. An empty cell gives Nothing, and its Contains call throws
                    ' into the inner Catch, which just moves on to the next column.
                    Dim line As String, Startno As Int32 = 50
                    line = Nothing
                    Do
                        line = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Startno).Value

                        Try
                            ' The order of the ElseIf tests matters. A header containing both
                            ' "Debit" and "Cnt" must match here and get the General format before
                            ' the broader Debit/Credit test would give it Comma style.
                            ' String.Contains stays case-sensitive despite Option Compare Text.
                            If line.Contains("Debit") And line.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Startno).Select()
                                Dim ptext1 As String = Globals.ThisAddIn.Application.Selection.Address
                                ptext1 = REMOVEALPHA(ptext1)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ptext1 & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                            ElseIf line.Contains("Credit") And line.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Startno).Select()
                                Dim ptext1 As String = Globals.ThisAddIn.Application.Selection.Address
                                ptext1 = REMOVEALPHA(ptext1)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ptext1 & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                            ElseIf line.Contains("Debit") Or line.Contains("Credit") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Startno).Select()
                                Dim ptext1 As String = Globals.ThisAddIn.Application.Selection.Address
                                ptext1 = REMOVEALPHA(ptext1)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ptext1 & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf line.Contains("Expenditure") And line.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Startno).Select()
                                Dim ptext1 As String = Globals.ThisAddIn.Application.Selection.Address
                                ptext1 = REMOVEALPHA(ptext1)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ptext1 & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                            ElseIf line.Contains("Expenditure") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Startno).Select()
                                Dim ptext1 As String = Globals.ThisAddIn.Application.Selection.Address
                                ptext1 = REMOVEALPHA(ptext1)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ptext1 & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            ElseIf line.Contains("Sum") Or line.Contains("Total") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Startno).Select()
                                Dim ptext1 As String = Globals.ThisAddIn.Application.Selection.Address
                                ptext1 = REMOVEALPHA(ptext1)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ptext1 & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            End If
                        Catch ex As Exception

                        End Try

                        Startno -= 1
                    Loop Until Startno < 1
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception

                End Try

                Try
                    EmpRow()
                Catch ex As Exception

                End Try

                Try
                    ' DisplayAlerts is turned off so that Replace finding no match does not pop up
                    ' a dialog for each date field.
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    For l = 0 To ary_tempdate.Count - 1
                        Dim s As String = ary_tempdate.Item(l).ToString
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                        ' This renames the date aliases in row 1 back to the field names, for
                        ' example "TxDate1" back to "TxDate". The whole-cell match leaves a header
                        ' such as "TxDate10" unchanged.
                        Globals.ThisAddIn.Application.Selection.Replace(What:=s & "1", Replacement:=If(s Is Nothing, "", s), LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()

                    Next
                Catch ex As Exception

                End Try

                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                Catch ex As Exception

                End Try

                ' The form closes only after formatting, and the cursor and formula bar are
                ' restored for the user.
                EnableDisableMenuAfterExcelView() : Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True : EndProgressBar() : Me.Close()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End If
        Catch ex As Exception
            ' Any error not caught earlier restores screen updating, closes the form and shows
            ' WINCER_Err_Msg. It then exits before the consolidation step can run.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close() : Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try

        ' Both the template path and the normal path reach this line, because Me.Close does not
        ' leave the method.
        EndProgressBar() : Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

        Try
            If Chk_Consolidate.Checked = True Then
                Try
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim WSCount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                    ' Each sheet is activated in turn because the header cleanup below works
                    ' through ActiveSheet.
                    For Cn = 1 To WSCount
                        Dim str_wokshart As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Cn).Name.ToString
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(str_wokshart).Select()
                        Try
                            Dim lastCol As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange().Columns().Count()
                            ' The upper bound makes i + 1 reach the last used column even when the
                            ' used range does not start in column A. For example, a used range of
                            ' C:E has Column 3 and Count 3, so i runs from 0 to 4 and covers
                            ' columns 1 to 5.
                            For i As Long = 0 To lastCol + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column - 2 Step 1
                                Dim hcellvalue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i + 1).value
                                ' Under Option Compare Text, both an empty cell (Nothing) and ""
                                ' compare equal to Nothing, so blank headers are skipped.
                                If hcellvalue <> Nothing Then
                                    ' Every character other than ASCII letters, digits and
                                    ' underscore is removed, so "Net Amt (Rs)" becomes "NetAmtRs".
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i + 1).value = System.Text.RegularExpressions.Regex.Replace(hcellvalue, "[^A-Za-z0-9_]", "")
                                End If
                            Next i
                            Globals.ThisAddIn.Application.ActiveSheet.Columns().AutoFit()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                        Catch ex As Exception

                        End Try
                    Next
                    ' The sheet named by ActiveWorkSheetName is reselected after the loop, so
                    ' consolidation starts from that sheet rather than from whichever sheet was
                    ' visited last.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ActiveWorkSheetName).Select()
                Catch ex As Exception

                End Try
                ' Consolidate_SingleSheetlogic is called outside the inner Try, so it still runs
                ' if the header cleanup fails; its own errors are swallowed by the outer Catch.
                Consolidate_SingleSheetlogic()
            End If
        Catch ex As Exception

        End Try


    End Sub
End Class
