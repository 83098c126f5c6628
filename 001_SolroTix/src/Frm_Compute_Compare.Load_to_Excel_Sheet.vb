' Exports the first table of GlobalVariable1.cDs into a new Excel worksheet placed after the
' active one. A hidden FrmNavigate grid is bound to the table and used only as a copy source:
' column names are written into row 1, and the grid's cells go through the clipboard as text into
' the rows below. The sheet is then formatted: header row, column alignment by grid column Tag,
' and number styles chosen from header wording. Option Compare Text makes the late-bound Tag
' comparisons ignore case, so a Tag of "n" or "C" also counts.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel.Application
Imports System.Windows.Forms.Ribbon35
Imports System.Data.OleDb
Imports WINCER_GRD
Imports System.Deployment.Application
Imports WINCER_TAB
Imports System.Data.SqlClient
Imports System.Reflection
Imports libeCAAT
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_Compute_Compare

    ''' <summary>
    ''' Writes the first table of GlobalVariable1.cDs to a new sheet after the active one, formats
    ''' it, and records the sheet's name. Any exception ends the export with a message.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim f As FrmNavigate = Nothing
        Try

            f = New FrmNavigate
            Dim fm = f

            ' An empty table is never bound, so the grid keeps zero rows and the check below ends
            ' the export before any sheet is added.
            If GlobalVariable1.cDs.Tables(0).Rows.Count <> 0 Then
                f.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
            End If

            If f.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The first argument (Before) is omitted and the active sheet is passed as After, so
            ' the new sheet lands to its right and becomes the active sheet that every later
            ' ActiveSheet call works on.
            Dim result = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            Try
                ' Setting a name already used in the workbook throws, and the fallback appends the
                ' current millisecond (0 to 999). A repeat can still collide, and that exception
                ' reaches the outer catch.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Classify1"
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Classify1_" & Now.Millisecond
            End Try


            ' Excel cells are 1-based, so DataTable column i goes to cell (1, i + 1). Column 0
            ' lands in A1.
            For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
            Next

            Dim arrnum As New ArrayList

            Try

                ' Collects zero-based grid indexes of columns tagged N, c or D for right alignment
                ' later. Any error while reading tags leaves the list as far as it got.
                For Each item1 As DataGridViewColumn In f.DataGridView1.Columns
                    If item1.Tag = "N" Or item1.Tag = "c" Or item1.Tag = "D" Then
                        arrnum.Add(item1.Index)
                    End If
                Next

            Catch ex As Exception

            End Try

            Dim r As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim xx As Object = Missing.Value
            Dim dataGridSelectSQL As String
            With r
                .Range("A1", xx).EntireRow.Font.Bold = True

                ' Leaving header text out of the copy keeps row 1, already filled from the column
                ' names, from being duplicated by the paste.
                f.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                f.DataGridView1.SelectAll()
                ' GetClipboardContent returns the selected cells as tab-separated rows in a
                ' DataObject, and only its Unicode text form is placed on the system clipboard for
                ' Excel to paste.
                dataGridSelectSQL = TryCast(f.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(dataGridSelectSQL, TextDataFormat.UnicodeText)

                ' The target spans row 2 down to RowCount + 1 so the data sits under the header.
                ' With 3 columns and 10 rows it ends at row 11, in the column ConvertToLetter
                ' gives for 3.
                .Range("A2:" & ConvertToLetter(f.DataGridView1.ColumnCount) & f.DataGridView1.RowCount + 1, xx).Select()
                .Paste()

                ' Clearing runs only after a successful paste. If the paste throws, the copied
                ' grid text stays on the clipboard.
                Clipboard.Clear()
            End With

            GlobalVariable1.temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(r)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Selecting row 2 before FreezePanes freezes everything above it, keeping the header
            ' row in view while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

            Try
                For aa = 0 To arrnum.Count - 1
                    ' The stored grid index is zero-based, hence + 1 for the Excel column. Index 2
                    ' aligns column 3 (C).
                    Globals.ThisAddIn.Application.ActiveSheet.columns(arrnum(aa) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception

            End Try


            Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                ' Screen updating stays off for the header scan. The Finally block turns it back
                ' on even if the export fails.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim cellValue1111 As String = Nothing
                ' Despite its name, dcrow walks header cells in columns 50 down to 1. Headers past
                ' column 50 are never styled.
                For dcrow = 50 To 1 Step -1

                    ' A blank header reads as Nothing. Contains then throws, and the inner catch
                    ' skips that column.
                    cellValue1111 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dcrow).Value

                    Try

                        ' The "Cnt" tests come before the plain Debit/Credit and Expenditure tests
                        ' so count columns get General format. "Debit Cnt" gets General, while
                        ' "Debit Amount" falls through to the Comma style.
                        If (cellValue1111.Contains("Debit")) And (cellValue1111.Contains("Cnt")) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dcrow).Select()

                            Dim b49 As Object = Globals.ThisAddIn.Application.Selection.Address
                            ' The cell's address is passed through REMOVEALPHA, and its return
                            ' value is then used as the key for Columns below.
                            b49 = REMOVEALPHA(b49)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & b49 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                        ElseIf (cellValue1111.Contains("Credit")) And (cellValue1111.Contains("Cnt")) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dcrow).Select()

                            Dim b49 As Object = Globals.ThisAddIn.Application.Selection.Address
                            b49 = REMOVEALPHA(b49)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & b49 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"


                        ElseIf (cellValue1111.Contains("Debit")) Or (cellValue1111.Contains("Credit")) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dcrow).Select()

                            Dim b49 As Object = Globals.ThisAddIn.Application.Selection.Address
                            b49 = REMOVEALPHA(b49)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & b49 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = ("Comma")

                        ElseIf (cellValue1111.Contains("Expenditure")) And (cellValue1111.Contains("Cnt")) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dcrow).Select()

                            Dim b49 As Object = Globals.ThisAddIn.Application.Selection.Address
                            b49 = REMOVEALPHA(b49)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & b49 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                        ElseIf (cellValue1111.Contains("Expenditure")) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dcrow).Select()

                            Dim b49 As Object = Globals.ThisAddIn.Application.Selection.Address
                            b49 = REMOVEALPHA(b49)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & b49 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = ("Comma")

                        ElseIf (cellValue1111.Contains("Sum")) Or (cellValue1111.Contains("Total")) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dcrow).Select()

                            Dim b49 As Object = Globals.ThisAddIn.Application.Selection.Address
                            b49 = REMOVEALPHA(b49)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & b49 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = ("Comma")

                        End If

                    Catch ex As Exception

                    End Try

                Next

                Globals.ThisAddIn.Application.Cells(1, 1).Select()


            Catch ex As Exception

            End Try

            ' Centring the whole header row overrides the left and right alignment given to row 1
            ' cells earlier, which only stays on the data rows.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            ' A second autofit follows the Comma styling, which can change how wide the displayed
            ' values are.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            ' This form is closed and the helper grid disposed only on success. The Finally block
            ' disposes f on every path that created it, including early exit and error.
            Me.Close()
            f.Hide()
            f.Dispose()
            fm = Nothing

            Cursor = Cursors.Default

        Catch ex As Exception
            Cursor = Cursors.Default
            ' Only the exception text is shown. Whatever was already written or formatted stays on
            ' the new sheet.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            If f IsNot Nothing Then f.Dispose()
        End Try

    End Sub

End Class
