' Builds a new comparison worksheet in the active Excel workbook from the first table of
' GlobalVariable1.cDs, using a hidden FrmNavigate grid as the go-between. The table is bound to
' the grid, and the sheet is added and named from the chosen comparison mode. The grid values are
' written cell by cell, then pasted again as clipboard text over the same range. The sheet is then
' formatted: number-like columns right-aligned, a bold centered header row, frozen panes and an
' AutoFilter. Because every later step works through ActiveSheet, the new sheet must stay active
' from its creation onward.
Option Compare Text

Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports WINCER_GRD
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient


Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when the grid shows at least one row; otherwise it shows a message and writes
    ''' nothing.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Using newFrmNavigate As New FrmNavigate()
        ' frm points to the same instance as newFrmNavigate, so the clipboard copy and the
        ' disposal below act on the grid filled here.
        Dim frm As FrmNavigate = newFrmNavigate
        ' The table is bound only when it has rows, so an empty table leaves the grid at zero rows
        ' and takes the message branch.
        If GlobalVariable1.cDs.Tables(0).Rows.Count <> 0 Then
            newFrmNavigate.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
        End If
        If newFrmNavigate.DataGridView1.RowCount = 0 Then

            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else


            ' Adds the sheet after the current active sheet; Excel makes the new sheet active,
            ' which every later ActiveSheet reference depends on.
            Dim sheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim SheetName As String = Nothing

            'Rename sheet
            For j As Integer = 0 To cboSecondarySheet.CheckedItems.Count - 1
                ' Appends j + 2 for each checked secondary sheet; with two items checked, "2" and
                ' then "3" are added to gRePeriodType.
                gRePeriodType += j + 2 & ""
            Next
            If Rb_Auto.Checked = True Then
                If Rb_Sequencial.Checked = True Then
                    SheetName = "Sequential_Compare"
                ElseIf Rb_BasePrimary.Checked = True Then
                    SheetName = "Pri_Base_Compare"
                ElseIf Rb_AllCombination.Checked = True Then
                    SheetName = "Combo_Compare"

                End If
            ElseIf Rb_Manual.Checked = True Then
                SheetName = "Manual_Comparison"

                ' Excel limits sheet names to 31 characters, and names longer than that are cut to
                ' their first 27.
                Dim len As Integer = SheetName.Length
                If len > 31 Then
                    SheetName = SheetName.Substring(0, 27)
                Else
                    SheetName = SheetName
                End If
            End If
            ' Renaming fails when the workbook already has a sheet of that name, so the catch adds
            ' "_" and the current second, e.g. "Combo_Compare_42". Org_ShtName keeps whichever
            ' name was applied.
            Try
                Dim newName = SheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                Org_ShtName = newName


            Catch ex As Exception
                Dim altName = SheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = altName
                Org_ShtName = altName

            End Try
            ' Row 1 holds the column names; DataTable column i goes to Excel column i + 1 because
            ' Excel cells are 1-based.
            For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
            Next


            Dim col_index As New ArrayList()
            Try
                For Each col As DataGridViewColumn In newFrmNavigate.DataGridView1.Columns

                    ' Collects the grid indexes of columns tagged "N", "c" or "D", so that those
                    ' columns are right-aligned in the block further down.
                    If col.Tag = "N" Or col.Tag = "c" Or col.Tag = "D" Then col_index.Add(col.Index)
                Next
            Catch ex As Exception
            End Try


            'copy from grid
            For i As Integer = 0 To newFrmNavigate.DataGridView1.Rows.Count - 1
                Try
                    Dim myCell As String = Nothing
                    For j As Integer = 0 To newFrmNavigate.DataGridView1.Columns.Count - 1
                        Try
                            ' A null cell value makes ToString throw, and the outer catch writes
                            ' the raw value instead.
                            myCell = newFrmNavigate.DataGridView1.Rows(i).Cells(j).Value.ToString()

                            ' Values containing a dot are parsed as Decimal and written back with
                            ' "{0:n}" formatting, e.g. "1234.5" becomes "1,234.50" under en-US
                            ' culture. Values that fail to parse are written unchanged. Grid row i
                            ' goes to sheet row i + 2, below the header.
                            If myCell.Contains(".") Then
                                Try
                                    Dim cc As Decimal = CDec(myCell)
                                    newFrmNavigate.DataGridView1.Rows(i).Cells(j).Value = String.Format("{0:n}", cc)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = newFrmNavigate.DataGridView1.Rows(i).Cells(j).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = newFrmNavigate.DataGridView1.Rows(i).Cells(j).Value
                                End Try


                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = newFrmNavigate.DataGridView1.Rows(i).Cells(j).Value
                            End If

                        Catch ex As Exception

                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = newFrmNavigate.DataGridView1.Rows(i).Cells(j).Value
                        End Try

                    Next j
                Catch ex As Exception
                End Try

            Next i


            Dim app = Globals.ThisAddIn.Application.ActiveSheet
            Dim oMissing As Object = System.Reflection.Missing.Value
            With app
                .Range("A1", oMissing).EntireRow.Font.Bold = True

                ' Copies the whole grid without headers as tab-separated Unicode text, then pastes
                ' it over the data block starting at A2.
                frm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                frm.DataGridView1.SelectAll()
                Dim datavalue As String = TryCast(frm.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                'copy the datagrid contents to clipboard
                Clipboard.SetText(datavalue, TextDataFormat.UnicodeText)
                ' The paste range spans the grid's column and row counts; with 3 columns and 10
                ' rows it is "A2:C11", where the plus one accounts for the header row.
                .Range("A2:" & ConvertToLetter(frm.DataGridView1.ColumnCount) & frm.DataGridView1.RowCount + 1, oMissing).Select()
                .Paste()
                ' The clipboard is cleared after the paste, so the copied grid text does not
                ' remain on it.
                Clipboard.Clear()
            End With


            ' Adds the final sheet name to temp_sheetnames, where it is tracked alongside the
            ' other generated sheets.
            GlobalVariable1.temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(app)

            With Globals.ThisAddIn.Application.ActiveSheet.Tab
                .ColorIndex = 33
            End With
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            With Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                .VerticalAlignment = excel.XlVAlign.xlVAlignTop
                .HorizontalAlignment = excel.XlHAlign.xlHAlignLeft
            End With


            With Globals.ThisAddIn.Application.ActiveSheet.Columns("A")
                .HorizontalAlignment = excel.XlHAlign.xlHAlignLeft
            End With

            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

            With Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow
                .FreezePanes = True
            End With
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim ColIndex As String = Nothing
                ' Scans header cells from column 20 back to 1 and right-aligns each column whose
                ' header contains "No" or "Number". An empty header yields Nothing, Contains then
                ' throws, and the inner catch skips that column.
                Dim ColCounter = 20
                Do While ColCounter >= 1
                    ColIndex = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColCounter).Value
                    Try
                        If ColIndex.Contains("No") Or ColIndex.Contains("Number") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColCounter).Select()
                            ' The column key comes from the selected cell's address after
                            ' REMOVEALPHA and is passed to Columns.
                            Dim curcol = Globals.ThisAddIn.Application.Selection.Address()
                            curcol = REMOVEALPHA(curcol)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & curcol & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = excel.XlHAlign.xlHAlignRight
                        End If
                    Catch ex As Exception
                    End Try
                    ColCounter = ColCounter - 1
                Loop

            Catch ex As Exception

            End Try

            'alternative method
            Try
                For i = 0 To col_index.Count - 1
                    ' col_index holds 0-based grid indexes, so 1 is added to reach the Excel
                    ' column.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(col_index(i) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = excel.XlHAlign.xlHAlignRight
                Next
                ' Columns B through F are right-aligned whatever their tags, and then AutoFilter
                ' is applied to the region around A1.
                Globals.ThisAddIn.Application.ActiveSheet.Range("B2:F2").Select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = excel.XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter()
            Catch ex As Exception

            End Try
            Try
                Globals.ThisAddIn.Application.Columns("B:B").Select
                ' Extends the selection from column B to the last contiguous filled column to its
                ' right and right-aligns that block.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(excel.XlDirection.xlToRight)).Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = excel.Constants.xlRight
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = excel.Constants.xlContext
                    .MergeCells = False
                End With
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' The header run from A1 to its last contiguous cell is set to justified,
                ' vertically centered alignment before row 1 is re-centered below.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(excel.XlDirection.xlToRight)).Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = excel.Constants.xlBoth
                    .VerticalAlignment = excel.Constants.xlCenter
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = excel.Constants.xlContext
                    .MergeCells = False
                End With

                Globals.ThisAddIn.Application.Range("A2").Select()


            Catch ex As Exception
            End Try

            With Globals.ThisAddIn.Application.ActiveSheet.Tab
                .ColorIndex = 33
            End With

            ' These steps re-apply header formatting after the blocks above: row 1 is centered
            ' both ways and set bold, and the columns are autofitted again.
            With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow
                .VerticalAlignment = excel.XlVAlign.xlVAlignCenter
            End With

            With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow
                .HorizontalAlignment = excel.XlHAlign.xlHAlignCenter
            End With


            With Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font
                .bold = True
            End With
            Globals.ThisAddIn.Application.ActiveSheet.columns.Autofit
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

            ' The form closes first, and the navigation form is then hidden and disposed; the
            ' Using block disposes the same instance again on exit.
            Me.Close()
            frm.Hide()
            frm.Dispose()
            frm = Nothing
            Me.Cursor = Cursors.Default
        End If
        End Using
    End Sub

End Class
