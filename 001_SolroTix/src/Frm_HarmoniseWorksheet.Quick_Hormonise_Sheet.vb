' Tidies the active worksheet into a plain table, but only when the single-sheet option is chosen.
' It strips the sheet name and the row-one headers down to letters, digits and underscores, and
' unmerges cells. It then names blank headers, makes duplicate headers unique, deletes empty rows
' and columns, and removes pictures, shapes and embedded objects. Each step sits in its own Try
' block that swallows errors, so a failed step is skipped and the next one works on whatever the
' sheet now holds. Option Compare Text makes the `=` string tests below case-insensitive;
' ArrayList.Contains is not affected by it.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Tools.Excel


Partial Public Class Frm_HarmoniseWorksheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the clean-up in a fixed order. Header naming must come before the duplicate pass,
    ''' because the duplicate pass compares the names that the earlier steps wrote into row 1.
    ''' </summary>
    Sub Quick_Hormonise_Sheet()
        ' With the option unchecked nothing runs, and the form stays open.
        If Rb_SingleSheet.Checked = True Then

            ErrorProvider1.Clear()
            Try


                ' The progress display started here is ended through EndPrb on both the success
                ' path and the failure path.
                StartPrB()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                'Names For The Sheet
                Try
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Dim WsName As String = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name.ToString

                    ' Keeps only ASCII letters, digits and underscores, so "Sales Q1 (draft)"
                    ' becomes "SalesQ1draft". If the cleaned name is rejected, for example when it
                    ' is empty or taken, the assignment throws. The old name then stays, and the
                    ' autofit and alert reset on the next lines are skipped.
                    Dim CleanStr As String = Regex.Replace(WsName, "[^A-Za-z0-9_]", "")
                    Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name = CleanStr
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Try
                    'UNMERGE
                    Globals.ThisAddIn.Application.ActiveSheet.rows(1).entirerow.select()
                    ' Selecting row 1 and unmerging the selection splits merged header cells
                    ' before any header is read.
                    Dim myMergedRange As Excel.Range = CType(Globals.ThisAddIn.Application.Selection, Excel.Range)
                    myMergedRange.UnMerge()
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True


                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Try
                    'Unmerge All
                    Globals.ThisAddIn.Application.Cells(1, 1).select()

                    ' This address spans the full grid of 16384 columns by 1048576 rows, so every
                    ' merge on the sheet is split, not just those in row 1.
                    Globals.ThisAddIn.Application.Range("A1:XFD1048576").Select()

                    Dim myMergedRange As Excel.Range = CType(Globals.ThisAddIn.Application.Selection, Excel.Range)
                    myMergedRange.UnMerge()
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    ' Puts the selection back on A1 after the whole-sheet selection above.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True


                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                '-------------------------------
                ' Remove Backline Space
                Try
                    ' This gives the index of the last used column, not a column count. A used
                    ' range that starts at column C (3) and spans 4 columns gives 3 + 4 - 1 = 6,
                    ' so empty leading columns A and B are visited too.
                    Dim total_Cols As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count() - 1
                    For loop_Coloumn As Long = 0 To total_Cols - 1
                        Dim str As String

                        ' An empty cell reads as Nothing, and a numeric header such as 2024 is
                        ' converted to the text "2024".
                        str = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, loop_Coloumn + 1).value

                        ' Comparing a String with Nothing is also true for "", so both empty forms
                        ' skip the cleaning.
                        If Not str = Nothing Then
                            ' "Unit Price ($)" becomes "UnitPrice". A header made only of symbols
                            ' becomes "" and is given a generated name by the next step.
                            Dim cleanValue As String = Regex.Replace(str, "[^A-Za-z0-9_]", "")

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, loop_Coloumn + 1).value = cleanValue
                        End If
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                'Remove Blank Coloumn
                Try
                    Dim total_Cols As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count() - 1
                    For loop_Coloumn As Long = 0 To total_Cols - 1
                        Dim str As String = Globals.ThisAddIn.Application.ActiveSheet.cells(1, loop_Coloumn + 1).value
                        ' Blank, empty and whitespace-only headers all get the user's prefix plus
                        ' the 1-based column number. With the prefix "Column", column 4 becomes
                        ' "Column4".
                        If str = Nothing Then

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, loop_Coloumn + 1).value = Txt_NameBlankColumn.Text & (loop_Coloumn + 1)
                        Else
                            If Len(str.Trim()) = 0 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, loop_Coloumn + 1).value = Txt_NameBlankColumn.Text & (loop_Coloumn + 1)
                            End If
                        End If
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ''Remove Dublicate Coloum
                Try
                    ' Holds every header already assigned, from left to right, so each new header
                    ' is checked against all headers to its left.
                    Dim columnString As New ArrayList()
                    For loop_Coloumn As Long = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                        Dim loopNumber As Integer = 1

                        Dim str As String = Globals.ThisAddIn.Application.ActiveSheet.cells(1, loop_Coloumn).value


                        ' The counter is appended to the running string, so suffixes build on each
                        ' other. With "Amt" and "Amt1" already taken, a third "Amt" tries "Amt1",
                        ' then "Amt12", and keeps "Amt12".
                        While columnString.Contains(str)

                            str &= loopNumber
                            loopNumber += 1
                        End While

                        ' Contains uses case-sensitive equality, so "amt" and "Amt" both stay
                        ' unchanged.
                        columnString.Add(str)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, loop_Coloumn).value = str

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                'Remove Blank Rows
                Try
                    ' Works from the bottom up so that a deleted row never shifts a row that has
                    ' not yet been checked. The used-range row count serves as the last row index.
                    For loop_row As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count To 1 Step -1

                        ' CountA counts every non-empty cell, so a row holding only a formula that
                        ' returns "" is kept.
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(loop_row)) = 0 Then
                            Globals.ThisAddIn.Application.ActiveSheet.rows(loop_row).entirerow.delete()
                        End If

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ''Images, OLE & Drawing Objs 
                Try
                    ' Obtain references to Pictures collection on wSheet
                    ' worksheet, then ...delete all images on the sheet
                    For Each Img In Globals.ThisAddIn.Application.ActiveSheet.Pictures
                        ' Deletes each picture in turn. Any failure in this block skips the
                        ' remaining deletions, including the shape, OLE and drawing-object
                        ' removals.
                        Img.Delete()
                    Next
                    For Each sShape In Globals.ThisAddIn.Application.ActiveSheet.Shapes
                        sShape.Delete()
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.OLEObjects.delete()
                    Globals.ThisAddIn.Application.ActiveSheet.DrawingObjects.Delete()

                Catch ex As Exception
                End Try
                ' Runs outside the Try, so an autofit failure here falls through to the outer
                ' handler and ends the whole clean-up.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                'Remove Blank Coloumn
                Try
                    Dim total_Cols As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count() - 1
                    Dim total_address As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address()

                    ' Goes right to left for the same reason as the row loop: deleting a column
                    ' shifts the columns to its right.
                    For loop_Coloumn As Long = total_Cols To 1 Step -1
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(loop_Coloumn)) = 0 Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(loop_Coloumn).EntireColumn.Delete()
                        End If
                    Next
                    ' When the sheet has no AutoFilter this call fails, and the autofit on the
                    ' next line is skipped for this step.
                    Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True


                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                'CLEAR EXTRA DATA 
                Try
                    Dim total_Cols As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count() - 1

                    For loop_Coloumn As Long = total_Cols To 1 Step -1
                        ' Deletes a column whose one non-empty cell lies below a blank row-1 cell,
                        ' such as a stray value with no header. The comparison with vbNullString
                        ' is also true for an empty cell.
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(loop_Coloumn)) = 1 Then
                            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, loop_Coloumn).value = vbNullString Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(loop_Coloumn).EntireColumn.Delete()

                            End If


                        End If
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True

                Try
                    If Chk_WorkbookName.Checked Then
                        ' Saves only when the user ticked the option. A failed save is reported and
                        ' the form still closes.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    End If
                Catch ex As Exception
                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


                EndPrb()

                ' Screen updating is restored whether or not the save above succeeded.
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                ' Reached only when code outside the inner Try blocks fails. The progress display
                ' is ended, and screen updating is turned back on.
                EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
            EndPrb()
            ' The form closes whether the clean-up succeeded or failed.
            Me.Close()
        End If
    End Sub

End Class
