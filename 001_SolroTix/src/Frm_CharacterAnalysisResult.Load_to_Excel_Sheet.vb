' Exports the form's query result to a new sheet of the active Excel workbook, and responds to the
' chart tab selector. Load_to_Excel_Sheet binds the first table of Ds to DataGridView1 and writes
' headers and cells to a freshly added sheet. It then overwrites the body with a clipboard paste
' of the grid, formats the sheet, saves the workbook and closes the form. The combo handler either
' hides all six charts or rebuilds them through ChartInitialize and then ModifyChartView. Option
' Compare Text makes the = comparisons against "--None--" and the period-type names
' case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()
        ' Screen updating and alerts stay off for the whole export; the Finally block turns them
        ' back on even if a step throws, so a failure never leaves Excel frozen.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try

        ' An empty first table is not bound, so the grid keeps whatever source it already had; the
        ' RowCount check below then decides whether anything is exported.
        If Ds.Tables(0).Rows.Count <> 0 Then
            Me.DataGridView1.DataSource = Ds.Tables(0)
        End If


        If Me.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            Dim namer As String
            Dim Tempsheet As Object
            Dim ssName As String
            Dim xlWorkSheet As Object
            Dim misValue As Object

            ' Adding a sheet after the active one makes the new sheet active, which is why every
            ' later step works through ActiveSheet.
            Tempsheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            'FileName as a name of the sheet

            ssName = GFName        'reading from Filename Variable - GFName
            ' If ListOfSheetNames or the rename throws, the sheet keeps Excel's default name and
            ' Pareto_Chart is left unchanged.
            Try
                namer = ListOfSheetNames(ssName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = namer
                Pareto_Chart = namer
            Catch ex As Exception
            End Try


            Dim J As Integer
            For J = 0 To Ds.Tables(0).Columns.Count - 1
                ' Row 1 holds the table's column names, so data rows start on row 2, hence II + 2
                ' below.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, J + 1) = Ds.Tables(0).Columns(J).ToString
            Next J

            Dim II As Integer
            For II = 0 To Me.DataGridView1.Rows.Count - 1
                Try
                    ' Loop over the columns. 

                    Dim mystring As String = Nothing

                    For J = 0 To Me.DataGridView1.Columns.Count - 1
                        Try
                            ' A cell whose Value is Nothing makes ToString throw; the outer Catch
                            ' then writes the raw value to the sheet.
                            mystring = DataGridView1.Rows(II).Cells(J).Value.ToString()
                            ' Only text with a dot is reformatted: "1234.5" becomes 1234.5D and
                            ' then "1,234.50" under the n format, stored in both the grid and the
                            ' sheet. Text that CDec rejects is copied unchanged.
                            If mystring.Contains(".") Then
                                Try
                                    Dim num1 As Decimal = CDec(mystring)
                                    Me.DataGridView1.Rows(II).Cells(J).Value = String.Format("{0:n}", num1)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(II + 2, J + 1) = Me.DataGridView1.Rows(II).Cells(J).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(II + 2, J + 1) = Me.DataGridView1.Rows(II).Cells(J).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(II + 2, J + 1) = Me.DataGridView1.Rows(II).Cells(J).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(II + 2, J + 1) = Me.DataGridView1.Rows(II).Cells(J).Value
                        End Try
                    Next

                Catch ex As Exception

                End Try
            Next II

            xlWorkSheet = Globals.ThisAddIn.Application.ActiveSheet
            misValue = System.Reflection.Missing.Value

            With xlWorkSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True

                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                ' The whole grid, without headers, goes to the clipboard as Unicode text and is
                ' pasted from A2. This replaces the values written cell by cell above, so the grid
                ' text, including the n-formatted numbers stored back into it, is what remains.
                ' With 10 rows the range ends on row 11.
                DataGridView1.SelectAll()
                Dim Result As String
                Result = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(Result, TextDataFormat.UnicodeText)

                .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, misValue).Select()
                .Paste()

                Clipboard.Clear()
            End With

            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

            releaseObject1(xlWorkSheet)


            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            ' Selecting row 2 before FreezePanes puts the split above it, so the header row stays
            ' visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            ' Any of the four period types right-aligns columns A:H, overriding the left alignment
            ' set just above; any other value keeps it.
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
                'loop ever columns to check if in the columns there is percent to format
                Dim xxw As String = Nothing
                ' Scans header cells 50 down to 1. A blank header has Nothing as its Value, so
                ' Contains throws and that column is skipped. The "Perc" match is case-sensitive
                ' despite Option Compare Text, because Contains is a String method, not a VB
                ' comparison.
                For jk = 50 To 1 Step -1
                    xxw = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, jk).Value

                    Try
                        If xxw.Contains("Perc") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, jk).Select()
                            Dim ad = Globals.ThisAddIn.Application.Selection.Address
                            ad = REMOVEALPHA(ad)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ad & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try

            ' The header row is centered and bolded last, so these settings win over the UsedRange
            ' and period-type alignments applied earlier.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            ' The workbook is saved while alerts are still off, and then the form closes.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Me.Close()
            Me.Cursor = Cursors.Default
        End If
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

    End Sub


    Private Sub Cbo_LoadTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged
        Try
            ' If nothing is selected, ToString throws and the Catch shows the error, leaving the
            ' charts as they are.
            If Cbo_LoadTab.SelectedItem.ToString = "--None--" Then
                ' "--None--" disables the controls and hides all six charts, returning before any
                ' chart is rebuilt.
                DisableCtrls()
                Chart1.Visible = False
                Chart2.Visible = False
                Chart3.Visible = False
                Chart4.Visible = False
                Chart5.Visible = False
                Chart6.Visible = False
                Exit Sub
            End If

            ' Any other selection rebuilds the charts; an exception from either call is reported
            ' in the message box below.
            ChartInitialize()
            ModifyChartView()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
