' Exports the result table in Ds to a new worksheet in the active Excel workbook through the
' add-in, and reacts to the tab combo by hiding or rebuilding the charts. Load_to_Excel_Sheet
' binds Ds to DataGridView1. It then inserts and names a sheet and writes the headers and every
' cell. Next it pastes the grid text over the same range through the clipboard, then formats,
' saves and closes the form. Screen updating and alerts stay off for the whole export and are
' restored in Finally. Option Compare Text makes the "=" comparisons on gRePeriodType and the
' combo text case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()
        Dim xlsheets As Object
        Dim Value As String
        Dim i, j As Integer  'for loop
        Dim R1, C1 As Integer
        Dim X As String
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
        ''******************************************************
        ''LOAD DATA TO EXCEL SHEET
        If Ds.Tables(0).Rows.Count <> 0 Then
            ' An empty table leaves the grid on whatever source it already had, so the RowCount
            ' test below decides what happens.
            DataGridView1.DataSource = Ds.Tables(0)
        End If
        If DataGridView1.RowCount = 0 Then
            ' Nothing is written on this path and the form stays open.
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Else
            ' The first positional argument of Add is Before, so the new sheet goes in front of
            ' the previously active sheet and becomes the ActiveSheet that every later line writes
            ' to.
            xlsheets = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            Dim X1 As String
            X1 = GFName
            Try
                ' If naming fails, for example because Excel rejects the name, the error is
                ' swallowed and the sheet keeps its default name. Pareto_Chart is then left
                ' unchanged.
                X1 = ListOfSheetNames(X1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = X1
                Pareto_Chart = X1
            Catch ex As Exception

            End Try
            ''ADD Column Headings
            For j = 0 To Ds.Tables(0).Columns.Count - 1
                ' Excel cells are 1-based, so table column 0 becomes cell (1,1) and the data
                ' starts on row 2.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = Ds.Tables(0).Columns(j).ToString
            Next
            ''add row
            For R1 = 0 To DataGridView1.Rows.Count - 1
                ' An error here abandons only the rest of this row.
                Try
                    X = Nothing
                    For C1 = 0 To DataGridView1.Columns.Count - 1
                        Try
                            ' A cell whose Value is Nothing throws on ToString, and the outer
                            ' catch writes the raw value instead.
                            X = DataGridView1.Rows(R1).Cells(C1).Value.ToString
                            ' Only text with a dot is reformatted. "1234.5" becomes the decimal
                            ' 1234.5 and then "1,234.50" under a culture that groups with commas.
                            ' "12" is written unchanged, and "a.b" fails CDec and is written raw.
                            If X.Contains(".") Then
                                Try
                                    Dim dbl As Decimal
                                    dbl = CDec(X)
                                    ' The formatted text is also stored back in the grid, so the
                                    ' clipboard paste below carries it too.
                                    DataGridView1.Rows(R1).Cells(C1).Value = String.Format("{0:n}", dbl)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(R1 + 2, C1 + 1) = DataGridView1.Rows(R1).Cells(C1).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(R1 + 2, C1 + 1) = DataGridView1.Rows(R1).Cells(C1).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(R1 + 2, C1 + 1) = DataGridView1.Rows(R1).Cells(C1).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(R1 + 2, C1 + 1) = DataGridView1.Rows(R1).Cells(C1).Value
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Next
            Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim missing As Object = System.Reflection.Missing.Value
            xlsheets = xlSheet
            ''''**************************************
            ''''Insert Heading
            xlsheets.Range("A1", missing).EntireRow.Font.Bold = True

            ''''*************************************
            '''Insert Records
            ''' Set the Clipboard Content into DataGridView to exclude the header text for grid itself 
            Me.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            Me.DataGridView1.SelectAll()
            ' The grid's selected cells are copied as tab-separated Unicode text without headers,
            ' which replaces the user's clipboard contents.
            Dim result As String = TryCast(Me.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(result, TextDataFormat.UnicodeText)
            ' The paste range starts at A2 and ends on row RowCount+1, so 10 grid rows end on row
            ' 11.
            xlsheets.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, missing).Select()
            xlsheets.Paste()
            Clipboard.Clear()

            ''*********************************************************
            xlsheets = Nothing
            ' The sheet name is recorded in the shared temp_sheetnames list.
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(xlSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            ' Freezing panes with row 2 selected keeps the header row visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            ' Each of the four period types right-aligns columns A to H. Any other value keeps the
            ' left alignment set above.
            If gRePeriodType = "First" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Second" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Third" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Fourth" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            End If

            ''''*************************************
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim col_nameStr As String = Nothing
                ' Header cells are scanned from column 50 down to 1, so headers beyond column 50
                ' are never checked.
                Dim i1 As Integer = 50
                Do
                    col_nameStr = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Value
                    Try
                        ' String.Contains is not affected by Option Compare Text, so the match is
                        ' case-sensitive. An empty header gives Nothing, which throws and is
                        ' caught, and the loop moves on.
                        If col_nameStr.Contains("Perc") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Select()
                            Dim Range1 As Object
                            Range1 = Globals.ThisAddIn.Application.Selection.Address
                            ' The selected header's address is passed through REMOVEALPHA, and the
                            ' result chooses the column that gets the Comma style.
                            Range1 = REMOVEALPHA(Range1)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Range1 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception

                    End Try

                    i1 -= 1
                Loop While i1 >= 1
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            ' Row 1 is re-centred here, which overrides the column alignments for the header only.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            ' Column widths are fitted again because the Comma style can change them.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            ' With DisplayAlerts off, Save gives no prompt before the form closes.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Me.Close()
            Me.Cursor = Cursors.Default
        End If
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
        ''******************************************************
    End Sub

    Private Sub Cbo_LoadTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged
        Try
            ' A null SelectedItem throws, and the empty catch ignores it.
            If Cbo_LoadTab.SelectedItem.ToString = "--None--" Then
                DisableCtrls()
                Chart1.Visible = False
                Chart2.Visible = False
                Chart3.Visible = False
                Chart4.Visible = False
                Chart5.Visible = False
                Chart6.Visible = False
            Else
                ' ChartInitialize runs before ModifyChartView adjusts the view.
                ChartInitialize()
                ModifyChartView()
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
