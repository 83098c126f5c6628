' Collects, into a new summary sheet added to the active workbook, the block around a searched
' text from each checked worksheet of that workbook and of any chosen secondary workbooks. The
' search text is taken from the current Excel selection when it can be read. The Rb_Row, Rb_Column
' and Rb_Cells buttons decide whether the match is extended right, extended down or kept as one
' cell, and Chk_Transpose1 decides whether it is pasted transposed. Each block goes to the next
' free row, with its workbook and sheet names in the first two columns. State passes through
' form-level fields such as Cp, FileName, SheetName, RangeFrom and RangeTo, and through Excel's
' active workbook, sheet and selection, so the Select and Activate calls must run in the order
' shown.
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    Private Sub AggregateWorkbook1()

        Try
            ' If the selection's value cannot be read or shown as text, the failure is swallowed
            ' and the textbox keeps the text it already held.
            CellContent = Globals.ThisAddIn.Application.Selection.Value
            Txt_CellContent.Text = CellContent
        Catch ex As Exception

        End Try

        Try
            ' In VB, comparing a string with Nothing also matches an empty string, so a blank
            ' textbox stops the run here, before any sheet is added.
            If Txt_CellContent.Text = Nothing Then
                ErrorProvider1.SetError(Txt_CellContent, "Please enter cell content")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            ' Screen updating and alerts stay off until the end, and both exit paths below switch
            ' them back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Cp is written as the source name for primary sheets and is used to reactivate the
            ' summary workbook after each secondary copy.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The new sheet is placed after the last sheet and becomes the active sheet, which is
            ' the sheet the naming below renames.
            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
            Try
                FileName = "Collate"
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName

            Catch ex As Exception
                ' Excel refuses a duplicate sheet name, so an existing Collate sheet leads here,
                ' giving for example Collate37 at minute 37; if that name is also taken, the outer
                ' handler ends the run and the new sheet keeps its default name.
                FileName = "Collate" & Now.Minute
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            End Try
            Globals.ThisAddIn.Application.Sheets(FileName).Select()

            ' Row 1 holds the headers, so the used-range count on the first pass is 1 and the
            ' first block lands in row 2.
            Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
            Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"

            Dim k As Integer
            Try

                For i As Integer = 0 To Chk_ListofWorkSheet1.CheckedItems.Count - 1
                    ' k is read from the summary sheet, which is active here because each pass
                    ' ends by selecting it; a transposed six-cell row block pasted at row 2 fills
                    ' C2:C7, so the next k is 8.
                    k = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                    SheetName = Chk_ListofWorkSheet1.CheckedItems.Item(i).ToString
                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                    Try
                        Dim cellSelect As String = Nothing
                        ' The search covers formulas, matches part of a cell, ignores case and
                        ' starts after the sheet's active cell; when nothing matches, Find returns
                        ' Nothing, Select throws, and the catch below skips this sheet.
                        Globals.ThisAddIn.Application.Cells.Find(Txt_CellContent.Text, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, searchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, matchcase:=False, SearchFormat:=False).Select()
                        Addr = Globals.ThisAddIn.Application.Selection.Address
                        ' Removing the dollar signs turns an address such as $C$5 into C5, the
                        ' form used to build ranges below.
                        Addr = Addr.Replace("$", "")
                        Globals.ThisAddIn.Application(Addr & "").Select()
                        If Rb_Row.Checked = True Then
                            ' End stops at the last filled cell before the first blank, so a gap
                            ' in the row cuts the block short; a blank directly after the match
                            ' limits the copy to that cell.
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.Selection.Offset(0, 1)) > 0 Then
                                Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                            End If
                        ElseIf Rb_Column.Checked = True Then
                            ' Unlike row mode, there is no blank check here, so when the cell
                            ' under the match is empty, End jumps to the next filled cell below it
                            ' or to the sheet's last row.
                            Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                        ElseIf Rb_Cells.Checked = True Then
                            Globals.ThisAddIn.Application(Addr & "").Select()

                        End If

                        Addr1 = Globals.ThisAddIn.Application.Selection.Address

                        Addr1 = Addr1.Replace("$", "")

                        ' A block address such as C5:H5 splits into C5 and H5; a single address
                        ' such as C5 has no second part, so index 1 throws and RangeTo falls back
                        ' to RangeFrom.
                        Try
                            RangeFrom = Addr1.Split(":")(0)
                        Catch ex As Exception

                        End Try

                        Try

                            RangeTo = Addr1.Split(":")(1)
                        Catch ex As Exception
                            RangeTo = RangeFrom

                        End Try


                    Catch ex As Exception

                        EndProgressBar()
                        MessageBox.Show(" " & SheetName & " : " & "Cell content mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The summary sheet is reselected so that the next pass reads k from it.
                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Continue For

                    End Try

                    Globals.ThisAddIn.Application($"{RangeFrom} : {RangeTo}" & "").Copy()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Globals.ThisAddIn.Application.Sheets(FileName).Select()

                    ' Column A gets the summary workbook's name and column B the sheet name, and
                    ' the block is pasted from column C of the same row.
                    Globals.ThisAddIn.Application.Cells(k, 1).Value = Cp
                    Globals.ThisAddIn.Application.Cells(k, 2).Value = SheetName
                    Globals.ThisAddIn.Application.Cells(k, 3).Select()

                    ' The clipboard still holds the range copied from the source sheet; with
                    ' transpose on, a row block runs down column C and a column block runs across
                    ' row k.
                    If Chk_Transpose1.Checked = True Then
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                    Else
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)

                    End If

                    Globals.ThisAddIn.Application.Sheets(FileName).Select()


                Next

            Catch ex As Exception

            End Try

            Try
                ' CellCon lists the secondary workbook file names. The placeholder entry is
                ' skipped, and Option Compare Text makes that test case-insensitive.
                For l As Integer = 0 To CellCon.Count - 1
                    ActiveSheetName = CellCon.Item(l).ToString
                    If ActiveSheetName = "-Select Secondary Workbook-" Then
                        Continue For
                    End If

                    ' xDirect is joined directly to the file name, so it must already end with a
                    ' path separator.
                    Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    STartProgressBar()

                    For m As Integer = 0 To Chk_Sec_ListofWorkSheet1.CheckedItems.Count - 1
                        SheetName = Chk_Sec_ListofWorkSheet1.CheckedItems.Item(m).ToString

                        ' Entries in the secondary list are a sheet name followed by an underscore
                        ' and the workbook file name. EndsWith is a .NET method, so unlike = it
                        ' ignores Option Compare Text and compares case-sensitively.
                        If SheetName.EndsWith("_" & ActiveSheetName) Then
                            Dim AS1 As String = Nothing
                            AS1 = ActiveSheetName.Length
                            AS1 = AS1 + 1
                            ' AS1 is the file name's length plus one for the underscore; for
                            ' Jan_Data.xlsx in Data.xlsx that is 10, which leaves Jan.
                            SheetName = SheetName.Substring(0, SheetName.Length - AS1)
                            ' The secondary workbook is activated again, since the previous sheet
                            ' left the summary workbook active.
                            Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Activate()
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                            Try
                                Dim cellSelect As String = Nothing
                                Globals.ThisAddIn.Application.Cells.Find(Txt_CellContent.Text, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, searchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, matchcase:=False, SearchFormat:=False).Select()
                                Addr = Globals.ThisAddIn.Application.Selection.Address
                                Addr = Addr.Replace("$", "")
                                Globals.ThisAddIn.Application(Addr & "").Select()
                                If Rb_Row.Checked = True Then
                                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.Selection.Offset(0, 1)) > 0 Then
                                        Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                                    End If
                                ElseIf Rb_Column.Checked = True Then
                                    Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                                ElseIf Rb_Cells.Checked = True Then
                                    Globals.ThisAddIn.Application(Addr & "").Select()

                                End If

                                Addr1 = Globals.ThisAddIn.Application.Selection.Address

                                Addr1 = Addr1.Replace("$", "")

                                Try
                                    RangeFrom = Addr1.Split(":")(0)
                                Catch ex As Exception

                                End Try

                                Try

                                    RangeTo = Addr1.Split(":")(1)
                                Catch ex As Exception
                                    RangeTo = RangeFrom

                                End Try

                            Catch ex As Exception

                                EndProgressBar()
                                MessageBox.Show(" " & SheetName & " : " & "Cell content mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' A mismatch skips only this sheet, because the next entry
                                ' reactivates the secondary workbook before its search.
                                Continue For

                            End Try

                            Globals.ThisAddIn.Application($"{RangeFrom} : {RangeTo}" & "").Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            ' The summary sheet must be active again before K1 is read, since K1
                            ' comes from its used range.
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            Dim K1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                            Globals.ThisAddIn.Application.Cells(K1, 1).Value = ActiveSheetName
                            Globals.ThisAddIn.Application.Cells(K1, 2).Value = SheetName
                            Globals.ThisAddIn.Application.Cells(K1, 3).Select()
                            If Chk_Transpose1.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)

                            End If


                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()


                        End If

                    Next
                    Globals.ThisAddIn.Application.Workbooks.Item(ActiveSheetName).Close()
                Next


            Catch ex As Exception
                ' Any failure in the secondary loop abandons the remaining workbooks. The workbook
                ' in hand is closed unless it is the summary workbook, and a failed close, such as
                ' after a failed Open, is ignored.
                Try
                    If ActiveSheetName <> Cp Then
                        Globals.ThisAddIn.Application.Workbooks.Item(ActiveSheetName).Close()
                    End If
                Catch
                End Try
                MessageBox.Show(" " & ActiveSheetName & " : " & ex.Message, "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try


            Try
                ' Failures in these two follow-up calls are ignored, so the header formatting and
                ' the restoring of settings below still run.
                FillColumn()
                EmpCol()
            Catch ex As Exception

            End Try


            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
            Globals.ThisAddIn.Application.Sheets(FileName).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

            EndProgressBar()
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' Any failure not handled above lands here, and alerts and screen updating are
            ' switched back on.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try

    End Sub


End Class
