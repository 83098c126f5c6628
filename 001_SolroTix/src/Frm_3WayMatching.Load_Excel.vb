' Exports the rows of DataGridView2 into a new worksheet in the active workbook, then closes the
' form. The method adds a sheet and tries to name it. It writes header names from the first table
' of GlobalVariable1.cDs and fills the cells from the grid, then pastes the grid's clipboard text
' over the same data area. Formatting follows: a bold, centred, frozen header row, autofit, and
' right-aligned or comma-styled columns chosen by header text and by grid column Tag.
' DisplayAlerts is off for the whole run and is switched back on both on the empty-grid exit and
' at the end.
Option Compare Text

Imports System
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports WINCER_Tab.CustomTabControl
Imports System.Reflection
Imports Microsoft.Win32.TaskScheduler.TaskService
Imports System.Drawing.Text
Imports System.Runtime.InteropServices

Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header names come from cDs.Tables(0) while the data comes from the grid, so the two column
    ''' orders are assumed to line up.
    ''' </summary>
    Private Sub Load_Excel()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' An empty grid creates no sheet, and alerts are turned back on before leaving.
        If DataGridView2.RowCount = 0 Then
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Exit Sub
        End If
        ' The new sheet is inserted before the current active sheet and becomes the active sheet,
        ' so every later ActiveSheet call targets it.
        Dim excelSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name), System.Reflection.Missing.Value, System.Reflection.Missing.Value)
        Try
            ' Any failure here, such as a missing entry or a name Excel rejects, is swallowed and
            ' the sheet keeps its default name.
            Dim Sh As String = GlobalVariable1.ListOfSheetNames(Way_ShtName)
            Globals.ThisAddIn.Application.ActiveSheet.Name() = Sh
        Catch ex As System.Exception
        End Try

        ' Excel cells are 1-based, so grid or dataset index j lands in column j + 1 of row 1.
        For j As Integer = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = GlobalVariable1.cDs.Tables(0).Columns(j).ToString()
        Next j
        ' Under Option Compare Text the Tag comparisons ignore case, so a Tag of "C" or "n" also
        ' qualifies; these zero-based indices drive the right-alignment pass near the end.
        Dim ColToConvert As New ArrayList
        Try
            For Each column As DataGridViewColumn In DataGridView2.Columns
                If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                    ColToConvert.Add(column.Index)
                End If
            Next
        Catch ex As Exception

        End Try

        ' Data starts at sheet row 2, below the header.
        For i As Integer = 0 To DataGridView2.Rows.Count - 1
            Dim ColStr As String = Nothing
            For KE As Integer = 0 To DataGridView2.Columns.Count - 1

                Try
                    ' A cell whose Value is Nothing throws here, and so does a dotted value CDec
                    ' cannot parse; in both cases the Catch writes the raw value unchanged.
                    ColStr = DataGridView2.Rows(i).Cells(KE).Value.ToString()
                    ColStr = ColStr.Replace(vbCr, "")

                    ' String.Contains is ordinal and not affected by Option Compare Text. A dotted
                    ' value is rewritten in the grid itself with the culture's "n" format, e.g.
                    ' "1234.5" becomes "1,234.50" under en-US, and the later clipboard copy picks
                    ' up that text.
                    If ColStr.Contains(".") = True Then
                        Dim DecimalVal As Decimal = CDec(ColStr)
                        DataGridView2.Rows(i).Cells(KE).Value = String.Format("{0:n}", DecimalVal)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, KE + 1) = DataGridView2.Rows(i).Cells(KE).Value
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, KE + 1) = DataGridView2.Rows(i).Cells(KE).Value
                    End If
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, KE + 1) = DataGridView2.Rows(i).Cells(KE).Value
                End Try


            Next KE

        Next i
        excelSheet = Globals.ThisAddIn.Application.ActiveSheet
        Dim missing As Object = System.Reflection.Missing.Value
        With excelSheet
            .Range("A1", missing).EntireRow.Font.Bold = True

            ' The grid is copied as tab-separated Unicode text without headers. Stripping vbCr
            ' leaves LF-only row breaks and removes carriage returns inside cells before the text
            ' goes back to the clipboard.
            DataGridView2.SelectAll()
            DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            Dim content As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            content = content.Replace(vbCr, "")
            Clipboard.SetText(content, TextDataFormat.UnicodeText)

            ' The paste target runs from A2 to the column given by ConvertToLetter(ColumnCount)
            ' and row RowCount + 1, e.g. row 11 for 10 grid rows. It overwrites the values written
            ' cell by cell above, and clearing afterwards discards whatever the user had on the
            ' clipboard.
            .Range("A2:" & GlobalVariable1.ConvertToLetter(DataGridView2.ColumnCount) & "" & DataGridView2.RowCount + 1, missing).Select()
            .Paste()
            Clipboard.Clear()
        End With
        ' Formatting below goes through ActiveSheet, not through the excelSheet variable handed to
        ' releaseObject1.
        releaseObject1(excelSheet)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

        ' Selecting row 2 before setting FreezePanes freezes everything above it, keeping the
        ' header row visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        ' This runs after the UsedRange left-alignment, so the header row ends up centred while
        ' the data stays left-aligned.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Try

            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim cellValue As String = Nothing

            ' Only header columns 50 down to 1 are inspected. An empty header gives Nothing, and
            ' Contains then throws into the per-cell Catch, so the loop simply moves on.
            For i As Integer = 50 To 1 Step -1
                cellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value

                Try
                    ' Branch order decides the format. "Debit Cnt" or "Credit Cnt" gets General,
                    ' whereas "Debit Amount" falls to the third branch and gets Comma style. A
                    ' header naming both Debit and Total takes the Debit branch.
                    If cellValue.Contains("Debit") And (cellValue.Contains("Cnt")) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        ' The selected header cell's address is passed through REMOVEALPHA, and
                        ' the result is used as the key for Columns to select the whole column.
                        Dim selectcellname As Object = Globals.ThisAddIn.Application.Selection.Address()
                        selectcellname = GlobalVariable1.REMOVEALPHA(selectcellname)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selectcellname & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf cellValue.Contains("Credit") And (cellValue.Contains("Cnt")) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        Dim selectcellname As Object = Globals.ThisAddIn.Application.Selection.Address()
                        selectcellname = GlobalVariable1.REMOVEALPHA(selectcellname)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selectcellname & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf cellValue.Contains("Debit") Or cellValue.Contains("Credit") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        Dim selectcellname As Object = Globals.ThisAddIn.Application.Selection.Address()
                        selectcellname = GlobalVariable1.REMOVEALPHA(selectcellname)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selectcellname & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    ElseIf cellValue.Contains("Expenditure") And (cellValue.Contains("Cnt")) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        Dim selectcellname As Object = Globals.ThisAddIn.Application.Selection.Address()
                        selectcellname = GlobalVariable1.REMOVEALPHA(selectcellname)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selectcellname & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf cellValue.Contains("Expenditure") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        Dim selectcellname As Object = Globals.ThisAddIn.Application.Selection.Address()
                        selectcellname = GlobalVariable1.REMOVEALPHA(selectcellname)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selectcellname & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    ElseIf cellValue.Contains("Sum") Or cellValue.Contains("Total") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        Dim selectcellname As Object = Globals.ThisAddIn.Application.Selection.Address()
                        selectcellname = GlobalVariable1.REMOVEALPHA(selectcellname)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selectcellname & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    End If

                Catch ex As Exception

                End Try
            Next
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Catch ex As Exception

        End Try
        Try
            ' Grid indices are zero-based, hence + 1. Aligning the entire column also right-aligns
            ' the header cell, overriding the centring set earlier.
            For i As Integer = 0 To ColToConvert.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.columns(ColToConvert(i) + 1).select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            Next
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Catch ex As Exception

        End Try
        ' Alerts are restored before the form closes and
        ' GlobalVariable1.EnableDisableMenuAfterExcelView runs.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        GlobalVariable1.EnableDisableMenuAfterExcelView()
    End Sub

End Class
