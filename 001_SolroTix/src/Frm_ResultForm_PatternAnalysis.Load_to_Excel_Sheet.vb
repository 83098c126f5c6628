' Exports the first table of the shared data set to a new Excel worksheet and then closes the
' form. The table is bound to DataGridView1, and the grid then serves as the source for both a
' cell-by-cell write and a clipboard paste. The method reads and updates shared state in
' GlobalVariable1: it reads the sheet-name lookup, sets Pareto_Chart and adds to temp_sheetnames.
' Afterwards it formats the sheet, freezes the header row and saves the workbook. Option Compare
' Text makes the "=" string tests below case-insensitive, but String.Contains stays
' case-sensitive.
Option Compare Text

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()

        ' Both settings are set back to True when the method ends, however it ends.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try

        ' An empty table is not bound, so the row-count check below decides whether anything is
        ' exported; the Exit Sub there still runs the Finally block.
        If Ds.Tables(0).Rows.Count <> 0 Then
            DataGridView1.DataSource = Ds.Tables(0)
        End If

        Dim row_number As Integer
        Dim column As Integer

        If Me.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Worksheets.Add takes (Before, After), so the new sheet goes after the active sheet and
        ' becomes the active sheet that every later call writes to.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

        Dim susp As String = GlobalVariable1.GFName

        ' If the name lookup or the rename throws, the sheet keeps Excel's default name and
        ' Pareto_Chart is left unchanged.
        Try
            Dim naam As String = GlobalVariable1.ListOfSheetNames(susp)
            Globals.ThisAddIn.Application.ActiveSheet.Name = naam

            GlobalVariable1.Pareto_Chart = naam

        Catch ex As Exception
        End Try

        'Load Columns
        For column = 0 To Ds.Tables(0).Columns.Count - 1
            ' Headers go in row 1 and Excel columns are 1-based, so grid column 0 maps to column
            ' A.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1) = GlobalVariable1.Ds.Tables(0).Columns(column).ToString

        Next

        'Load each row
        For row_number = 0 To Me.DataGridView1.Rows.Count - 1
            Try

                Dim val As String = Nothing

                For column = 0 To Me.DataGridView1.Columns.Count - 1
                    Try

                        'Deal with decimal values displaying 0 when Excel opens
                        val = Me.DataGridView1.Rows(row_number).Cells(column).Value.ToString
                        ' A value containing "." is parsed as Decimal and rewritten as "{0:n}"
                        ' text, e.g. "1234.5" becomes "1,234.50" under an en-US culture. The
                        ' rewritten text is also stored back in the grid, so the clipboard paste
                        ' below carries it too.
                        If val.Contains(".") Then
                            Try
                                Dim pk As Decimal = CDec(val)
                                Me.DataGridView1.Rows(row_number).Cells(column).Value = String.Format("{0:n}", pk)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row_number + 2, column + 1) = Me.DataGridView1.Rows(row_number).Cells(column).Value

                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row_number + 2, column + 1) = Me.DataGridView1.Rows(row_number).Cells(column).Value

                            End Try
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(row_number + 2, column + 1) = Me.DataGridView1.Rows(row_number).Cells(column).Value

                        End If


                    Catch ex As Exception
                        ' A null cell value makes ToString throw, and this fallback writes the raw
                        ' value instead; grid row r always lands on sheet row r + 2.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(row_number + 2, column + 1) = Me.DataGridView1.Rows(row_number).Cells(column).Value

                    End Try
                Next
            Catch ex As Exception

            End Try


        Next
        Dim app As Object = Globals.ThisAddIn.Application.ActiveSheet

        ' Missing.Value fills the optional second Range argument, so only A1 is addressed.
        Dim objMissing As Object = Reflection.Missing.Value

        With app.Range("A1", objMissing)
            .EntireRow.Font.Bold = True
        End With

        ' Copies every grid cell without headers as Unicode text and pastes it from A2 across the
        ' grid's column count and down to row RowCount + 1. This overwrites the same block written
        ' cell by cell above, then clears the user's clipboard.
        Me.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DataGridView1.SelectAll()
        Dim dataObj As DataObject = Me.DataGridView1.GetClipboardContent
        Dim s As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
        Clipboard.SetText(s, TextDataFormat.UnicodeText)

        With app.Range("A2:" & (ConvertToLetter(DataGridView1.ColumnCount)) & (DataGridView1.RowCount + 1), objMissing)
            .Select()
        End With
        app.Paste()
        Clipboard.Clear()

        GlobalVariable1.temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

        ' Later steps reach the sheet again through ActiveSheet rather than through app.
        releaseObject1(app)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

        ' Selecting row 2 before setting FreezePanes freezes only the header row.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

        ' All four period types right-align columns A to H, overriding the left alignment set
        ' above; any other value keeps the left alignment.
        If gRePeriodType = "First" Then

            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Second" Then

            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        ElseIf gRePeriodType = "Third" Then


            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        ElseIf gRePeriodType = "Fourth" Then


            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight


        End If
        ''Set Number format 
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select
            Dim address As Object

            address = Nothing

            Dim i As Integer
            Dim nrow As Integer = 50


            Globals.ThisAddIn.Application.ScreenUpdating = False


            ' Scans header cells from column 50 down to column 1, so columns past 50 are never
            ' checked. A header containing "Perc" gets its whole column styled Comma. An empty
            ' header gives Nothing, Contains throws, and the per-column Catch skips that column.
            For i = nrow To 1 Step -1

                Dim nVal As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                Try
                    If nVal.Contains("Perc") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select

                        address = Globals.ThisAddIn.Application.Selection.Address
                        address = REMOVEALPHA(address)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & address & "").EntireColumn.Select

                        Globals.ThisAddIn.Application.Selection.Style = ("Comma")

                    End If
                Catch ex As Exception
                End Try

            Next

        Catch ex As Exception
        End Try


        ' The header row is centered and bolded last, and autofit runs again because the styling
        ' changes column widths.
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

        ' The save runs while DisplayAlerts is still off, so Excel shows no prompts; the form
        ' closes before Finally restores both settings.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Close()
        Me.Cursor = Cursors.Default
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

    End Sub

End Class
