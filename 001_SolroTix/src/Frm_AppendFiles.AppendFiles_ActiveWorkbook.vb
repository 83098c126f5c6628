' Option Compare Text makes the `=` and `<>` string tests in this file ignore case, so `eCTemp =
' "Yes"` also matches "yes". The file's one method appends the checked secondary tables to the
' primary table and then formats the result in Excel. It collects the checked names into
' AppendSecTblList, gLowerBound and AryShtName, and builds two comma-separated column lists plus a
' WHERE clause. It copies these into audit-log variables. In template mode it only logs and
' closes; otherwise it runs AppendFiles_UsingMacro, moves the result sheet to the front, formats
' amount columns, restores date headers and autofits.
Option Compare Text
Imports ListCheckComBoBoLibrary
Imports Microsoft.Office.Interop.Excel
Imports Wincer_HtmlTextEditor
Imports WinCER_FH
Imports System.IO
Imports WINCER_GRD
Imports ExpandableGridView


Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    Private Sub AppendFiles_ActiveWorkbook()
        EmptyGlobalVariables()
        STartProgressBar()
        ' gReActualcond is cleared here, so if neither option branch below matches, it stays
        ' Nothing.
        gReActualcond = Nothing
        gReFirstFld = Nothing
        gReSecFld = Nothing
        Try
            ' The lists start as empty strings so the `+` concatenation in the loop below has a
            ' starting value.
            gReFirstFld = ""
            gReSecFld = ""
            AppendSecTblList = New ArrayList
            AryShtName.Clear()
            Dim k As Integer
            Try
                Dim tabnm As String
                ' The primary sheet name goes first in AryShtName, with quotes and dollar signs
                ' removed, so "'Sales$'" becomes "Sales".
                tabnm = tabname
                tabnm = tabnm.Replace("'", "")
                tabnm = tabnm.Replace("$", "")
                AryShtName.Add(tabnm)
            Catch ex As Exception
            End Try
            k = 0
            For i = 0 To ChkLB_AppendFiles.Items.Count - 1
                ' Each checked item gets a trailing "$" for the table lists, while AryShtName
                ' stores the bare name with the "$" trimmed off.
                Dim lstval = ChkLB_AppendFiles.Items(i).ToString & "$"
                If ChkLB_AppendFiles.GetItemChecked(i) Then
                    k = k + 1
                    AppendSecTblList.Add(lstval)
                    gLowerBound.Add(lstval)
                    AryShtName.Add(lstval.TrimEnd("$"))
                End If
            Next

            ' k counts the checked items. When it is zero, DialogResult None keeps the form open
            ' so the user can pick a table.
            If k = 0 Then
                EndProgressBar()
                MessageBox.Show("Please select at least one secondary file to Append Files", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Dim ar1 As New ArrayList
            Try
                ' If gCFDate cannot be read, the catch leaves ar1 empty, and every field is then
                ' treated as a non-date field.
                For i = 0 To gCFDate.Count - 1
                    ar1.Add(gCFDate(i))
                Next
            Catch ex As Exception
            End Try
            ' A date field gets a Format call and the alias name+"1"; other fields are plain. For
            ' example, InvDate listed in gCFDate gives "Format([InvDate],'dd/MMM/yyyy') As
            ' InvDate1,", while Amt gives "[Amt]," and "a.[Amt],".
            For j = 0 To PriFileFldOrder.Count - 1
                Dim val = PriFileFldOrder(j).ToString
                If ar1.Contains(val) = True Then
                    gReSecFld = gReSecFld + "Format([" & PriFileFldOrder(j) & "],'dd/MMM/yyyy') As " & val & "1,"
                    gReFirstFld = gReFirstFld + "Format(a.[" & PriFileFldOrder(j) & "],'dd/MMM/yyyy') As " & val & "1,"
                Else
                    gReSecFld = gReSecFld + "[" & PriFileFldOrder(j) & "],"
                    gReFirstFld = gReFirstFld + "a.[" & PriFileFldOrder(j) & "],"
                End If
            Next
            Try
                ' This drops the trailing comma. When no fields were added, Substring(0,-1) throws
                ' and the catch leaves the list as "".
                gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
            Catch ex As Exception
            End Try
            Try
                gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
            Catch ex As Exception
            End Try
            Try
                ' Wrapping the list in commas lets [sc_no] be removed from any position without
                ' leaving a doubled comma. For example, "[sc_no],[Amt]" becomes ",[Amt]," and then
                ' "[Amt]". Only gReSecFld loses the column; gReFirstFld keeps a.[sc_no].
                gReSecFld = ("," & gReSecFld & ",").Replace(",[sc_no],", ",").Trim(","c)
            Catch ex As Exception
            End Try


            ' There are four cases: all records with or without a condition, and a sc_no range
            ' with or without a condition. Val turns non-numeric text into 0, so From "10" and To
            ' "x" produce "sc_no BETWEEN 10 AND 0".
            If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                gReCondtoDisp = Nothing
                gReActualcond = vbNullString
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & " sc_no BETWEEN " & Val(txtFrom.Text) & " AND " & Val(txtTo.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " sc_no BETWEEN " & Val(txtFrom.Text) & " AND " & Val(txtTo.Text)
            End If

            ' The audit-log copies are taken after all the global values above have been set, so
            ' the log records the exact parameters this run will use.
            GFName = "AppendFiles"
            EmptyAuditLogVariables()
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
            Try
                ' The lower-bound tables are joined with commas for the log, so "B$" and "C$"
                ' become "B$,C$".
                For i = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound(i) & ","
                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(",")
            Catch ex As Exception
            End Try

            ' In template mode the run is only recorded with AddTo_TemplateLog and the form
            ' closes. Control then still falls through to the steps after the Try block.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "AppendFiles"
                AddTo_TemplateLog(1)
                Me.Close()
            Else
                Globals.ThisAddIn.Application.ScreenUpdating = False
                AppendFiles_UsingMacro()
                '''''''display the top header here based on the append files selection of lower bound tables''''''
                AppendFileName = Globals.ThisAddIn.Application.ActiveSheet.Name
                Try
                    Globals.ThisAddIn.Application.Sheets("" & AppendFileName & "").Select()
                    Globals.ThisAddIn.Application.Sheets("" & AppendFileName & "").Move(Before:=Globals.ThisAddIn.Application.Sheets(1)) 'active sheet move
                Catch ex As Exception
                End Try

                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim cellvalue As String = Nothing

                    ' This scans row 1, columns 50 down to 1. The order of the ElseIf tests
                    ' matters: "Debit Cnt" must hit the count branch (General format) before the
                    ' broader Debit test, which applies the Comma style.
                    For EndRowNum As Integer = 50 To 1 Step -1
                        cellvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, EndRowNum).Value
                        Try
                            ' For an empty header cell, cellvalue is Nothing, so Contains throws
                            ' and the inner catch moves on to the next column.
                            If cellvalue.Contains("Debit") And cellvalue.Contains("Cnt") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, EndRowNum).Select()
                                Dim seladdress
                                seladdress = Globals.ThisAddIn.Application.Selection.Address
                                ' The REMOVEALPHA result of the selected cell's address is what
                                ' Columns() receives to select the whole column.
                                seladdress = REMOVEALPHA(seladdress)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & seladdress & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf cellvalue.Contains("Credit") And cellvalue.Contains("Cnt") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, EndRowNum).Select()
                                Dim seladdress
                                seladdress = Globals.ThisAddIn.Application.Selection.Address
                                seladdress = REMOVEALPHA(seladdress)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & seladdress & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf cellvalue.Contains("Debit") Or cellvalue.Contains("Credit") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, EndRowNum).Select()
                                Dim seladdress
                                seladdress = Globals.ThisAddIn.Application.Selection.Address
                                seladdress = REMOVEALPHA(seladdress)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & seladdress & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf cellvalue.Contains("Expenditure") And cellvalue.Contains("Cnt") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, EndRowNum).Select()
                                Dim seladdress
                                seladdress = Globals.ThisAddIn.Application.Selection.Address
                                seladdress = REMOVEALPHA(seladdress)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & seladdress & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf cellvalue.Contains("Expenditure") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, EndRowNum).Select()
                                Dim seladdress
                                seladdress = Globals.ThisAddIn.Application.Selection.Address
                                seladdress = REMOVEALPHA(seladdress)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & seladdress & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf cellvalue.Contains("Sum") Or cellvalue.Contains("Total") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, EndRowNum).Select()
                                Dim seladdress
                                seladdress = Globals.ThisAddIn.Application.Selection.Address
                                seladdress = REMOVEALPHA(seladdress)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & seladdress & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    ' Selection is returned to A1 after formatting so the sheet is not left with a
                    ' whole column selected.
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                End Try
                Try
                    EmpRow()
                Catch ex As Exception

                End Try

                Try
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    ''''''beginning change the top header with respective top header names of the secondary table
                    For o = 0 To ar1.Count - 1
                        Dim existValue As String = ar1(o).ToString
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                        Globals.ThisAddIn.Application.Selection.Replace(What:=existValue + "1", Replacement:=existValue, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    Next
                Catch ex As Exception
                End Try

                Try
                    ' Wrapping is turned off before Autofit so column widths fit single-line
                    ' content.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()

                Catch ex As Exception
                End Try
                EnableDisableMenuAfterExcelView()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                EndProgressBar()
                Me.Close()

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End If

        Catch ex As Exception
            ' Any error in the steps above restores screen updating, closes the form and shows
            ' WINCER_Err_Msg. Exit Sub then skips the consolidation and cleanup steps below.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try

        ' This point is reached after a successful run or the template path, but not after the
        ' early exit for no selection or the error exit.
        EndProgressBar()
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Try
            ' Consolidate_SingleSheetlogic runs only when the single-sheet option is checked.
            If Chk_SigleAppendFile.Checked = True Then
                Consolidate_SingleSheetlogic()
            End If
        Catch ex As Exception
        End Try
        Try
            ' Delete_DisplayFlds is attempted on every run that reaches this point, and any
            ' failure in it is swallowed.
            Delete_DisplayFlds()
        Catch ex As Exception
        End Try
    End Sub

End Class
