' When the single-sheet option is selected, this cleans the active Excel sheet so that its first
' row can serve as field names. It strips the sheet name and the first-row headings down to
' letters, digits and underscores, unmerges cells, names blank headings, and makes repeated
' headings unique. It then deletes empty rows, drawn objects, empty columns and columns holding
' only a heading, and optionally saves the workbook. Each step sits in its own Try with an empty
' Catch, so an error ends only the rest of that step. Option Compare Text makes the string
' equality tests below case-insensitive.
Option Compare Text

Partial Public Class Frm_HarmoniseWorksheet
    Inherits System.Windows.Forms.Form

    Sub Basic_Hormonise_Sheet()
        ' Nothing happens unless Rb_SingleSheet is ticked, and then every step works on whichever
        ' sheet is active at the time.
        If Rb_SingleSheet.Checked = True Then
            Me.ErrorProvider1.Clear()
            Try
                With Globals.ThisAddIn.Application
                    .ScreenUpdating = False
                End With
                ' Rename Sheet to FixCoding
                Try
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Dim Original_SheetName As String
                    Original_SheetName =
                    Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name.ToString
                    Dim FixCoding_Name As String
                    ' Anything other than ASCII letters, digits and underscore is removed, so
                    ' "Sales Q1-Data" becomes "SalesQ1Data". If the result is empty or already
                    ' used by another sheet, the assignment throws and the empty Catch skips the
                    ' rest of this step.
                    FixCoding_Name = System.Text.RegularExpressions.Regex.Replace(Original_SheetName, "[^A-Za-z0-9_]", "")
                    Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name = FixCoding_Name
                    ' Autosize cell width 
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                Catch ex As Exception

                End Try

                ' Remove MergeCell 
                Globals.ThisAddIn.Application.DisplayAlerts = False
                With Globals.ThisAddIn.Application
                    .ScreenUpdating = False
                End With

                Try
                    ' Row 1 is unmerged on its own first, before the pass over the whole grid
                    ' below.
                    Globals.ThisAddIn.Application.ActiveSheet.rows(1).entirerow.select()
                    Dim Sel As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Selection
                    Sel.UnMerge()
                    ' Autosize cell width
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception

                End Try
                '10.Removing Merge Cell of all areas in worksheet
                ' turn off screen updating to make program faster
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Try
                    Globals.ThisAddIn.Application.Cells(1, 1).select()
                    ' A1:XFD1048576 is the full extent of the grid. Unmerging keeps each value
                    ' only in the top-left cell of its former merged area, which is why the
                    ' blank-heading step further down is needed.
                    Globals.ThisAddIn.Application.Range("A1:XFD1048576").Select()
                    Dim Sel As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Selection
                    Sel.UnMerge()
                    ' Autosize cell width 
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' g. Change first row of raw data to follow right VBA coding
                ' turn off screen updating to make program faster
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Try
                    ' The last used column is the first used column plus the used width minus one.
                    ' For a used range of C1:F10 this is 3+4-1=6, so the loop also visits the
                    ' empty leading columns A and B.
                    Dim LastColumn As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count - 1
                    ' Walks from column A to the last column of the used range.
                    For n = 0 To LastColumn - 1
                        ' Assigning the cell value to a String converts numeric headings to text.
                        ' A cell holding an error value makes the conversion throw, which ends
                        ' this step.
                        Dim CheckString As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, n + 1).value
                        ' Comparing a String with Nothing treats Nothing as an empty string, so
                        ' both empty cells and "" are skipped.
                        If Not CheckString = Nothing Then
                            ' Cleaning can leave a heading empty, for example "%" becomes "". The
                            ' next step then gives it a generated name.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, n + 1).value =
            System.Text.RegularExpressions.Regex.Replace(CheckString, "[^A-Za-z0-9_]", "")
                        End If
                    Next n
                    ' Autosize cell width
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception

                End Try
                ' 6. Change all Blank first row cell of raw data in case exists
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Try
                    Dim LastColumn As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count - 1
                    For n = 0 To LastColumn - 1
                        Dim CheckString As String = Globals.ThisAddIn.Application.ActiveSheet.cells(1, n + 1).value
                        ' Blank or whitespace-only headings take the text from Txt_NameBlankColumn
                        ' followed by the column number. Because + binds tighter than &, n + 1 is
                        ' added first, so the text "Col" at n=2 gives "Col3".
                        If CheckString = Nothing Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, n + 1).value = Txt_NameBlankColumn.Text & n + 1
                        ElseIf Len(CheckString.Trim) = 0 Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, n + 1).value = Txt_NameBlankColumn.Text & n + 1
                        Else

                        End If
                    Next n
                    ' Autosize cell width 
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception

                End Try

                ' Get the names and index in case have duplicate columns names (headings)
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Try

                    Dim Arr_Name As New ArrayList
                    ' The same last-column formula is used here, so every column from A onward is
                    ' checked for duplicates.
                    Dim maxCol As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                    For index As Long = 1 To maxCol
                        Dim counter As Integer = 1 ' Max show 999 columns here
                        Dim Name As String = Globals.ThisAddIn.Application.ActiveSheet.cells(1, index).Value
                        ' The counter is appended to the name that has already been extended. With
                        ' "ID" and "ID1" already taken, "ID" becomes "ID1" and then "ID12".
                        ' ArrayList.Contains uses Equals, which is case-sensitive regardless of
                        ' Option Compare, so "id" and "ID" both stay as they are.
                        While Arr_Name.Contains(Name)  'If it's a duplicate name
                            Name = Name & counter
                            counter += 1
                        End While
                        Arr_Name.Add(Name)
                        ' Every heading is written back, including the ones left unchanged.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, index).Value = Name
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception

                End Try

                ' Delete blank rows
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Try
                    Dim RowCnt As Long
                    ' This is the row count of the used range, not its last row. For a used range
                    ' of A3:D10 it is 8, so rows 1 to 8 are checked.
                    RowCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.Count
                    ' The loop goes bottom-up so that deleting a row does not shift rows that have
                    ' not been visited yet.
                    For i = RowCnt To 1 Step -1
                        ' CountA counts non-empty cells, so a result of 0 marks a completely empty
                        ' row.
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i)) = 0 Then
                            Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete()
                        End If
                    Next i
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Try
                    ' Pictures, shapes, OLE objects and drawing objects are removed in that order.
                    ' An error at any point skips the remaining deletions.
                    For Each shp In Globals.ThisAddIn.Application.ActiveSheet.Pictures
                        shp.Delete()
                    Next

                    For Each shp In Globals.ThisAddIn.Application.ActiveSheet.Shapes
                        shp.Delete()
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.OLEObjects.delete()
                    Globals.ThisAddIn.Application.ActiveSheet.DrawingObjects.Delete()
                Catch ex As Exception
                End Try

                ' Autosize cell width 
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Try
                    Dim LastColumn As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1 ' Get Last Column from Range
                    Dim Address_UsedRange As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                    ' The loop goes right to left so that deleting a column does not renumber
                    ' columns that are still to be checked.
                    For n = LastColumn To 1 Step -1
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(n)) = 0 Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(n).EntireColumn.Delete()
                        End If
                    Next
                    ' If the sheet has no AutoFilter, or no filter is applied, this call throws
                    ' and the Catch skips the autofit that follows.
                    Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' Delete column only include first row data
                Try
                    Dim LastColumn As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1 ' Get Last Column from Range
                    For n = LastColumn To 1 Step -1
                        ' check count if include 1 not blank in first row
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(n)) = 1 Then
                            If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, n).value Is Nothing Then
                                'Delete
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(n).EntireColumn.Delete()
                            End If
                        End If
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Try
                    ' The workbook is saved only when Chk_WorkbookName is ticked. A failed save is
                    ' reported.
                    If Chk_WorkbookName.Checked Then Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Catch ex As Exception
                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Display alerts and screen updating are restored only at the end of this Try. The
                ' outer Catch below turns screen updating back on but does not restore alerts.
                GlobalVariable1.EndPrb()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                ' This outer Catch handles errors raised outside the per-step Try blocks, such as
                ' the autofit that sits between two of the steps.
                GlobalVariable1.EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
            GlobalVariable1.EndPrb()
        End If
    End Sub
End Class
