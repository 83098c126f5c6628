' Exports the first table of Ds to a new worksheet in the add-in's workbook, and opens a sampling
' dialog for the rule tab that is selected. Load_to_Excel_Sheet binds the table to DataGridView10
' and writes headers and cells one by one. It then pastes the grid again through the clipboard,
' formats the sheet, records the sheet name in temp_sheetnames, saves the workbook and closes the
' form. Option Compare Text makes every `=` string comparison here case-insensitive, including the
' gRePeriodType and tab-name checks, but it does not affect String.Contains.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the first table of Ds to a new worksheet after the active sheet, formats it, saves
    ''' the workbook and closes this form. Screen updating and alerts are turned back on however the
    ''' method exits.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
        If Ds.Tables(0).Rows.Count <> 0 Then
            DataGridView10.DataSource = Ds.Tables(0)
        End If
        Dim strone As String
        If DataGridView10.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Worksheets.Add takes (Before, After), so passing the active sheet as After inserts
            ' the new sheet right after it. Excel activates the new sheet, so every later
            ' ActiveSheet reference means the new sheet.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim t As String = GFName
            Try
                ' If ListOfSheetNames or the rename throws, the error is swallowed, the sheet
                ' keeps Excel's default name and Pareto_Chart is left unchanged.
                strone = ListOfSheetNames(t)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strone
                Pareto_Chart = strone
            Catch ex As Exception
            End Try

            ' Excel cells are 1-based, so table column i goes to sheet column i+1 in header row 1.
            For i = 0 To Ds.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
            Next
            ' Grid row j goes to sheet row j+2, below the header, so j=0 lands on row 2.
            For j = 0 To DataGridView10.Rows.Count - 1
                Try
                    Dim k As String = Nothing
                    For i As Integer = 0 To DataGridView10.Columns.Count - 1
                        Try
                            k = DataGridView10.Rows(j).Cells(i).Value.ToString()

                            ' A value with a dot is parsed by CDec and reformatted with "{0:n}".
                            ' Under a culture that uses comma grouping, "1234.5" becomes
                            ' "1,234.50". That text is also written back into the grid cell, so
                            ' the clipboard paste below carries the same formatting. Dotted text
                            ' that is not a number makes CDec throw, and the raw value is written
                            ' instead.
                            If k.Contains(".") Then
                                Try

                                    Dim aa As Decimal = CDec(k)
                                    DataGridView10.Rows(j).Cells(i).Value = String.Format("{0:n}", aa)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView10.Rows(j).Cells(i).Value
                                Catch ex As Exception

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView10.Rows(j).Cells(i).Value
                                End Try
                            Else

                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView10.Rows(j).Cells(i).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView10.Rows(j).Cells(i).Value
                        End Try
                    Next

                Catch ex As Exception

                End Try

            Next

            Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value
            '' ----------------------------------------copy for heading------------------
            With xlWorkSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True
                ' The grid is copied as tab-separated Unicode text without its header row. It is
                ' pasted at A2, so it overwrites the same range the loops above just filled.
                ' Whatever the user had on the clipboard is replaced and then cleared.
                DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView10.SelectAll()
                Dim result As String = TryCast(DataGridView10.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(result, TextDataFormat.UnicodeText)

                '' selLection of cell start from A2 and paste the data from gridview-------------------------
                .Range("A2:" + ConvertToLetter(DataGridView10.ColumnCount) + CStr(DataGridView10.RowCount + 1), misValue).Select()
                .Paste()
                Clipboard.Clear()
            End With

            ' The name is recorded before the worksheet reference is released. Later steps reach
            ' the sheet through ActiveSheet, not xlWorkSheet.
            temp_sheetnames.Add((Globals.ThisAddIn.Application.ActiveSheet).Name)
            releaseObject1(xlWorkSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            'Alignment top and left 
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            ' Aligns every used cell top-left. Row 1 and columns A:H may be re-aligned further
            ' down.
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            With Globals.ThisAddIn.Application
                .ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            End With

            '        column one align to left
            '''''''''''''''FREEZE PANEs'''''''''''''''''''''''''''''''''''''
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            ' Row 2 is selected, so freezing panes pins header row 1 while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

            ''''''''''''''''''''''''''''''Column Format'''''''''''''''''''''''''''''''''''''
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
                'For Comma seprator
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim strIfHeader As String = Nothing
                ' Scans header cells from column 50 down to column 1, so headers beyond column 50
                ' are never checked. An empty header makes Contains throw on Nothing, which is
                ' caught, and the loop moves to the next column. The "Perc" match is
                ' case-sensitive despite Option Compare Text.
                For kwk As Integer = 50 To 1 Step -1
                    strIfHeader = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kwk).Value
                    Try
                        If strIfHeader.Contains("Perc") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kwk).Select()
                            Dim mc As Object
                            ' Address() gives an absolute reference for the selected header cell.
                            ' The result is passed through REMOVEALPHA and used as the Columns
                            ' key. A failure here skips only that column.
                            mc = Globals.ThisAddIn.Application.Selection.Address()
                            mc = REMOVEALPHA(mc)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & mc & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            ' Centres the header row, overriding the top-left alignment the used-range step gave
            ' row 1.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            '            '' columns.autofit 
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            ' DisplayAlerts is still off, so Save shows no prompts.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Me.Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If
        Finally
            ' The outer Try has no Catch, so errors from the steps above still reach the caller.
            ' These two lines restore Excel's screen updating and alerts first.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
    End Sub
    ''' <summary>
    ''' Each TabPage_RuleN tab from 1 to 9 opens the sampling dialog on the table DTN, and
    ''' TabPage_Rule10 uses Ds.Tables(0). A tab with any other name opens nothing. Every error is
    ''' swallowed, so Me.Close is always reached.
    ''' </summary>
    Private Sub Btn_Sampling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sampling.Click
        Try
            Try
                ' If no tab is selected, SelectedTab is Nothing and reading Name throws. That
                ' error is swallowed and the form still closes.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    ' TopMost is turned off so the modal dialog is not hidden behind this form.
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT1
                    frm.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here explicitly.
                    frm.Dispose()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT2
                    frm.ShowDialog()
                    frm.Dispose()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT3
                    frm.ShowDialog()
                    frm.Dispose()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT4
                    frm.ShowDialog()
                    frm.Dispose()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT5
                    frm.ShowDialog()
                    frm.Dispose()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT6
                    frm.ShowDialog()
                    frm.Dispose()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT7
                    frm.ShowDialog()
                    frm.Dispose()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT8
                    frm.ShowDialog()
                    frm.Dispose()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT9
                    frm.ShowDialog()
                    frm.Dispose()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = Ds.Tables(0)
                    frm.ShowDialog()
                    frm.Dispose()

                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
        ' Closes the result form after any dialog, whether or not a tab matched.
        Me.Close()
    End Sub
End Class
