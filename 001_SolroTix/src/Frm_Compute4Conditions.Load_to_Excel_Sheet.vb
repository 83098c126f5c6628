' Copies the first table of the shared data set cDs into a new worksheet in the add-in's active
' workbook and lays it out. It also rewrites the active sheet's condition columns as one joined
' text column. Load_to_Excel_Sheet binds the table to a FrmNavigate grid that it creates and never
' shows, writes the headers and values cell by cell, pastes the grid's text over the data block,
' then formats the sheet. Concatenate finds the column whose formula text contains
' "Compute4Conditions1", inserts a column before it that joins the FldName columns from there
' rightward, freezes the results as values and deletes the source block. Both methods steer Excel
' through its current selection and active sheet, so each step relies on the cell the previous
' step left selected.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Imports WINCER_PF.clsDataBase
Imports Microsoft.Office.Interop.Excel.XlInsertShiftDirection
Imports Microsoft.Office.Interop.Excel.XlDeleteShiftDirection
Imports Microsoft.Office.Interop.Excel.XlPageBreak
Imports System.Runtime.InteropServices
Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()
        Dim FrmNavigate As New FrmNavigate
        With FrmNavigate
            ' When the table is empty the grid stays unbound, so the RowCount test below sees zero
            ' and the method stops with a message before any sheet is added.
            If cDs.Tables(0).Rows.Count = 0 Then
            Else
                FrmNavigate.DataGridView1.DataSource = cDs.Tables(0)
            End If
            If FrmNavigate.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            Dim strTmp1 As String
            Dim strTmp As String
            Dim NewDecimal As String

            ' Worksheets.Add puts the new sheet right after the active one and makes it active, so
            ' every later ActiveSheet reference targets the new sheet.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add   _
                (After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            strTmp1 = GFName
            ' If Excel rejects the name, an exception is raised and the fallback name comes from
            ' ListOfSheetNames applied to GFName; SheetFileName keeps whichever name was set.
            Try
                SheetFileName = strTmp1
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
            Catch ex As Exception
                SheetFileName = ListOfSheetNames(strTmp1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
            End Try

            ' Row 1 holds the column names of cDs.Tables(0) in order, so data starts at row 2 and
            ' grid row j goes to sheet row j + 2.
            For j = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = cDs.Tables(0).Columns(j).ToString
            Next
            ' add value to worsheet
            For j = 0 To FrmNavigate.DataGridView1.Rows.Count - 1
                ' Any exception that escapes a row is swallowed, so one bad row does not stop the
                ' rest of the export.
                Try
                    strTmp = Nothing
                    For k = 0 To FrmNavigate.DataGridView1.Columns.Count - 1
                        Try
                            ' A cell whose Value is Nothing makes ToString throw, and the outer
                            ' Catch then writes the raw Value instead.
                            strTmp = FrmNavigate.DataGridView1.Rows(j).Cells(k).Value.ToString
                            ' Only text containing a dot goes through the Decimal round trip, and
                            ' if CDec fails the raw value is written unchanged. The grid cell
                            ' itself is overwritten with the formatted text, so the clipboard copy
                            ' below carries the same text as the cell writes.
                            If strTmp.Contains(".") Then
                                Try
                                    NewDecimal = CStr(CDec(strTmp))
                                    FrmNavigate.DataGridView1.Rows(j).Cells(k).Value = String.Format("{0:n}", (NewDecimal))
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, k + 1) = FrmNavigate.DataGridView1.Rows(j).Cells(k).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, k + 1) = FrmNavigate.DataGridView1.Rows(j).Cells(k).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, k + 1) = FrmNavigate.DataGridView1.Rows(j).Cells(k).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, k + 1) = FrmNavigate.DataGridView1.Rows(j).Cells(k).Value
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Next


            Dim oSht1 As Object
            oSht1 = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value
            Dim ServerTable1 As Object
            ServerTable1 = oSht1
            ' Only the header row is made bold here.
            ServerTable1.Range("A1", misValue).EntireRow.Font.Bold = True
            ' Copying without header text keeps the clipboard to data rows only, which matches a
            ' paste target that starts at A2.
            .DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

            .DataGridView1.SelectAll()
            Dim dataObj As DataObject = .DataGridView1.GetClipboardContent
            ' GetClipboardContent gives the selected cells as tab-separated lines, one per grid
            ' row, and only the Unicode text form is put back on the clipboard.
            Dim text As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(text, TextDataFormat.UnicodeText)


            ' The target spans the grid's column and row counts. For example, 3 columns and 10
            ' rows select from A2 to row 11 of the column ConvertToLetter gives for 3. The paste
            ' overwrites the values written cell by cell above.
            ServerTable1.Range("A2:" & ConvertToLetter(FrmNavigate.DataGridView1.ColumnCount) & (FrmNavigate.DataGridView1.RowCount + 1), misValue).Select()


            ServerTable1.Paste()
            Clipboard.Clear()
            ServerTable1 = Nothing
            ' This releases the sheet's COM reference and forces a collection. Later formatting
            ' reaches the sheet again through Application.ActiveSheet, not through oSht1.
            releaseObject1(oSht1)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            ' Selecting row 2 before setting FreezePanes puts the split above that row, so the
            ' header row stays visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            ' Columns are fitted again after the header is centered and made bold, because bold
            ' text can be wider.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Globals.ThisAddIn.Application.Cells(1, 1).Select()


        End With

        ' Close acts on this form; FrmNavigate is a separate instance, which is hidden and
        ' disposed afterwards.
        Close()

        FrmNavigate.Hide()
        FrmNavigate.Dispose()
        FrmNavigate = Nothing

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' ReleaseComObject lowers the runtime wrapper's COM reference count. GC.Collect in Finally
    ''' runs whether or not the release throws, so a failed release is ignored but is still followed
    ''' by a collection.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub


    Private Sub Concatenate()

        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' RowCount counts the used-range rows of the active sheet, header included, and sets how
        ' far the formula is filled down.
        RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        ' The search runs by rows from the active cell, over formulas, as a partial match that
        ' ignores case. If nothing matches, Find returns Nothing and the Select call raises an
        ' exception.
        Globals.ThisAddIn.Application.Cells.Find(What:="Compute4Conditions1", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:= _
         XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

        Addr = Globals.ThisAddIn.Application.Selection.Address

        ' Addr1 and later Addr3 are used as column references, each built by REMOVEALPHA from an
        ' address.
        Addr1 = REMOVEALPHA(Addr)
        Globals.ThisAddIn.Application.Columns(Addr1 + ":" + Addr1 + "").Select()
        ' The new column goes in at the found column's position and pushes that column one place
        ' right, so the found column becomes RC[1] of the new column.
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        ' After Insert the selection is the new column, whose address has two parts joined by a
        ' colon, for example "$C:$C"; only the part before the colon is kept.
        Addr1 = Globals.ThisAddIn.Application.Selection.Address
        Dim words As String() = Addr1.Split(New Char() {":"c})
        Addr2 = words(0)
        Addr3 = REMOVEALPHA(Addr2)

        Globals.ThisAddIn.Application.Range(Addr3 + "1").Select()
        ' The new header "Compute4Conditions" does not contain "Compute4Conditions1", so the
        ' second search below skips it and lands on the original column.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Compute4Conditions"

        Globals.ThisAddIn.Application.Range(Addr3 + "2").Select()

        ' Each field adds " AND " before its value, or nothing when blank, so records whose values
        ' only run together differently stay distinct. For example, with FldName = 2, "AB" and ""
        ' give " AND AB", while "A" and "B" give " AND A AND B". A FldName outside 1 to 8 writes
        ' no formula.
        If FldName = 1 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 _
              = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1])"
        ElseIf FldName = 2 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 _
              = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2])"
        ElseIf FldName = 3 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 _
              = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3])"
        ElseIf FldName = 4 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 _
              = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4])"
        ElseIf FldName = 5 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 _
              = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4],IF(ISBLANK(RC[5]),"""","" AND ""),RC[5])"
        ElseIf FldName = 6 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 _
              = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4],IF(ISBLANK(RC[5]),"""","" AND ""),RC[5],IF(ISBLANK(RC[6]),"""","" AND ""),RC[6])"
        ElseIf FldName = 7 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 _
              = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4],IF(ISBLANK(RC[5]),"""","" AND ""),RC[5],IF(ISBLANK(RC[6]),"""","" AND ""),RC[6],IF(ISBLANK(RC[7]),"""","" AND ""),RC[7])"
        ElseIf FldName = 8 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 _
              = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4],IF(ISBLANK(RC[5]),"""","" AND ""),RC[5],IF(ISBLANK(RC[6]),"""","" AND ""),RC[6],IF(ISBLANK(RC[7]),"""","" AND ""),RC[7],IF(ISBLANK(RC[8]),"""","" AND ""),RC[8])"
        End If

        ' With RowCount above 2, the row-2 formula is filled down to RowCount. For example,
        ' RowCount 10 fills rows 2 to 10 of the new column, while RowCount 2 leaves the formula in
        ' row 2 only.
        If RowCount > 2 Then
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(Addr3 + "2" + ":" + Addr3 & RowCount & ""))
        End If

        Globals.ThisAddIn.Application.Range(Addr3 + "2" + ":" + Addr3 & RowCount & "").Select()

        Globals.ThisAddIn.Application.Columns(Addr3 + ":" + Addr3).EntireColumn.AutoFit()


        ' Pasting the column's values over itself turns the formulas into fixed text, so deleting
        ' the source columns below cannot turn them into reference errors.
        Globals.ThisAddIn.Application.Columns(Addr3 + ":" + Addr3 + "").Select
        Globals.ThisAddIn.Application.Selection.Copy()

        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:= _
                                                     Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:= _
                                                       False, Transpose:=False)

        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Cells(1, 1).Select()

        ' The search restarts from A1, which was selected just above.
        Globals.ThisAddIn.Application.Cells.Find(What:="Compute4Conditions1", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:= _
        XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

        ' The selection grows right from the found header to the last filled cell before a blank,
        ' then down, and every column it touches is deleted. So the whole contiguous block
        ' starting at the found column goes, whatever FldName was.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()

        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

        Globals.ThisAddIn.Application.Selection.EntireColumn.Delete()
        Globals.ThisAddIn.Application.Cells(1, 1).Select()


    End Sub
End Class
