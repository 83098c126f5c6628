' Exports the form's result table to a new worksheet in the add-in's active Excel workbook,
' formats and saves it, then closes the form; the other two handlers react to the chart tab combo
' and open a sampling dialog for the table behind the selected rule tab. Load_to_Excel_Sheet
' relies on the new sheet becoming the active sheet, since every later step addresses ActiveSheet.
' Option Compare Text makes the "=" string comparisons here ignore case, but it does not affect
' String.Contains.
Option Compare Text

Imports Microsoft.Office.Interop
Imports WINCER_GRD
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Reflection
Imports System.Data.SqlClient
Imports WINCER_Tab.CustomTabControl
Imports WINCER_HtmlTextEditor

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the data twice: first cell by cell, then by pasting the grid's text over rows 2
    ''' onward. A numeric value containing "." is reformatted into the grid cell itself before the
    ''' paste, so the paste carries the formatted text.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        ' The Finally block turns both settings back on for every path, including the "no records"
        ' message and any exception, which propagates because the outer Try has no Catch.
        Globals.ThisAddIn.Application.ScreenUpdating = False : Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
        ' An empty first table leaves the grid's earlier DataSource in place, so the RowCount
        ' check below decides on whatever the grid already holds.
        If Ds.Tables(0).Rows.Count <> 0 Then DataGridView10.DataSource = Ds.Tables(0)
        If DataGridView10.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Worksheets.Add inserts the sheet after the current active sheet and activates it, so
            ' each following ActiveSheet call targets this new sheet.
            Dim objectsheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim d As String
            d = GlobalVariable1.GFName
            Dim m As String
            Try
                ' The sheet name is looked up by GFName; if the lookup or rename throws, the error
                ' is swallowed, the sheet keeps Excel's default name and Pareto_Chart is not
                ' updated.
                m = GlobalVariable1.ListOfSheetNames(d)
                Globals.ThisAddIn.Application.ActiveSheet.Name = m : GlobalVariable1.Pareto_Chart = m
            Catch ex As Exception
            End Try
            ' Row 1 holds the column names; Excel cells are 1-based, so column index ii goes to
            ' sheet column ii + 1.
            For ii As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, ii + 1) = Ds.Tables(0).Columns(ii).ToString()
            Next
            Dim xx As Integer
            Dim ExtCellText As String
            ' Grid row xx lands on sheet row xx + 2 because row 1 holds the headers.
            For xx = 0 To DataGridView10.Rows.Count - 1
                Try
                    ExtCellText = Nothing
                    For iii As Integer = 0 To DataGridView10.Columns.Count - 1
                        Try
                            ' A Nothing cell value makes ToString throw; the catch below then
                            ' writes the raw value instead.
                            ExtCellText = DataGridView10.Rows(xx).Cells(iii).Value.ToString()
                            ' Example: "1234.5" converts to 1234.5D and "{0:n}" turns it into
                            ' "1,234.50" under the current culture. Text such as "a.b" fails CDec
                            ' and is written unchanged by the inner catch.
                            If ExtCellText.Contains(".") Then
                                Try
                                    Dim ExtCellText1 As Decimal = CDec(ExtCellText)
                                    DataGridView10.Rows(xx).Cells(iii).Value = String.Format("{0:n}", ExtCellText1)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells((xx) + 2, iii + 1) = DataGridView10.Rows(xx).Cells(iii).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells((xx) + 2, iii + 1) = DataGridView10.Rows(xx).Cells(iii).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells((xx) + 2, iii + 1) = DataGridView10.Rows(xx).Cells(iii).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells((xx) + 2, iii + 1) = DataGridView10.Rows(xx).Cells(iii).Value
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Next
            ' Missing.Value is passed where the COM Range call expects an omitted optional
            ' argument.
            Dim root, missing As Object
            root = Globals.ThisAddIn.Application.ActiveSheet
            missing = System.Reflection.Missing.Value
            With root.Range("A1", missing)
                .EntireRow.Font.Bold = True
            End With
            ' Copying without header text makes the clipboard hold only the data rows,
            ' tab-separated, matching a paste that starts at A2.
            DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView10.SelectAll()
            Dim Buffer As String = TryCast(DataGridView10.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(Buffer, System.Windows.Forms.TextDataFormat.UnicodeText)
            With root
                ' The target spans ColumnCount columns and RowCount rows below the header; with 5
                ' columns and 10 rows it becomes "A2:" plus the letter ConvertToLetter gives for
                ' 5, followed by 11.
                .Range("A2:" & ConvertToLetter(DataGridView10.ColumnCount) & DataGridView10.RowCount + 1, missing).Select()
                .Paste()
            End With
            ' Clears the grid text from the clipboard once it has been pasted.
            Clipboard.Clear()
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            ' After root is passed to releaseObject1, the remaining steps reach the sheet through
            ' ActiveSheet rather than root.
            releaseObject1(root)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns().autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Row 2 must be selected before FreezePanes so the split lands below the header row
            ' and row 1 stays visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            ' All four period types right-align columns A to H; any other value keeps the left
            ' alignment set just above. The comparisons ignore case.
            If gRePeriodType = "First" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Second" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Third" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Fourth" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            End If
            Dim k As Integer
            Dim col_name As String
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                col_name = Nothing
                ' Scans header cells from column 50 down to 1, so headers beyond column 50 are
                ' never styled. An empty header yields Nothing, Contains then throws, and the
                ' inner catch skips that column.
                For k = 50 To 1 Step -1
                    col_name = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Value
                    Try
                        ' String.Contains is case-sensitive regardless of Option Compare Text, so
                        ' only headers containing "Perc" with that capitalisation get the Comma
                        ' style.
                        If col_name.Contains("Perc") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Select()
                            ' The selected header cell's address goes through REMOVEALPHA, and the
                            ' result chooses the column whose whole range gets the "Comma" style.
                            Dim addd = Globals.ThisAddIn.Application.Selection.Address
                            addd = GlobalVariable1.REMOVEALPHA(addd) : Globals.ThisAddIn.Application.ActiveSheet.Columns("" & addd & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
            ' The header row gets its final alignment and bold after the column scan, and a second
            ' autofit covers widths changed by the Comma style.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns().autofit()
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            ' The workbook is saved before the form closes; the cursor is reset after Close.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Me.Close() : Me.Cursor = Cursors.Default
        End If
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True : Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
    End Sub
    Private Sub Cbo_LoadTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged
        Try
            ' If nothing is selected, SelectedItem is Nothing and the Catch shows the error, leaving
            ' the charts unchanged. The "--None--" match ignores case.
            If Cbo_LoadTab.SelectedItem.ToString = "--None--" Then
                Call DisableCtrls()
                Chart1.Visible = False : Chart2.Visible = False : Chart3.Visible = False : Chart4.Visible = False
                Chart5.Visible = False : Chart6.Visible = False
            Else
                ' ChartInitialize runs before ModifyChartView on each non-"--None--" selection.
                Call ChartInitialize()
                Call ModifyChartView()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Maps the selected tab to a table: TabPage_Rule1 to TabPage_Rule9 use DT1 to DT9, and
    ''' TabPage_Rule10 uses Ds_All.Tables(0). That table is shown modally in FrmExtractSamplingSize.
    ''' Any other tab name opens nothing. The tab-name comparisons ignore case.
    ''' </summary>
    Private Sub Btn_Sampling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sampling.Click
        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    ' The local variable refers to the same DataTable object as DT1, so the
                    ' dialog's grid is bound to that table itself.
                    Dim DT11 As DataTable = DT1
                    FrmExtractSamplingSize.DataGridView1.DataSource = DT11
                    ' ShowDialog blocks until the dialog closes; a modally shown form is not
                    ' disposed on close, hence the explicit Dispose.
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    Dim DT22 As DataTable = DT2
                    FrmExtractSamplingSize.DataGridView1.DataSource = DT22
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    Dim DT33 As DataTable = DT3
                    FrmExtractSamplingSize.DataGridView1.DataSource = DT33
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    Dim DT44 As DataTable = DT4
                    FrmExtractSamplingSize.DataGridView1.DataSource = DT44
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    Dim DT55 As DataTable = DT5
                    FrmExtractSamplingSize.DataGridView1.DataSource = DT55
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    Dim DT66 As DataTable = DT6
                    FrmExtractSamplingSize.DataGridView1.DataSource = DT66
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    Dim DT77 As DataTable = DT7
                    FrmExtractSamplingSize.DataGridView1.DataSource = DT77
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    Dim DT88 As DataTable = DT8
                    FrmExtractSamplingSize.DataGridView1.DataSource = DT88
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    Dim DT99 As DataTable = DT9
                    FrmExtractSamplingSize.DataGridView1.DataSource = DT99
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Try
                    Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
                    ' The tenth rule binds the first table of Ds_All directly instead of a DTn
                    ' field.
                    FrmExtractSamplingSize.DataGridView1.DataSource = Ds_All.Tables(0)
                    FrmExtractSamplingSize.ShowDialog()
                    FrmExtractSamplingSize.Dispose()
                Catch ex As Exception

                End Try
            End If
            ' Errors from each branch are swallowed inside it, and a missing SelectedTab throws on
            ' Name and is caught by the outer handler.
            TopMost = False
        Catch ex As Exception
        End Try
        ' Sits outside the Try, so the form closes after every click, whether or not a dialog
        ' opened or an error occurred.
        Me.Close()
    End Sub

End Class
