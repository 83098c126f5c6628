' Copies the first table of cDs onto a new worksheet of the active Excel workbook, placed right
' after the sheet named by AVSheet, and then formats that sheet. The table is bound to the grid of
' an FrmNavigate instance that is never shown. Headers and values are written cell by cell, and
' the grid's clipboard text is then pasted over the same data range. Columns tagged as numeric are
' right-aligned before this form closes. The list handler lets only one item of a checked list
' stay checked. Option Compare Text makes string comparisons here, such as the Tag checks, ignore
' case.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

#Region "Consolidate Working"

#Region "Consolidate by Append Sheets "

    Private Sub ForAppend_Load_to_Excel_Sheet()
        Dim RowIndex As Integer
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim FR3 As New FrmNavigate
        With FR3
            ' An empty table leaves the grid unbound, so the RowCount check below shows the
            ' message and exits before any sheet is added.
            If cDs.Tables(0).Rows.Count = 0 Then
            Else
                .DataGridView1.DataSource = cDs.Tables(0)
            End If
            If .DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Call STartProgressBar()
            ' The first argument (Before) is omitted and After is set, so the new sheet goes
            ' directly after AVSheet. Excel makes the new sheet active, which is why every later
            ' line works on ActiveSheet.
            Dim newWs = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(,
                 Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AVSheet))
            Dim Name As String = GFName
            Try
                ' Sheet names must be unique; if "AppendFiles" already exists, the current minute
                ' is appended instead, e.g. "AppendFiles_7". If that name exists too, the sheet
                ' keeps the name Excel gave it.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "AppendFiles"
            Catch ex As Exception
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "AppendFiles" & "_" & Now.Minute
                Catch ex2 As Exception
                End Try
            End Try
            Dim oldColHeader As String
            ' Row 1 holds the column names, and Excel columns are 1-based, hence i + 1.
            For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
                oldColHeader = cDs.Tables(0).Columns(i).ToString
            Next
            Dim NumberFields As New ArrayList
            Try
                For Each c As DataGridViewColumn In .DataGridView1.Columns
                    ' Because of Option Compare Text, a Tag of "n", "C" or "d" also matches. The
                    ' stored zero-based indexes are used at the end to right-align these columns.
                    ' If this loop throws, the progress bar is ended but the export goes on.
                    If c.Tag = "N" Or c.Tag = "c" Or c.Tag = "D" Then
                        NumberFields.Add(c.Index)
                    End If
                Next
            Catch ex As Exception
                Call EndProgressBar()
            End Try
            Dim j As Integer
            ' Data starts at Excel row 2, under the header. A value containing "." is parsed as
            ' Decimal and rewritten with the "n" format, e.g. "1234.5" becomes "1,234.50" under an
            ' en-US culture. A null cell or a value that fails to parse lands in the catch, which
            ' writes the cell value unchanged.
            For j = 0 To .DataGridView1.Rows.Count - 1
                Dim v As String = Nothing
                For i As Integer = 0 To .DataGridView1.Columns.Count - 1
                    Try
                        v = .DataGridView1.Rows(j).Cells(i).Value.ToString
                        v = v.Replace(vbCr, "")
                        If v.Contains(".") Then
                            Dim newValue As Decimal = CDec(v)
                            .DataGridView1.Rows(j).Cells(i).Value = String.Format("{0:n}", newValue)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = .DataGridView1.Rows(j).Cells(i).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = .DataGridView1.Rows(j).Cells(i).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = .DataGridView1.Rows(j).Cells(i).Value
                    End Try
                Next
            Next
            Try
                ' Unmerges every cell on the sheet. Any failure is ignored.
                Globals.ThisAddIn.Application.Cells.Select()
                Globals.ThisAddIn.Application.Selection.UnMerge()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Catch ex As Exception
            End Try
            Dim oSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value
            With oSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True
                ' Copies all grid cells as tab-separated text without headers. Carriage returns
                ' are removed, so rows are split by line feeds only.
                FR3.DataGridView1.SelectAll()
                FR3.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Dim s As String = TryCast(FR3.DataGridView1.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                s = s.Replace(vbCr, "")
                Clipboard.SetText(s, TextDataFormat.UnicodeText)
                ' The target runs from A2 to row RowCount + 1, e.g. 3 grid rows end at row 4,
                ' matching the cells written above. The paste overwrites them.
                .Range("A2:" & ConvertToLetter(FR3.DataGridView1.ColumnCount) & (FR3.DataGridView1.RowCount + 1), misValue).Select()
                System.Threading.Thread.Sleep(5000)
                .Paste()
                Clipboard.Clear()
            End With
            releaseObject1(oSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            ' Selecting row 2 before FreezePanes keeps the header row fixed while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            Try

                ' Grid indexes are zero-based, so 1 is added to reach the Excel column.
                For i As Integer = 0 To NumberFields.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(NumberFields(i) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception
            End Try
            FR3 = Nothing
            Call EndProgressBar()

            ' The menus are updated after this form closes.
            Me.Close()
            Call EnableDisableMenuAfterExcelView()
        End With

    End Sub
#End Region

#End Region

    Private Sub lstGrpSelFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstGrpSelFlds.SelectedIndexChanged
        Try
            For j As Integer = 0 To lstGrpSelFlds.Items.Count - 1 'this loop is used for only check one value of checkedlist by user 11/05/2020

                lstGrpSelFlds.SetItemChecked(j, False)
            Next

            ' If nothing is selected, SelectedIndex is -1. SetItemChecked then throws, the catch
            ' swallows it, and every item stays unchecked.
            lstGrpSelFlds.SetItemChecked(lstGrpSelFlds.SelectedIndex, True)
        Catch ex As Exception
        End Try

    End Sub


End Class
