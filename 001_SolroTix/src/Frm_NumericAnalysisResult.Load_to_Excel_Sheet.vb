' Builds a new worksheet in the active workbook from the first table of the shared dataset, using
' the form's grid as the source of both cell values and pasted text, then formats the sheet, saves
' the workbook and closes the form. A second handler hides every chart when the tab list is set to
' "--None--" and otherwise rebuilds the charts. Option Compare Text makes the "=" string tests
' below case-insensitive, but not String.Contains.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()
        ' Screen updating and alerts are off while the sheet is built, so the save below raises no
        ' prompt. Both are turned back on when this method ends, also on an early exit or an error.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try

        ' The grid is bound only when the table has rows. On an empty table the grid keeps any
        ' earlier source, and the check below counts the grid's rows, not the table's.
        If GlobalVariable1.Ds.Tables(0).Rows.Count <> 0 Then
            DataGridView1.DataSource = GlobalVariable1.Ds.Tables(0)
        End If
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim wksht As Object
        ' The new sheet is placed after the current active sheet and becomes active. Every later
        ' write goes through ActiveSheet, so nothing in between may change the active sheet.
        wksht = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim TabName As String = GlobalVariable1.GFName
        ' If the name lookup or the rename throws, the sheet keeps Excel's default name and
        ' Pareto_Chart is left as it was.
        Try
            Dim NewName As String = GlobalVariable1.ListOfSheetNames(TabName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = NewName
            GlobalVariable1.Pareto_Chart = NewName
        Catch ex As Exception

        End Try

        Dim ir As Integer
        For ir = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
            ' Excel is 1-based, so table column 0 goes to cell (1,1) as a header.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, ir + 1) = GlobalVariable1.Ds.Tables(0).Columns(ir).ToString
        Next
        Dim row As Integer
        Dim col As Integer
        Dim content As String
        ' Data starts on sheet row 2, so grid row 0, column 0 lands in cell (2,1).
        For row = 0 To DataGridView1.Rows.Count - 1

            Try
                content = Nothing
                For col = 0 To DataGridView1.Columns.Count - 1
                    Try
                        content = DataGridView1.Rows(row).Cells(col).Value.ToString
                        ' A value with a dot is parsed as Decimal and rewritten in the grid with
                        ' "{0:n}". Under a culture with comma grouping, "1234.5" becomes
                        ' "1,234.50". A Nothing value makes ToString throw, and the outer catch
                        ' writes the raw value instead.
                        If content.Contains(".") Then
                            Try
                                Dim decvalue As Decimal = CDec(content)
                                DataGridView1.Rows(row).Cells(col).Value = String.Format("{0:n}", decvalue)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = DataGridView1.Rows(row).Cells(col).Value
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = DataGridView1.Rows(row).Cells(col).Value
                            End Try
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = DataGridView1.Rows(row).Cells(col).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = DataGridView1.Rows(row).Cells(col).Value
                    End Try
                Next

            Catch ex As Exception

            End Try
        Next
        Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim missing As Object = System.Reflection.Missing.Value
        Dim Msheet As Object = xlSheet
        Msheet.Range("A1", missing).EntireRow.Font.Bold = True
        ' The grid text, without headers, is pasted over the cells just written. For 3 columns and
        ' 10 rows the target is A2 through C11, using the letter ConvertToLetter returns. Because
        ' the paste uses the grid, the reformatted decimals are what end up in those cells.
        DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridView1.SelectAll()
        Dim dataObj As DataObject = DataGridView1.GetClipboardContent()
        Dim ss As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
        Clipboard.SetText(ss, TextDataFormat.UnicodeText)
        Msheet.RANGE("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & (DataGridView1.RowCount + 1), missing).Select()
        Msheet.paste()
        Clipboard.Clear()

        Msheet = Nothing
        ' The sheet's name is recorded in temp_sheetnames.
        GlobalVariable1.temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        releaseObject1(xlSheet)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before freezing keeps header row 1 fixed while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

        ' All four period types right-align columns A to H. Any other value keeps the left
        ' alignment set above.
        If GlobalVariable1.gRePeriodType = "First" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ElseIf GlobalVariable1.gRePeriodType = "Second" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ElseIf GlobalVariable1.gRePeriodType = "Third" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ElseIf GlobalVariable1.gRePeriodType = "Fourth" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        End If

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim headerName As String = Nothing
            ' The header row is scanned from column 50 down to column 1, so columns past 50 are
            ' never checked. A blank header makes Contains throw. That error is caught for that
            ' column alone, so the scan goes on. The "Perc" match is case-sensitive.
            Dim rowvar As Integer = 50
            Do
                headerName = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, rowvar).Value
                Try
                    If headerName.Contains("Perc") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, rowvar).Select()
                        ' The selected cell's address, after REMOVEALPHA, names the column that
                        ' gets the Comma style.
                        Dim selected As Object = Globals.ThisAddIn.Application.Selection.Address
                        selected = GlobalVariable1.REMOVEALPHA(selected)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selected & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If
                Catch ex As Exception

                End Try
                rowvar -= 1
            Loop Until rowvar < 1
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        ' The header row is centred and bold again because the UsedRange alignment set above also
        ' changed row 1.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Me.Close()
        Me.Cursor = Cursors.Default
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
    End Sub

    Private Sub Cbo_LoadTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged
        Try
            ' The comparison ignores case. If nothing is selected, ToString throws and the empty
            ' catch swallows it.
            If Cbo_LoadTab.SelectedItem.ToString = "--None--" Then
                DisableCtrls()
                Chart1.Visible = False
                Chart2.Visible = False
                Chart3.Visible = False
                Chart4.Visible = False
                Chart5.Visible = False
                Chart6.Visible = False
                Exit Sub
            End If
            ' When a real tab is chosen, the charts are built first and their view is adjusted
            ' afterwards.
            ChartInitialize()
            ModifyChartView()
        Catch ex As Exception
        End Try
    End Sub

End Class
