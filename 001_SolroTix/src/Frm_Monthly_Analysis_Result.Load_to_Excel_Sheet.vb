' Copies the monthly analysis result into a new sheet of the active Excel workbook from inside the
' add-in, formats it, saves the workbook and closes the form. Rows flow from Ds.Tables(0) into
' DataGridView13, then into the sheet twice: first cell by cell, then as one clipboard paste over
' the same range. The sheet name is kept in Pareto_Chart and temp_sheetnames for other code.
' Option Compare Text makes the "=" string tests below case-insensitive, but String.Contains stays
' case-sensitive.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports SelectionMode = Microsoft.VisualBasic.ControlChars
Imports System.Windows.forms.datavisualization.charting
Imports System.Data.SqlClient
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()
        ' Turning off screen updates and alerts lets the save below run without a prompt. The
        ' Finally block restores both, even after the early Exit Sub or an exception.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try

        If Ds.Tables(0).Rows.Count <> 0 Then
            DataGridView13.DataSource = Ds.Tables(0)

        End If
        ' The test reads the grid, not the table, so it counts whatever the grid is currently
        ' bound to.
        If DataGridView13.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The sheet is added after the current active sheet and becomes active itself, so every
        ' later ActiveSheet reference targets it.
        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))


        Try
            Dim msgBoxResponse As String = "MonthlyReport"
            ' If naming fails, the error is swallowed and the sheet keeps the name Excel gave it.
            Dim retValue As String = ListOfSheetNames(msgBoxResponse)
            Globals.ThisAddIn.Application.ActiveSheet.Name = retValue
            Pareto_Chart = retValue
        Catch ex As Exception

        End Try


        ' Column names fill row 1, and Excel columns are 1-based, so table column 0 lands in
        ' column A.
        For ctr As Integer = 0 To Ds.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, ctr + 1) = Ds.Tables(0).Columns.Item(ctr).ToString
        Next

        ' Grid row i is written to sheet row i + 2, just below the header. A text value containing
        ' "." is parsed with CDec and reformatted with "{0:n}" back into the grid, so the later
        ' paste carries the formatted text. A value that fails parsing, such as "01.02.03", is
        ' written unchanged. A Nothing value makes ToString throw, and the outer Catch then writes
        ' it as is.
        For i As Integer = 0 To DataGridView13.Rows.Count - 1
            Try
                Dim myString As String = Nothing
                For j As Integer = 0 To DataGridView13.Columns.Count - 1
                    Try
                        myString = DataGridView13.Rows(i).Cells(j).Value.ToString

                        If myString.Contains(".") Then
                            Try


                                Dim ds_Fig As Decimal = CDec(myString)
                                DataGridView13.Rows(i).Cells(j).Value = String.Format("{0:n}", ds_Fig)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView13.Rows(i).Cells(j).Value
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView13.Rows(i).Cells(j).Value

                            End Try
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView13.Rows(i).Cells(j).Value

                        End If


                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView13.Rows(i).Cells(j).Value
                    End Try

                Next j
            Catch ex As Exception

            End Try

        Next i

        Dim wsh As Object
        Dim MISSING As Object

        wsh = Globals.ThisAddIn.Application.ActiveSheet
        MISSING = System.Reflection.Missing.Value
        wsh.Range("A1", MISSING).EntireRow.Font.Bold = True

        ' The grid is copied without header text and pasted from A2 to the last column and row.
        ' "&" binds looser than "+", so RowCount + 1 is added first. For example, with 10 rows and
        ' ConvertToLetter giving "C", the range is A2:C11.
        DataGridView13.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridView13.SelectAll()


        Dim tmpString As String = TryCast(DataGridView13.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
        Clipboard.SetText(tmpString, TextDataFormat.UnicodeText)
        wsh.Range("A2:" & ConvertToLetter(DataGridView13.ColumnCount) & DataGridView13.RowCount + 1, MISSING).Select()
        wsh.Paste()

        Clipboard.Clear()

        ' The sheet name is recorded once the data is in place.
        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

        releaseObject1(wsh)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
        ' Selecting row 2 before setting FreezePanes freezes only the header row.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        ' All four period types right-align A:H. Any other value keeps the left alignment set
        ' above.
        If gRePeriodType = "First" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Second" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Third" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Fourth" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = XlHAlign.xlHAlignRight
        End If

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim mystr As String = Nothing
            ' Header cells in columns 50 down to 1 are scanned, so only the first 50 columns are
            ' checked. An empty header makes mystr Nothing, and the resulting exception skips that
            ' column. A header containing "Perc" gets the Comma style on its whole column, found
            ' from the selected cell's address passed through REMOVEALPHA.
            Dim k As Integer = 50
            Dim strAddress As Object
            Do
                mystr = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Value

                Try
                    If mystr.Contains("Perc") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Select

                        strAddress = Globals.ThisAddIn.Application.Selection.Address
                        strAddress = REMOVEALPHA(strAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & strAddress & "").EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If

                Catch ex As Exception

                End Try

                k = k - 1
            Loop Until k < 1

        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        ' Centering row 1 here overrides the left alignment applied to the used range earlier.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        ' The save runs while alerts are still off, and the form closes before Finally restores
        ' the settings.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Me.Close()
        Me.Cursor = Cursors.Default
        Finally
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

    End Sub

    ''' <summary>
    ''' "--None--" disables the controls and hides all six charts. Any other item rebuilds the
    ''' charts with ChartInitialize followed by ModifyChartView. Errors, including a Nothing
    ''' SelectedItem, are swallowed.
    ''' </summary>
    Private Sub Cbo_LoadTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged
        Try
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
