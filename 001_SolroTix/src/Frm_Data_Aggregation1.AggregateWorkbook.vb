' Gathers one cell range from chosen sheets of the active workbook and of listed secondary
' workbooks onto a new summary sheet, tagging each pasted block with its workbook and sheet name.
' AggregateWorkbook reads the From and To references, checks and splits them, writes a header row,
' then copies each checked sheet's range below the last used row. It shares state with the rest of
' the class through fields such as RangeFrom, FileName and Cp, and it measures the next free row
' only while the summary sheet is active. The four button handlers reorder Chk_ListofWorkSheet,
' which sets the order in which primary sheets are collected. Option Compare Text makes the =
' string tests in this file ignore letter case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

#Region "Aggregate each sheets into a single sheet"
    Private Sub AggregateWorkbook()
        Try
            ' Trim of an empty or blank box compares equal to Nothing, so a missing From reference
            ' flags the box and stops before any workbook is touched.
            If Trim(Txt_RangeFrom.Text) = Nothing Then
                Me.ErrorProvider1.SetError(Txt_RangeFrom, "Please enter range from value")
                Exit Sub
            End If

        Catch ex As Exception

        End Try

        Try
            If Trim(Txt_RangeTo.Text) = Nothing Then
                Me.ErrorProvider1.SetError(Txt_RangeTo, "Please enter range to value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' RangeFrom and RangeTo are class fields, used below both as the copy range and as the
            ' source of the row numbers.
            RangeFrom = Me.Txt_RangeFrom.Text
            RangeTo = Me.Txt_RangeTo.Text

            Try
                ' Compares the row and column numbers of the two references, not their text.
                If Globals.ThisAddIn.Application.Range(RangeFrom).Row > Globals.ThisAddIn.Application.Range(RangeTo).Row OrElse Globals.ThisAddIn.Application.Range(RangeFrom).Column > Globals.ThisAddIn.Application.Range(RangeTo).Column Then
                    Me.ErrorProvider1.SetError(Me.Txt_RangeFrom, "To cell reference cannot be greater than From cell reference")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            Try
                ' The first one, two and three characters are kept apart so the letter tests below
                ' can tell how many column letters lead the reference; a reference shorter than a
                ' prefix makes Substring throw, which is caught here.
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

        ' IsMatch is unanchored, but each prefix is exactly as long as its pattern, so a test
        ' passes only when that prefix is all letters. For B12 the prefixes are B, B1 and B12, so
        ' only the one-letter test passes and FromRange becomes 12; for AB5 the two-letter test
        ' passes and FromRange becomes 5.
        Try
            'Check If first Cellrefence is in Alphabetic Format
            If Regex.IsMatch(RngFrmVal2, "[A-Za-z][A-Za-z][A-Za-z]") Then
                FromRange = RangeFrom.Remove(0, 3)
            End If
        Catch ex As Exception

        End Try

        Try
            'Check If first Cellrefence is in Alphabetic Format
            If Regex.IsMatch(RngFrmVal1, "[A-Za-z][A-Za-z]") AndAlso Not Regex.IsMatch(RngFrmVal2, "[A-Za-z][A-Za-z][A-Za-z]") Then
                FromRange = RangeFrom.Remove(0, 2)
            End If
        Catch ex As Exception

        End Try

        Try
            'Check If first Cellrefence is in Alphabetic Format
            If Regex.IsMatch(RngFrmVal, "[A-Za-z]") AndAlso Not Regex.IsMatch(RngFrmVal1, "[A-Za-z][A-Za-z]") Then
                FromRange = RangeFrom.Remove(0, 1)
            End If
        Catch ex As Exception

        End Try

        Try
            'Check if 2nd Cellreference is in Alphabetic Format
            If Regex.IsMatch(RngToVal2, "[A-Za-z][A-Za-z][A-Za-z]") Then
                ToRange = RangeTo.Remove(0, 3)
            End If

        Catch ex As Exception

        End Try

        Try
            'Check if 2nd Cellreference is in Alphabetic Format
            If Regex.IsMatch(RngToVal1, "[A-Za-z][A-Za-z]") AndAlso Not Regex.IsMatch(RngToVal2, "[A-Za-z][A-Za-z][A-Za-z]") Then
                ToRange = RangeTo.Remove(0, 2)
            End If

        Catch ex As Exception

        End Try

        Try
            'Check if 2nd Cellreference is in Alphabetic Format
            If Regex.IsMatch(RngToVal, "[A-Za-z]") AndAlso Not Regex.IsMatch(RngToVal1, "[A-Za-z][A-Za-z]") Then
                ToRange = RangeTo.Remove(0, 1)
            End If

        Catch ex As Exception

        End Try

        ' Both hold digit strings that the subtraction turns into numbers; B12 to D20 gives 20 -
        ' 12 + 1 = 9, the number of rows in the range.
        Diff = ToRange - FromRange + 1
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The workbook name is taken before the sheet is added; it tags primary blocks and is
            ' used to reactivate this workbook after each secondary one.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The new sheet goes after the last sheet and becomes the active sheet, which the
            ' rename below relies on.
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
            Try
                FileName = ("Collate")
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            Catch ex As Exception
                ' Renaming to Collate fails when a sheet of that name already exists, so the
                ' current minute is appended, e.g. Collate37.
                FileName = "Collate" & Now.Minute
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            End Try
            Globals.ThisAddIn.Application.Sheets(FileName).Select()
            ' Columns 1 and 2 record where each block came from; pasted data starts in column 3.
            Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
            Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"

            Dim Col As Int64
            Col = 2
            ' One header per row of the range; with Diff = 9 this writes Column_2 to Column_10 in
            ' columns C to K, each label being its column number less one.
            For i = 0 To Diff - 1
                Col = (Col + 1)
                Globals.ThisAddIn.Application.Cells(1, Col) = "Column_" & Col - 1
            Next
            Dim RwCnt As Integer
            Dim c As Integer
            Try
                ' A failure on one sheet is swallowed by the inner Try, so the loop goes on to the
                ' next checked sheet.
                For c = 0 To Me.Chk_ListofWorkSheet.CheckedItems.Count - 1
                    Try
                    ' The summary sheet is active here on every pass, so this is the first empty
                    ' row under the header and earlier blocks.
                    RwCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                    SheetName = Chk_ListofWorkSheet.CheckedItems(c).ToString
                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                    ' The copy comes from the sheet just selected, so checked sheets are collected
                    ' in list order.
                    Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    Globals.ThisAddIn.Application.Cells(RwCnt, 1).Value = Cp              'Copy the workbook Name
                    Globals.ThisAddIn.Application.Cells(RwCnt, 2).Value = SheetName      'Copy the sheet name
                    Globals.ThisAddIn.Application.Cells(RwCnt, 3).Select()
                    'Paste transposed data into the new worksheet.
                    If Me.Chk_Transpose.Checked = True Then
                        ' Transposed, the Diff rows become one row under the Column_ headers;
                        ' untransposed, the block keeps its shape and may fill several rows, which
                        ' the next UsedRange count steps past.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial _
                        (Excel.XlPasteType.xlPasteAll, Transpose:=True)
                    Else
                        Globals.ThisAddIn.Application.Selection.PasteSpecial _
                            (Excel.XlPasteType.xlPasteAll, Transpose:=False)
                    End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try

            Try
                ' CellRef lists secondary workbook file names; xDirect is prefixed to each to form
                ' the path opened.
                For Ct = 0 To CellRef.Count - 1
                    Try
                    ActiveSheetName = CellRef.Item(Ct).ToString
                    ' The placeholder entry is skipped; Option Compare Text makes this test ignore
                    ' case.
                    If ActiveSheetName = "-Select Secondary Workbook-" Then
                        Continue For
                    End If

                    Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Call STartProgressBar()
                    For c = 0 To Chk_Sec_ListofWorkSheet.CheckedItems.Count - 1
                        Try
                            SheetName = Chk_Sec_ListofWorkSheet.CheckedItems(c).ToString
                            ' Secondary list entries end with an underscore and the workbook name;
                            ' only entries for the workbook just opened are taken, with that
                            ' suffix cut off. For Sheet1_Sales.xlsx and workbook Sales.xlsx,
                            ' Extract is 10 + 1 = 11 and 17 - 11 leaves Sheet1.
                            If SheetName.EndsWith("_" & ActiveSheetName) Then
                                Dim Extract As String = Nothing
                                Extract = ActiveSheetName.Length
                                Extract = Extract + 1
                                SheetName = SheetName.Substring(0, SheetName.Length - Extract)
                                ' Activating the secondary workbook first makes Sheets and Range
                                ' below refer to it.
                                Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Activate()
                                Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                'paste to the consolidate worksheet
                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                ' With the main workbook active again, the summary sheet is
                                ' reselected so the next row is measured there.
                                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                Dim RwCnt1 As Integer
                                RwCnt1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                                ' Secondary blocks are tagged with the secondary workbook name,
                                ' not Cp.
                                Globals.ThisAddIn.Application.Cells(RwCnt1, 1).Value = ActiveSheetName          'Copy the workbook Name
                                Globals.ThisAddIn.Application.Cells(RwCnt1, 2).Value = SheetName                'Copy the sheet name
                                Globals.ThisAddIn.Application.Cells(RwCnt1, 3).Select()
                                'Paste transposed data into the new worksheet.
                                If Me.Chk_Transpose.Checked = True Then
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial _
                                    (Excel.XlPasteType.xlPasteAll, Transpose:=True)
                                Else
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial _
                                        (Excel.XlPasteType.xlPasteAll, Transpose:=False)
                                End If
                            End If

                        Catch ex As Exception

                        End Try
                    Next

                    ' The workbook is closed once all its matching sheets are copied; alerts are
                    ' off, so no prompt appears.
                    Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
                    Catch ex As Exception

                    End Try
                Next

            Catch ex As Exception

            End Try

            Try
                ' Errors from these two calls are swallowed so the header formatting still runs.
                FillColumn()
                EmpCol()
            Catch ex As Exception

            End Try

            ' Formatting applies to the active sheet: header row bold and centred, tab coloured
            ' and columns fitted to content.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Call EndProgressBar()
            ' The form closes before alerts and screen updating are turned back on; the Catch
            ' below also restores both if any step in this block throws.
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try
    End Sub

#End Region

    Private Sub Btn_FullUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullUp.Click
        Try
            ' The test compares item values, not indexes; with nothing selected the index reads -1
            ' and the resulting exception is swallowed.
            If Chk_ListofWorkSheet.SelectedItem = Chk_ListofWorkSheet.Items(0) Then Exit Sub
            Dim WasChecked As Boolean = Chk_ListofWorkSheet.GetItemChecked(Chk_ListofWorkSheet.SelectedIndex)
            ' A copy goes in at the top and the original is removed by the index the list reports
            ' after the insert. With A, B, C and C selected, the list becomes C, A, B, C and then
            ' C, A, B.
            Chk_ListofWorkSheet.Items.Insert(0, Chk_ListofWorkSheet.Items(Chk_ListofWorkSheet.SelectedIndex))
            Chk_ListofWorkSheet.Items.RemoveAt(Chk_ListofWorkSheet.SelectedIndex)
            ' The moved item keeps its tick and ends selected at the top.
            Chk_ListofWorkSheet.SetItemChecked(0, WasChecked)
            Chk_ListofWorkSheet.SelectedIndex = 0
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected item with the one above by reinserting the upper item below it. With A,
    ''' B, C and C selected: B is copied to index 3 giving A, B, C, B, index 1 is removed giving A,
    ''' C, B, and B's tick is restored at index 2, since the copy comes in unticked.
    ''' </summary>
    Private Sub Btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Up.Click
        Try
            If Chk_ListofWorkSheet.SelectedItem = Chk_ListofWorkSheet.Items(0) Then Exit Sub
            Dim Sel As Integer = Chk_ListofWorkSheet.SelectedIndex
            Dim AboveChecked As Boolean = Chk_ListofWorkSheet.GetItemChecked(Sel - 1)
            Chk_ListofWorkSheet.Items.Insert(Chk_ListofWorkSheet.SelectedIndex + 1, Chk_ListofWorkSheet.Items(Chk_ListofWorkSheet.SelectedIndex - 1))
            Chk_ListofWorkSheet.Items.RemoveAt(Chk_ListofWorkSheet.SelectedIndex - 1)
            Chk_ListofWorkSheet.SetItemChecked(Sel, AboveChecked)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected item with the one below by inserting a copy of the lower item above it.
    ''' With A, B, C and A selected: B goes in at index 0 giving B, A, B, C, the selection shifts to
    ''' 1, index 2 is removed giving B, A, C, and B's tick is restored at index 0.
    ''' </summary>
    Private Sub Btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Down.Click
        Try
            Dim Max As Integer = Chk_ListofWorkSheet.Items.Count - 1
            If Chk_ListofWorkSheet.SelectedItem = Chk_ListofWorkSheet.Items(Max) Then Exit Sub
            Dim Sel As Integer = Chk_ListofWorkSheet.SelectedIndex
            Dim BelowChecked As Boolean = Chk_ListofWorkSheet.GetItemChecked(Sel + 1)
            Chk_ListofWorkSheet.Items.Insert(Chk_ListofWorkSheet.SelectedIndex, Chk_ListofWorkSheet.Items(Chk_ListofWorkSheet.SelectedIndex + 1))
            Chk_ListofWorkSheet.Items.RemoveAt(Chk_ListofWorkSheet.SelectedIndex + 1)
            Chk_ListofWorkSheet.SetItemChecked(Sel, BelowChecked)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected item to the end. With A, B, C and A selected: A is appended giving A, B,
    ''' C, A, index 0 is removed giving B, C, A, and the tick and selection go to index 2, which
    ''' equals Max because the count is back where it started.
    ''' </summary>
    Private Sub Btn_FullDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullDown.Click
        Try
            Dim Max As Integer = Chk_ListofWorkSheet.Items.Count - 1
            If Chk_ListofWorkSheet.SelectedItem = Chk_ListofWorkSheet.Items(Max) Then Exit Sub
            Dim WasChecked As Boolean = Chk_ListofWorkSheet.GetItemChecked(Chk_ListofWorkSheet.SelectedIndex)
            Chk_ListofWorkSheet.Items.Insert(Max + 1, Chk_ListofWorkSheet.Items(Chk_ListofWorkSheet.SelectedIndex))
            Chk_ListofWorkSheet.Items.RemoveAt(Chk_ListofWorkSheet.SelectedIndex)
            Chk_ListofWorkSheet.SetItemChecked(Max, WasChecked)
            Chk_ListofWorkSheet.SelectedIndex = Max
        Catch
        End Try
    End Sub

End Class
