' Copies the result table cDs.Tables(0) into a new worksheet of the active workbook, formats and
' saves it, and switches the form's charts when the tab selection changes. Load_to_Excel_Sheet
' binds the table to DataGridView11 and writes the header row and each cell. It then pastes the
' grid's clipboard text over the data block, formats the columns, saves the workbook and closes
' the form. The new sheet's name goes into temp_sheetnames, and into Pareto_Chart when naming
' succeeds. Option Compare Text makes "=" comparisons such as the gRePeriodType checks
' case-insensitive, but not String.Contains.
Option Compare Text

Imports SolroTix.GlobalVariable1
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel.XlHAlign
Imports Microsoft.Office.Interop.Excel.XlBorderWeight
Imports Microsoft.Office.Interop.Excel.XlBordersIndex
Imports Microsoft.Office.Interop.Excel.XlColorIndex
Imports Microsoft.Office.Interop.Excel.XlLineStyle
Imports Microsoft.Office.Interop.Excel.XlFormatConditionOperator

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()

        ' Screen updating and alerts are switched back on when this method exits.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' The Finally below also runs on the early Exit Sub, so an empty result still restores
        ' Excel's settings.
        Try

        ' An empty table leaves the grid's existing DataSource in place, which is why the check
        ' below tests the grid rather than the table.
        If cDs.Tables(0).Rows.Count <> 0 Then
            DataGridView11.DataSource = cDs.Tables(0)
        End If

        If DataGridView11.RowCount = 0 Then

            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim x As Integer
        Dim i As Integer
        Dim Dimension, Str As String
        Dim xlSheet, misValue As Object

        ' Excel activates the newly added sheet, so every later ActiveSheet reference means this
        ' new sheet, placed right after the one that was active.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

        Dim Filewithoutpath As String
        Filewithoutpath = GFName

        'Put Name of Tab
        Try
            Dim checkname As String
            ' If this lookup or the rename throws, the error is swallowed; the sheet keeps Excel's
            ' default name and Pareto_Chart is left unchanged.
            checkname = GlobalVariable1.ListOfSheetNames(Filewithoutpath)
            Globals.ThisAddIn.Application.ActiveSheet.Name = checkname
            Pareto_Chart = checkname
        Catch ex As Exception
        End Try

        'Filling the Column Head in Excel  
        For i = 0 To cDs.Tables(0).Columns.Count - 1
            ' Headers go in row 1; Excel is 1-based, so grid column i lands in sheet column i + 1.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString()
        Next

        'Transfer data from grid view to Excel sheet
        For x = 0 To DataGridView11.Rows.Count - 1

            Try
                Str = Nothing
                For i = 0 To DataGridView11.Columns.Count - 1

                    Try
                        ' Data starts at row x + 2 because row 1 holds the headers. A Nothing cell
                        ' value makes ToString throw, and the outer Catch writes the raw value
                        ' instead.
                        Str = DataGridView11.Rows(x).Cells(i).Value.ToString()

                        If Str.Contains(".") Then

                            Try
                                ' Text with a dot is parsed as Decimal and the grid cell is
                                ' overwritten with the "n" format. In an en-US culture, "1234.5"
                                ' becomes "1,234.50"; unparsable text is written unchanged by the
                                ' Catch.
                                Dimension = CDec(Str)
                                DataGridView11.Rows(x).Cells(i).Value = String.Format("{0:n}", Dimension)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, i + 1) = DataGridView11.Rows(x).Cells(i).Value

                            Catch ex As Exception

                                Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, i + 1) = DataGridView11.Rows(x).Cells(i).Value

                            End Try
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, i + 1) = DataGridView11.Rows(x).Cells(i).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, i + 1) = DataGridView11.Rows(x).Cells(i).Value

                    End Try
                Next

            Catch ex As Exception

            End Try
        Next

        xlSheet = Globals.ThisAddIn.Application.ActiveSheet
        misValue = System.Reflection.Missing.Value

        With xlSheet
            .Range("A1", misValue).EntireRow.Font.Bold = True

            DataGridView11.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView11.SelectAll()
            ' The whole grid is copied as tab-separated text without headers and pasted starting
            ' at A2. It ends at row RowCount + 1; for example, 10 rows end at row 11. This
            ' replaces the values written cell by cell above with the grid's displayed text.
            Dim dataObj As String = TryCast(DataGridView11.GetClipboardContent().GetData(DataFormats.UnicodeText), String)

            Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

            .Range("A2:" & ConvertToLetter(DataGridView11.ColumnCount) & CStr(DataGridView11.RowCount + 1), misValue).Select()
            .Paste()

            Clipboard.Clear()
        End With
        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        releaseObject1(xlSheet)

        'changing tab color
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        'Autofitting the Columns      
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

        ' Selecting row 2 before FreezePanes freezes row 1, so the headers stay visible while
        ' scrolling.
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

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim SearchVar As String = Nothing
            ' Scans header columns 50 down to 1, so headers beyond column 50 are never checked.
            ' Blank headers give Nothing, and the Contains call on them throws into the empty
            ' Catch. The match is case-sensitive, because Contains ignores Option Compare.
            For i = 50 To 1 Step -1
                SearchVar = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                Try
                    If SearchVar.Contains("Perc") = True Then

                        'Formatting Values With comma

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        ' The selected header cell's address is passed through REMOVEALPHA, and
                        ' the result is used to pick the whole column that gets the "Comma" style.
                        Dim TempCellAddress As Object = Globals.ThisAddIn.Application.Selection.Address()
                        TempCellAddress = REMOVEALPHA(TempCellAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & TempCellAddress & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If

                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try


        'Position the Cursor at Cell A1
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        'Aligning Column Head to Center
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

        Globals.ThisAddIn.Application.ActiveSheet.Columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        ' The workbook is saved before the form closes, and the cursor is reset only after Close
        ' has returned.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Me.Close()

        Me.Cursor = Windows.Forms.Cursors.Default

        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

    End Sub

    Private Sub Cbo_LoadTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged

        Try

            ' "--None--" hides all six charts and disables the controls. Any other item rebuilds
            ' the charts with ChartInitialize before ModifyChartView runs. A missing selection
            ' makes SelectedItem.ToString throw, and the empty Catch swallows it.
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
            ChartInitialize()

            ModifyChartView()

        Catch ex As Exception

        End Try

    End Sub

End Class
