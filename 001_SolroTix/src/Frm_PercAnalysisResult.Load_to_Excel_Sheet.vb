' Copies the result table in cDs into a new worksheet of the active Excel workbook, formats it,
' saves the workbook and closes the form. A second handler shows or hides the charts when the
' load-tab combo box changes. Data passes from cDs.Tables(0) through DataGridView1, which
' reformats decimal text, into the sheet cell by cell, and then again as one block through the
' clipboard. The new sheet's name is kept in Pareto_Chart and temp_sheetnames for use elsewhere.
' Option Compare Text makes = comparisons such as "--None--" and "First" ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Net.Mail
Imports SolroTix.MyDataGridView
Imports Microsoft.Win32.TaskScheduler
Imports System.Management

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()

        ' Screen updating and alerts are switched back on when this method exits.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        Try

        ' The grid is rebound only when the table has rows; otherwise it keeps its earlier source,
        ' and the RowCount test below decides whether anything is exported.
        If cDs.Tables(0).Rows.Count <> 0 Then
            DataGridView1.DataSource = cDs.Tables(0)
        End If


        If DataGridView1.RowCount = 0 Then
            System.Windows.Forms.MessageBox.Show("No Records meet the set Criteria", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
        Else

            ' The new sheet goes directly after the active one and becomes active, so every later
            ' ActiveSheet call targets it.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            Dim FName As String = GlobalVariable1.GFName

            Try

                ' If naming fails, the exception is swallowed, the sheet keeps Excel's default
                ' name and Pareto_Chart is not updated.
                Dim tabName As String = ListOfSheetNames(FName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = tabName
                Pareto_Chart = tabName
            Catch ex As Exception

            End Try

            ' Row 1 holds the column names; Excel cells are 1-based, hence i + 1.
            For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
            Next


            ' Data starts in sheet row 2, so grid row i maps to row i + 2.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                Try
                    Dim value As String = Nothing
                    For j As Integer = 0 To DataGridView1.Columns.Count - 1

                        Try
                            value = DataGridView1.Rows(i).Cells(j).Value.ToString()

                            ' Only text containing a dot is tried as a decimal. For example,
                            ' "1234.5" is rewritten in the current culture's "n" format with two
                            ' decimals, such as "1,234.50". The rewritten value stays in the grid
                            ' cell, so the clipboard paste below carries the same text. Text that
                            ' CDec rejects is written unchanged by the catch.
                            If value.Contains(".") Then
                                Try

                                    Dim abc As Decimal = CDec(value)

                                    DataGridView1.Rows(i).Cells(j).Value = String.Format("{0:n}", abc)


                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView1.Rows(i).Cells(j).Value


                                Catch ex As Exception

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView1.Rows(i).Cells(j).Value
                                End Try
                            Else

                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView1.Rows(i).Cells(j).Value

                            End If

                        Catch ex As Exception

                            ' A cell whose Value is Nothing throws on ToString and lands here, so
                            ' it is written without reformatting.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView1.Rows(i).Cells(j).Value
                        End Try

                    Next

                Catch ex As Exception

                End Try
            Next

            Dim aTable As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim nothingValue As Object = System.Reflection.Missing.Value

            With aTable


                ' Passing Missing as the second corner gives the single cell A1, whose entire row
                ' is the header row.
                Dim aTable123 As Object = .Range("A1", nothingValue)

                aTable123.EntireRow.Font.Bold = True

            End With


            ' Header text is left out of the copy so that the pasted block lines up with the data
            ' area starting at A2.
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView1.SelectAll()
            Dim dataObj As String
            dataObj = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

            With aTable

                ' With 3 columns and 10 rows this selects "A2:C11". The paste overwrites the
                ' values written cell by cell above.
                .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & (DataGridView1.RowCount + 1), nothingValue).Select()

                .Paste()
                Clipboard.Clear()

            End With

            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

            releaseObject1(aTable)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            ' Selecting row 2 before setting FreezePanes freezes the rows above it, so the header
            ' stays visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            ' All four period types right-align columns A to H; any other value keeps the left
            ' alignment set above.
            If gRePeriodType = "First" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Second" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Third" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Fourth" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            End If

            Try


                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                Globals.ThisAddIn.Application.ScreenUpdating = False

                Dim cellvalue2 As String = Nothing
                ' Header cells are scanned from column 50 down to 1, so columns past 50 are never
                ' checked. An empty header gives Nothing, Contains throws, and the catch skips
                ' that column.
                For Z As Integer = 50 To 1 Step -1
                    cellvalue2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Z).Value()

                    Try

                        If cellvalue2.Contains("Perc") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Z).Select()
                            Dim RangeAddress As Object = Globals.ThisAddIn.Application.Selection.Address
                            ' The address of the matching header cell is passed through
                            ' REMOVEALPHA, and the result is used as the column key for applying
                            ' the Comma style.
                            RangeAddress = REMOVEALPHA(RangeAddress)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & RangeAddress & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If

                    Catch ex As Exception
                    End Try

                Next

            Catch ex As Exception
            End Try


            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            ' The workbook is saved before the form closes, and the cursor is reset after Close.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Me.Close()

            Me.Cursor = Cursors.Default

        End If

        Finally
            ' These run in Finally, so Excel gets screen updating and alerts back even when an
            ' earlier step throws.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

    End Sub

#Region "Combo_Box_Selected_Index_Changed"
    ''' <summary>
    ''' "--None--" disables the controls and hides all six charts; any other item reinitializes the
    ''' charts and then redraws them. Exceptions, such as those from a Nothing SelectedItem, are
    ''' swallowed.
    ''' </summary>
    Private Sub Cbo_LoadTab_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged

        Try
            If Cbo_LoadTab.SelectedItem.ToString = "--None--" Then

                DisableCtrls()

                Chart1.Visible = False
                Chart2.Visible = False
                Chart3.Visible = False
                Chart4.Visible = False
                Chart5.Visible = False
                Chart6.Visible = False

            Else

                ChartInitialize()
                ModifyChartView()
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
