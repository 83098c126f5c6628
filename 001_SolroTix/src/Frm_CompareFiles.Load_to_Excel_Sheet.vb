' Exports the comparison result in cDs.Tables(0) to the active Excel workbook. The table is bound
' to a FrmNavigate grid and written to a new sheet named from the "_Old" table name. A filter
' chosen by Check_DisplayResult is applied there, the visible rows are copied to a second sheet
' named from the new table name, and the first sheet is then deleted. Almost every step acts on
' ActiveSheet or Selection, so the order of Select, Add and Paste calls decides which sheet each
' later line changes. Option Compare Text makes the = string tests below case-insensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

#Region "Load_to_Excel_Sheet"

    Private Sub Load_to_Excel_Sheet()
        Dim frmNav As FrmNavigate
        Dim frmNav2 As FrmNavigate
        frmNav = New FrmNavigate
        frmNav2 = frmNav
        ' An empty table is never bound, so the grid keeps zero rows and the next test shows the
        ' message instead of creating a sheet.
        If cDs.Tables(0).Rows.Count <> 0 Then
            frmNav.DataGridView1.DataSource = cDs.Tables(0)
        End If
        If frmNav.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            frmNav.Dispose()
        Else
            Dim sht As Object
            ' The first argument is left empty so the sheet is added after the current sheet. The
            ' new sheet becomes the active one, and every later ActiveSheet call writes to it.
            sht = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim old_table As String = "Comp_Files_" & gRePeriodType & "_Old"
            Dim new_table As String = "Comp_Files_" & gRePeriodType

            ' If naming fails, the error is swallowed and the sheet keeps Excel's default name.
            ' The name recorded for the final sheet is then also skipped.
            Try
                Dim sheetN As String = ListOfSheetNames(old_table)
                Dim sheetNCom As String = ListOfSheetNames(new_table)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetN
                Ary_CompareFiles.Add(sheetNCom)
                Ary_CompareFiles_Del.Add(sheetNCom)

            Catch ex As Exception
            End Try
            ' Collects the names of Double columns so that a later step can give those columns
            ' Comma style and right alignment.
            Dim dblCols As New ArrayList
            Dim row, col As Integer
            For col = 0 To cDs.Tables(0).Columns.Count - 1
                ' Row 1 holds the column names. Data rows start at row 2, so grid row r goes to
                ' sheet row r + 2 and grid column c goes to column c + 1.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, col + 1) = cDs.Tables(0).Columns(col).ToString
                Dim dd As String = cDs.Tables(0).Columns(col).DataType.Name.ToString

                If dd = "Double" Then
                    dblCols.Add(cDs.Tables(0).Columns(col).ToString)
                End If

            Next col


            Dim cellValue, tttt As String
            Dim tt As Decimal
            For row = 0 To frmNav.DataGridView1.Rows.Count - 1 Step 1
                Try
                    cellValue = Nothing
                    For col = 0 To frmNav.DataGridView1.Columns.Count - 1 Step 1
                        Try
                            ' A cell whose Value is Nothing throws here. The outer Catch then
                            ' writes the raw value, so the row still completes.
                            cellValue = frmNav.DataGridView1.Rows(row).Cells(col).Value.ToString

                            ' Only text containing a dot goes through the Decimal conversion. Text
                            ' that has a dot but is not a number makes the conversion throw, and
                            ' the Catch writes the raw value instead.
                            If cellValue.Contains(".") Then
                                Try
                                    tt = cellValue
                                    tttt = tt
                                    frmNav.DataGridView1.Rows(row).Cells(col).Value = String.Format("{0:n}", tttt)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = frmNav.DataGridView1.Rows(row).Cells(col).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = frmNav.DataGridView1.Rows(row).Cells(col).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = frmNav.DataGridView1.Rows(row).Cells(col).Value
                            End If

                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = frmNav.DataGridView1.Rows(row).Cells(col).Value
                        End Try

                    Next col
                Catch ex As Exception

                End Try


            Next row

            Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value
            With xlSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True

                Dim grid As DataGridView = frmNav.DataGridView1
                grid.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                grid.SelectAll()
                ' EnableWithoutHeaderText leaves the column names out of the copy, so the row 1
                ' headers written above are kept. The copied text is tab-separated and pasted as a
                ' block over the values written cell by cell.
                Dim copy As String = TryCast(grid.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(copy, TextDataFormat.UnicodeText)
                ' The block ends at RowCount + 1 because data begins in row 2. For example, 10
                ' grid rows end at sheet row 11.
                .Range("A2:" & ConvertToLetter(frmNav.DataGridView1.ColumnCount) & frmNav.DataGridView1.RowCount + 1, misValue).Select()
                .Paste()
                Clipboard.Clear()

            End With

            ' At this point the active sheet is still the first, "_Old"-named sheet, so that
            ' sheet's name is the one recorded.
            GlobalVariable1.temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(xlSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.usedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Selecting row 2 before setting FreezePanes freezes everything above it, which keeps
            ' the header row in view while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            ' Field numbers count from column A of A1:F. Field 2 is B, field 3 is C and field 4 is
            ' D. For example, OnlyIn_Primary keeps rows whose column C equals 0. Any other value
            ' applies no filter, and all rows are copied below.
            If Check_DisplayResult = "OnlyIn_Primary" Then
                Dim usedRowCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Selection.AutoFilter with no arguments switches filtering on for the region
                ' around A1. The Range call on the next line then sets the criterion.
                Globals.ThisAddIn.Application.Selection.AutoFilter
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1" & ":" & "F" & usedRowCount).AutoFilter(Field:=3, Criteria1:="=0", Operator:=Excel.XlAutoFilterOperator.xlAnd)

            ElseIf Check_DisplayResult = "OnlyIn_Secondary" Then
                Dim usedRowCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1:F" & usedRowCount).AutoFilter(Field:=2, Criteria1:="=0", Operator:=Excel.XlAutoFilterOperator.xlAnd)
            ElseIf Check_DisplayResult = "Inc_Pri_Dec_Sec" Then
                Dim usedRowCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1" & ":" & "F" & usedRowCount).AutoFilter(Field:=4, Criteria1:=">0", Operator:=Excel.XlAutoFilterOperator.xlAnd)

            ElseIf Check_DisplayResult = "Inc_Sec_Dec_Pri" Then
                Dim usedRowCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1" & ":" & "F" & usedRowCount).AutoFilter(Field:=4, Criteria1:="<0", Operator:=Excel.XlAutoFilterOperator.xlAnd)

            ElseIf Check_DisplayResult = "All_In_PriSec" Then
                Dim usedRowCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1" & ":" & "F" & usedRowCount).AutoFilter(Field:=4, Criteria1:="=0", Operator:=Excel.XlAutoFilterOperator.xlAnd)
            End If
            Try
                With Globals.ThisAddIn.Application.ActiveSheet.usedrange
                    ' Only the header and the rows that passed the filter are visible, so only
                    ' those rows reach the clipboard.
                    .specialcells(Excel.XlCellType.xlCellTypeVisible).copy()

                    Dim SSheet As String = Globals.ThisAddIn.Application.ActiveSheet.name
                    Dim Pattern1 As String = "$"
                    Dim Replacement1 As String = ""
                    SSheet = SSheet.Replace(Pattern1, Replacement1)
                    ' The cleaned active-sheet name is overwritten here. The new sheet's name
                    ' comes from ListOfSheetNames(new_table), the same call whose result was added
                    ' to Ary_CompareFiles earlier.
                    SSheet = new_table
                    SSheet = ListOfSheetNames(SSheet)
                    ' The sheet is added after the filtered sheet and becomes active, so the
                    ' following Paste and rename apply to it.
                    Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.ActiveSheet.name = SSheet
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    ' The temporary sheet is looked up by old_table itself. Any failure in this
                    ' block is caught and ignored, and formatting continues on whatever sheet is
                    ' active.
                    Globals.ThisAddIn.Application.Sheets(old_table).Select
                    Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
                End With
            Catch ex As Exception
            End Try
            Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Dim crr As String = Nothing
                ' Checks header cells in columns 20 down to 1. An empty header gives Nothing, so
                ' Contains throws and the inner Catch skips that column. String.Contains is
                ' case-sensitive whatever Option Compare is set to.
                For i As Integer = 20 To 1 Step -1
                    crr = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                    Try
                        If crr.Contains("No") Or crr.Contains("Number") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select
                            crr = Globals.ThisAddIn.Application.Selection.Address
                            ' The address of the matched header cell is passed through
                            ' REMOVEALPHA, and the result picks the whole column to right-align.
                            crr = REMOVEALPHA(crr)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & crr & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        End If
                    Catch ex As Exception
                    End Try
                Next i

            Catch ex As Exception
            End Try
            Try


                Dim dd As Integer
                For dd = 0 To dblCols.Count - 1
                    Dim aa As String = dblCols(dd).ToString
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                        ' Find searches row 1 for a whole-cell match on a Double column's name. If
                        ' nothing matches, Find returns Nothing, Select throws, and only that
                        ' column is skipped.
                        Globals.ThisAddIn.Application.Selection.Find(What:="" & aa & "",
                                                            After:=Globals.ThisAddIn.Application.ActiveCell,
                                                            LookIn:=Excel.XlFindLookIn.xlValues, LookAt:=Excel.XlLookAt.xlWhole,
                                                            SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext,
                                                            MatchCase:=False, SearchFormat:=False).Select
                        Dim colAddr As String = Globals.ThisAddIn.Application.Selection.Address
                        colAddr = REMOVEALPHA((colAddr))
                        ' "2" is appended to the REMOVEALPHA result to form a row 2 cell
                        ' reference, whose entire column is then styled.
                        Globals.ThisAddIn.Application.ActiveSheet.Range(colAddr & "2").Select
                        Globals.ThisAddIn.Application.Selection.EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                    Catch ex As Exception
                    End Try

                Next

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select
                ' Columns B to F, the same columns covered by the filter range, are right-aligned
                ' whatever their type.
                Globals.ThisAddIn.Application.ActiveSheet.Range("B2:F2").Select
                Globals.ThisAddIn.Application.Selection.entirecolumn.select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' This AutoFilter call has no arguments, so it toggles filtering on the new
                ' sheet's data.
                Globals.ThisAddIn.Application.Selection.AutoFilter

            Catch ex As Exception
            End Try


            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.Autofit
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            ' The comparison form closes only after the export succeeds. In the empty case it
            ' stays open, and only the grid form is disposed.
            Me.Close()

            frmNav.Hide()
            frmNav.Dispose()
            frmNav2 = Nothing
            Cursor = System.Windows.Forms.Cursors.Default



        End If

    End Sub

#End Region

End Class
