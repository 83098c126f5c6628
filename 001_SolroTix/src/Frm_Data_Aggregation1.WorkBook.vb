' Collects one cell block from chosen sheets of many workbooks into a single new sheet. It checks
' the From and To references typed on the form, adds a sheet to the active workbook and writes a
' header row. The block is copied first from each checked sheet of the active workbook, then from
' the same-named sheets of every workbook in a folder the user picks. Each copy is pasted on the
' next free row after its workbook and sheet name. Shared fields carry the references, the derived
' row count, the new sheet's name and the active workbook's name, which is used to switch back
' after each source workbook is activated. Option Compare Text makes every string comparison here,
' including the file-name checks, ignore case.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices

Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form


    Private Sub WorkBook()
        Try
            ' Comparing a string with Nothing treats Nothing as empty, so a blank or
            ' whitespace-only entry stops the run here.
            If Trim(Txt_RangeFrom.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeFrom, "Please enter range from value")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            If Trim(Txt_RangeTo.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeTo, "Please enter range to value")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            RangeFrom = Txt_RangeFrom.Text
            RangeTo = Txt_RangeTo.Text
            ' If either reference is not valid for Excel, Range throws, the error is swallowed and
            ' the run continues without this order check.
            Try
                ' Both references are resolved through Excel, so their row and column positions
                ' are compared as numbers.
                If Globals.ThisAddIn.Application.Range(RangeFrom).Row > Globals.ThisAddIn.Application.Range(RangeTo).Row OrElse Globals.ThisAddIn.Application.Range(RangeFrom).Column > Globals.ThisAddIn.Application.Range(RangeTo).Column Then
                    ErrorProvider1.SetError(Txt_RangeFrom, "To cell reference cannot be greater than From cell reference")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' Substring throws when the reference is shorter than the requested length; the error
            ' is swallowed and the field is left unchanged.
            Try
                RngFrmVal = RangeFrom.Substring(0, 1)
            Catch ex As Exception
            End Try
            Try
                RngFrmVal1 = RangeFrom.Substring(0, 2)
            Catch ex As Exception
            End Try
            Try
                RngFrmVal2 = RangeFrom.Substring(0, 3)
            Catch ex As Exception
            End Try


            Try
                RngToVal = RangeTo.Substring(0, 1)
            Catch ex As Exception
            End Try

            Try
                RngToVal1 = RangeTo.Substring(0, 2)
            Catch ex As Exception

            End Try

            Try
                RngToVal2 = RangeTo.Substring(0, 3)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        'Find Index of Column From A
        Try
            ' The three checks run in order, and each later match overrides the earlier one. For
            ' "AB12", the first check gives "B12" and the second gives "12"; the third fails
            ' because "AB1" is not three letters.
            If System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal, "[A-Za-z]") Then
                FromRange = RangeFrom.Remove(0, 1)
            End If
        Catch ex As Exception

        End Try
        Try
            If System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal1, "[A-Za-z][A-Za-z]") Then
                FromRange = RangeFrom.Remove(0, 2)
            End If
        Catch ex As Exception

        End Try
        Try
            If System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal2, "[A-Za-z][A-Za-z][A-Za-z]") Then
                FromRange = RangeFrom.Remove(0, 3)
            End If
        Catch ex As Exception

        End Try
        'Find Index of Column From T

        Try
            If System.Text.RegularExpressions.Regex.IsMatch(RngToVal, "[A-Za-z]") Then
                ToRange = RangeTo.Remove(0, 1)
            End If
        Catch ex As Exception

        End Try
        Try
            If System.Text.RegularExpressions.Regex.IsMatch(RngToVal1, "[A-Za-z][A-Za-z]") Then
                ToRange = RangeTo.Remove(0, 2)
            End If
        Catch ex As Exception

        End Try
        Try
            If System.Text.RegularExpressions.Regex.IsMatch(RngToVal2, "[A-Za-z][A-Za-z][A-Za-z]") Then
                ToRange = RangeTo.Remove(0, 3)
            End If
        Catch ex As Exception

        End Try
        ' The leftover digit strings convert implicitly to numbers, so A2 to C10 gives 10 - 2 + 1
        ' = 9 rows.
        Diff = ToRange - FromRange + 1

        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The new sheet is added after the last sheet and becomes the active sheet, which is
            ' what ActiveSheet.Name renames next.
            Globals.ThisAddIn.Application.Sheets.Add(,
                                   Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
            Try
                FileName = "Collate"
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            Catch ex As Exception
                ' If "Collate" already exists, the rename fails and the current minute is
                ' appended, for example "Collate37". A second failure goes to the outer Catch.
                FileName = "Collate" & Now.Minute
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            End Try
            Globals.ThisAddIn.Application.Sheets(FileName).Select()
            Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
            Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"
            Dim xInc As Long = 2
            ' xInc is raised before each write, so with Diff = 9 the headers fill columns 3 to 11
            ' as Column_2 to Column_10, after the two name columns.
            For i = 0 To Diff - 1
                xInc = xInc + 1
                Globals.ThisAddIn.Application.Cells(1, xInc) = "Column_" & xInc - 1
            Next
            Try
                For i = 0 To Chk_ListofWorkSheet.CheckedItems.Count - 1
                    Dim rCnt As Integer
                    ' Row 1 always holds the headers, so the used row count plus one is the next
                    ' empty row, which is 2 on the first pass.
                    rCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                    SheetName = Chk_ListofWorkSheet.CheckedItems(i).ToString
                    ' An unqualified Range resolves against the active sheet, so the source sheet
                    ' must be selected before the copy and the collate sheet reselected before the
                    ' paste.
                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                    Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    Globals.ThisAddIn.Application.Cells(rCnt, 1).Value = Cp
                    Globals.ThisAddIn.Application.Cells(rCnt, 2).Value = SheetName
                    Globals.ThisAddIn.Application.Cells(rCnt, 3).Select()
                    ' With Transpose, a block of Diff rows lands across Diff columns from column
                    ' 3, the same columns the Column_ headers cover.
                    If Chk_Transpose.Checked = True Then
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                    Else
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                    End If
                Next
            Catch ex As Exception

            End Try
            Dim FilePath As New FolderBrowserDialog
            Dim Cntr_F As Long = 1
            FilePath.ShowNewFolderButton = Not True
            If FilePath.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Count here is the number of characters in the path, so an empty path ends the
                ' run.
                If FilePath.SelectedPath.Count = 0 Then
                    Exit Sub
                End If
                xDirect = FilePath.SelectedPath + "\"
                ' The first Dir call with the folder path lists its files; each later Dir() call
                ' returns the next name, and "" ends the loop.
                xFname = Dir(xDirect, vbNormal)
                Do Until xFname = ""

                    ' The collating workbook is skipped by name; the comparison ignores case.
                    If Cp = xFname Then

                        GoTo nxt

                    End If
                    Cntr_F = Cntr_F + 1
                    Try
                        ' A file Excel cannot open as a workbook is skipped. An opened workbook
                        ' becomes active, so the Worksheets loop below walks its sheets.
                        Globals.ThisAddIn.Application.Workbooks.Open(xDirect & xFname)
                    Catch ex As Exception
                        GoTo nxt
                    End Try
                    Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    For Each sht In Globals.ThisAddIn.Application.Worksheets()
                        ' Sheets with no non-blank cells are deleted as long as more than one
                        ' sheet remains. The count is checked again on each pass, and
                        ' DisplayAlerts is off, so no prompt appears.
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(sht.UsedRange) = 0 AndAlso Globals.ThisAddIn.Application.Worksheets.Count > 1 Then
                            sht.Delete
                        End If
                    Next

                    STartProgressBar()
                    For s As Integer = 0 To Chk_ListofWorkSheet.CheckedItems.Count - 1
                        SheetName = Chk_ListofWorkSheet.CheckedItems(s).ToString
                        ' If the opened workbook has no sheet of that name, that sheet name is
                        ' skipped and nothing is copied for it.
                        Try
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                        Catch ex As Exception
                            Continue For
                        End Try
                        Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                        ' Going back to the collating workbook by its stored name lets
                        ' Sheets(FileName) resolve to the collate sheet and not to a sheet in the
                        ' source workbook.
                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Dim rCnt1 As Integer
                        rCnt1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                        Globals.ThisAddIn.Application.Cells(rCnt1, 1).Value = xFname
                        Globals.ThisAddIn.Application.Cells(rCnt1, 2).Value = SheetName
                        Globals.ThisAddIn.Application.Cells(rCnt1, 3).Select()
                        If Chk_Transpose.Checked = True Then
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                        Else
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                        End If

                        ' The source workbook is activated again so the next checked sheet name is
                        ' looked up in it.
                        Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
                    Next
                    Catch ex As Exception
                        ' The opened workbook is closed without saving, and the error is rethrown
                        ' to the outer Catch. That ends the whole run without the progress bar
                        ' being ended.
                        Globals.ThisAddIn.Application.Workbooks(xFname).Close(False)
                        Throw
                    End Try
                    Globals.ThisAddIn.Application.Workbooks(xFname).Close()
' Both skip paths jump here, so the folder enumeration still moves on to the next file.
nxt:
                    xFname = Dir()
                Loop
            Else
                ' A cancelled dialog ends the run, leaving the collate sheet with only the active
                ' workbook's rows.
                EndProgressBar()
                Exit Sub
            End If

            Try
                ' Errors from these two calls are swallowed, so the header formatting below still
                ' runs.
                EmpCol()
                FillColumn()
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            ' Row 1 of the active sheet is made bold and centred, its tab gets colour index 33,
            ' and the columns are fitted to their contents.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            EndProgressBar()

            ' Closing the form does not end this method, so the Excel settings below are still
            ' restored.
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' Any error that escapes the steps above restores screen updating and alerts, and
            ' leaves the form open.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

End Class
