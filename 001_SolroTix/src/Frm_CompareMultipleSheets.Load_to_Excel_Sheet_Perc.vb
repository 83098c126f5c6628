' Exports the first table of cDs to a new Excel worksheet and formats it as a comparison report.
' The table is bound to a FrmNavigate grid that is never shown, and the grid serves as the staging
' area for values. A new sheet is added after the active one and named from the chosen comparison
' mode. Headers and values are written cell by cell, then the whole grid is pasted over the same
' range through the clipboard. After alignment, freeze panes and an AutoFilter are applied, the
' sheet named Org_ShtName is deleted and the new sheet takes over its name. Option Compare Text
' makes the Tag comparisons below case-insensitive.
Option Compare Text
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.Constants
Imports Microsoft.Office.Interop.Excel.XlAutoFilterOperator
Imports Microsoft.Office.Interop.Excel.XlBordersIndex
Imports Microsoft.Office.Interop.Excel.XlLineStyle
Imports Microsoft.Office.Interop.Excel.XlSortOrder
Imports Microsoft.Office.Interop.Excel.XlYesNoGuess
Imports WINCER_Tab.CustomTabControl
Imports WincerPie.DotNumeric
Imports Newtonsoft.Json

Partial Public Class Frm_CompareMultipleSheets
    Private Sub Load_to_Excel_Sheet_Perc()
        Using FrmGrid As New FrmNavigate
        Dim f As FrmNavigate = FrmGrid
        ' An empty table leaves the grid unbound, so RowCount is 0 and only the message is shown.
        ' cDs must still hold at least one table.
        If cDs.Tables(0).Rows.Count <> 0 Then
            FrmGrid.DataGridView1.DataSource = cDs.Tables(0)
        End If

        If FrmGrid.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim cnewsheetactive
            ' The new sheet is inserted after the active sheet and becomes the active sheet. Every
            ' later ActiveSheet reference depends on that.
            cnewsheetactive = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim gtemp_reporttype As String = Nothing
            ' For each checked secondary sheet this appends the next number, starting at 2, to
            ' gRePeriodType. With three checked, "234" is appended to whatever the field already
            ' holds.
            For xa = 0 To cboSecondarySheet.CheckedItems.Count - 1
                gRePeriodType &= xa + 2 & ""
            Next
            ' If neither Auto nor Manual is checked, gtemp_reporttype stays Nothing and the sheet
            ' name becomes just "Org_".
            If Rb_Auto.Checked = True Then
                If Rb_Sequencial.Checked = True Then
                    gtemp_reporttype = "Sequential_Compare"
                ElseIf Rb_BasePrimary.Checked = True Then
                    gtemp_reporttype = "Pri_Base_Compare"
                ElseIf Rb_AllCombination.Checked = True Then
                    gtemp_reporttype = "Combo_Compare"
                End If
            ElseIf Rb_Manual.Checked = True Then
                gtemp_reporttype = "Manual_Comparison"
                Dim clen As Integer = gtemp_reporttype.Length
                ' "Manual_Comparison" has 17 characters, so the 31-character sheet-name check
                ' never truncates it.
                If clen > 31 Then
                    gtemp_reporttype = gtemp_reporttype.Substring(0, 27)
                Else
                    gtemp_reporttype = gtemp_reporttype
                End If
            End If
            ' If the rename fails, for example because the name is already in use, a fallback
            ' built from the current second is tried. For Combo at second 42 it is
            ' "OrgCombo_Compare_42", with no underscore after Org.
            Try
                Dim gdupname = "Org_" & gtemp_reporttype
                Globals.ThisAddIn.Application.ActiveSheet.Name = gdupname
                Dup_ShtName = gdupname
            Catch ex As Exception
                Dim gn As String = "Org" & gtemp_reporttype & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = gn
                Dup_ShtName = gn
            End Try

            ' Header text goes in row 1, where grid column q maps to Excel column q + 1.
            For q = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, q + 1) = cDs.Tables(0).Columns(q).ToString
            Next
            ' Collects the zero-based indexes of grid columns tagged N, c or D. These are
            ' right-aligned later.
            Dim number_col As New ArrayList
            Try
                For Each column As DataGridViewColumn In FrmGrid.DataGridView1.Columns
                    If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                        number_col.Add(column.Index)
                    End If
                Next
            Catch ex As Exception
            End Try

            Dim i As Integer
            Dim p As Integer
            ' Grid row i is written to Excel row i + 2, below the header.
            For i = 0 To FrmGrid.DataGridView1.Rows.Count - 1
                Try
                    Dim cellvalues As String = Nothing
                    For p = 0 To FrmGrid.DataGridView1.Columns.Count - 1
                        Try
                            cellvalues = FrmGrid.DataGridView1.Rows(i).Cells(p).Value.ToString
                            ' A value containing a dot is parsed as Decimal and reformatted with
                            ' the culture's thousands separators and two decimals, so "1234.5"
                            ' becomes "1,234.50". The grid cell is also rewritten, which affects
                            ' the clipboard paste below.
                            If cellvalues.Contains(".") Then
                                Try
                                    Dim rvalues As Decimal = CDec(cellvalues)
                                    FrmGrid.DataGridView1.Rows(i).Cells(p).Value = String.Format("{0:n}", rvalues)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, p + 1) = FrmGrid.DataGridView1.Rows(i).Cells(p).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, p + 1) = FrmGrid.DataGridView1.Rows(i).Cells(p).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, p + 1) = FrmGrid.DataGridView1.Rows(i).Cells(p).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, p + 1) = FrmGrid.DataGridView1.Rows(i).Cells(p).Value
                            Continue For
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Next
            Dim oSheet = Globals.ThisAddIn.Application.ActiveSheet
            Dim missingval As Object = Type.Missing
            oSheet.Range("A1", missingval).EntireRow.Font.Bold = True
            ' The grid is copied without headers, put on the clipboard, and pasted starting at A2.
            ' The paste overwrites the values written cell by cell above with the grid's display
            ' text, then the clipboard is cleared.
            FrmGrid.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            FrmGrid.DataGridView1.SelectAll()
            Dim xBuffer As String = TryCast(FrmGrid.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(xBuffer, TextDataFormat.UnicodeText)
            ' The range is ColumnCount columns wide and RowCount rows deep starting at row 2,
            ' using the column letter returned by ConvertToLetter for its right edge.
            oSheet.Range("A2:" & ConvertToLetter(FrmGrid.DataGridView1.ColumnCount) & FrmGrid.DataGridView1.RowCount + 1, missingval).Select()
            oSheet.Paste()
            Clipboard.Clear()
            ' Records the new sheet's name in temp_sheetnames.
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            ' After oSheet is released, the active sheet is reached only through Globals again.
            releaseObject1(oSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            ' Selecting row 2 before FreezePanes freezes only the header row.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim vSearch As String = Nothing
                ' Scans header cells 20 down to 1. A header containing "No" or "Number" gets its
                ' whole column right-aligned; String.Contains here is case-sensitive.
                For z = 20 To 1 Step -1
                    vSearch = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, z).Value
                    Try
                        ' A blank header gives Nothing, and the resulting exception is caught so
                        ' that column is skipped.
                        If vSearch.Contains("No") Or vSearch.Contains("Number") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, z).Select()
                            Dim caddress = Globals.ThisAddIn.Application.Selection.Address
                            ' The selected header's address is passed through REMOVEALPHA, and the
                            ' result is used as the Columns key.
                            caddress = REMOVEALPHA(caddress)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & caddress & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight

                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
            Try
                For nc = 0 To number_col.Count - 1
                    ' Adds 1 to turn a zero-based grid index into a one-based Excel column.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(number_col(nc) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Next
                ' Columns B to F are right-aligned whatever their tags.
                Globals.ThisAddIn.Application.ActiveSheet.Range("B2:F2").Select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select

                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight

                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Applies an AutoFilter to the region starting at A1.
                Globals.ThisAddIn.Application.Selection.AutoFilter()
            Catch ex As Exception
            End Try
            Try
                Globals.ThisAddIn.Application.Columns("B:B").Select()
                ' Extends the selection from column B to the last contiguous filled column and
                ' right-aligns it.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = xlRight
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = xlContext
                    .MergeCells = False
                End With
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Applies justify to the header cells from A1 to the last contiguous header. The
                ' row-wide settings below later override this with center.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = xlBoth
                    .VerticalAlignment = xlCenter
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = xlContext
                    .MergeCells = False
                End With
                Globals.ThisAddIn.Application.Range("A2").Select()
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.Autofit
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            ' Closing the form does not stop this method; the remaining cleanup still runs.
            Me.Close()

            ' FrmGrid is disposed here and again when the Using block ends.
            FrmGrid.Hide()
            FrmGrid.Dispose()
            f = Nothing
            Try

                ' Alerts are turned off so the sheet delete asks for no confirmation. The new
                ' sheet is then renamed to Org_ShtName. If the delete fails, the rename is
                ' skipped, and the sheet keeps Dup_ShtName.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Org_ShtName).Delete
                Globals.ThisAddIn.Application.Sheets(Dup_ShtName).Select
                Globals.ThisAddIn.Application.ActiveSheet.Name = Org_ShtName
            Catch ex As Exception
            End Try
            ' The cursor is reset only in this branch, not after the no-records message.
            Me.Cursor = Cursors.Default
        End If
        End Using
    End Sub
End Class
