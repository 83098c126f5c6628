' Collects one cell range from every worksheet ticked in the list onto a new sheet in the active
' workbook, one block per sheet, with the sheet's name in column A. SingleWorkBook checks the From
' and To boxes and strips the leading letters to get the row numbers. Their difference sets how
' many Column_n headers are written. Each ticked sheet's range is then copied below the used rows
' of the new sheet, transposed if asked, before EmpCol and FillColumn run and the header row is
' formatted. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions

Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    Private Sub SingleWorkBook()
        Try
            ' The active sheet's name is taken before a new sheet is added; a failure leaves
            ' ActShtName as it was.
            ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Catch ex As Exception

        End Try

        Try
            ' A blank box is flagged and the routine stops before anything in the workbook
            ' changes.
            If Trim(Txt_RangeFrom.Text) = vbNullString Then
                ErrorProvider1.SetError(Txt_RangeFrom, "Please enter range from value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If Trim(Txt_RangeTo.Text) = vbNullString Then
                ErrorProvider1.SetError(Txt_RangeTo, "Please enter range to value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            RangeFrom = Txt_RangeFrom.Text
            RangeTo = Txt_RangeTo.Text

            Try
                ' The row and column numbers of the two references are compared.
                If Globals.ThisAddIn.Application.Range(RangeFrom).Row > Globals.ThisAddIn.Application.Range(RangeTo).Row Or Globals.ThisAddIn.Application.Range(RangeFrom).Column > Globals.ThisAddIn.Application.Range(RangeTo).Column Then
                    ' A reference that Excel cannot parse throws inside the check and is passed
                    ' over here, so only the row-number step below rejects it.
                    ErrorProvider1.SetError(Txt_RangeFrom, "To cell reference cannot be greater than From cell reference")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            Try
                ' The first one, two and three characters of each reference are kept for the
                ' letter tests below; when a reference is too short, Substring throws and the
                ' variable keeps its earlier value.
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

        ' Reset so that a reference with no leading letter leaves an empty row part, which the
        ' CDbl step rejects.
        FromRange = ""
        ToRange = ""
        Try
            ' The tests run from the shortest prefix to the longest, so the longest all-letter
            ' prefix wins; for "AB12", one and two letters match and "AB1" does not, so FromRange
            ' becomes "12".
            If Regex.IsMatch(RngFrmVal, "[A-Za-z]") Then
                FromRange = RangeFrom.Remove(0, 1)
            End If
        Catch ex As Exception
        End Try
        Try
            If Regex.IsMatch(RngFrmVal1, "[A-Za-z][A-Za-z]") Then
                FromRange = RangeFrom.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        Try
            If Regex.IsMatch(RngFrmVal2, "[A-Za-z][A-Za-z][A-Za-z]") Then
                FromRange = RangeFrom.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try

        Try
            If Regex.IsMatch(RngToVal, "[A-Za-z]") Then
                ToRange = RangeTo.Remove(0, 1)
            End If
        Catch ex As Exception
        End Try
        Try
            If Regex.IsMatch(RngToVal1, "[A-Za-z][A-Za-z]") Then
                ToRange = RangeTo.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        Try
            If Regex.IsMatch(RngToVal2, "[A-Za-z][A-Za-z][A-Za-z]") Then
                ToRange = RangeTo.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try

        ' Row count of the range, e.g. A3 to A7 gives 7 - 3 + 1 = 5. A row part that is not a
        ' number is reported on the From box.
        Try
            Diff = CDbl(ToRange) - CDbl(FromRange) + 1
        Catch ex As Exception
            ErrorProvider1.SetError(Txt_RangeFrom, "Please enter a valid cell reference")
            Exit Sub
        End Try

        Try

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The new sheet goes directly after the active sheet and becomes active; screen
            ' updating and alerts stay off until the end.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
            Try
                FileName = "Collate"
                ' Renaming throws if a sheet named Collate exists, and the fallback adds the
                ' current minute, e.g. 14:07 gives Collate_7.
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            Catch
                FileName = "Collate_" & Now.Minute
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            End Try
            Globals.ThisAddIn.Application.Sheets(FileName).Select()
            Globals.ThisAddIn.Application.Cells(1, 1) = "Worksheet Name"
            Dim wKLcnt As Long = 1
            Dim wkscount, wkcount As Long
            ' One header per row of the range, starting in column B; a Diff of 5 fills B1:F1 with
            ' Column_1 to Column_5.
            For i As Double = 0 To CDbl(Diff) - 1
                wKLcnt += 1
                Globals.ThisAddIn.Application.Cells(1, wKLcnt) = "Column_" & (wKLcnt - 1)
            Next
            wkscount = 1
            wkcount = 1
            GlobalVariable1.STartProgressBar()
            For cnt As Integer = 0 To Chk_ListofWorkSheet.CheckedItems.Count - 1
                Dim CopyColCnt As Integer
                ' The Collate sheet is active here, so this is its next free row; on the first
                ' pass only the header row is used, giving 2.
                CopyColCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                wkscount += 1
                wkcount += 1
                SheetName = Chk_ListofWorkSheet.CheckedItems.Item(cnt).ToString()
                Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo, ).Copy()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                ' The sheet name goes in column A and the paste starts in column B of the same
                ' row; transposing turns the range's rows into columns under the Column_n headers.
                Globals.ThisAddIn.Application.Cells(CopyColCnt, 1).Value = SheetName
                Globals.ThisAddIn.Application.Cells(CopyColCnt, 2).Select()
                If Chk_Transpose.Checked = True Then
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                Else
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                End If

            Next


            Try
                ' Both run on the filled Collate sheet, and any error from them is ignored so
                ' formatting still happens.
                EmpCol()
                FillColumn()
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            ' The form closes before the progress bar ends and the Excel settings are restored.
            Me.Close()
            GlobalVariable1.EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' On any failure after the sheet is added, the progress bar is ended and the message
            ' is shown, but screen updating and alerts are not switched back on.
            GlobalVariable1.EndProgressBar()
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
