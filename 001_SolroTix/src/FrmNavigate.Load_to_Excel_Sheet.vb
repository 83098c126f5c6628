' Builds worksheets in the active Excel workbook from query results held in cDs and DataGridView1,
' through the add-in's Application object. Load_to_Excel_Sheet adds a sheet after the active one,
' writes headers and cells, pastes the grid's text over the data area, formats and saves, then
' closes the form. ExportToExcel4Empty adds a "No Record Found" sheet at the end when the grid is
' empty. The chart menu handler runs the load step before opening the Charts dialog, and
' Load_Theme_Ini applies a ribbon color theme read from an ini file.
Option Compare Text
Imports ADODB
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraPrinting
Imports Microsoft.Office.Tools.Ribbon
Imports System.Drawing.Printing
Imports Microsoft.Office.Core
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Deployment.Internal.CodeSigning
Imports SolroTix.GlobalVariable1
Imports Microsoft.Office.Tools
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Reflection

Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When the grid has no rows, appends a placeholder sheet at the end of the workbook and
    ''' records its name in AryClassifyFld and AryClassifyDel. The form closes and the menus are
    ''' updated whether or not a sheet was added.
    ''' </summary>
    Sub ExportToExcel4Empty()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim result As String

        Try
            ' A failure in NumericSettings is ignored so that sheet creation still goes ahead.
            NumericSettings(2.0F, False)
        Catch ex As Exception
        End Try

        If DataGridView1.RowCount = 0 Then
            ' With Before missing and After set to the last sheet, the new sheet goes at the end
            ' and becomes the active sheet, which the following ActiveSheet calls rely on.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Type.Missing, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
            Dim gN As String = Nothing
            gN = ShtName
            ' The name returned by ListOfSheetNames, not ShtName itself, is what the sheet gets
            ' and what both lists record.
            result = ListOfSheetNames(gN)
            Globals.ThisAddIn.Application.ActiveSheet.Name = result
            AryClassifyFld.Add(result)
            AryClassifyDel.Add(result)
            Globals.ThisAddIn.Application.Sheets(result).Select()
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Selection.Font.Bold = True
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        End If

        Close()
        Call EnableDisableMenuAfterExcelView()

    End Sub

    ''' <summary>
    ''' Any exception anywhere in this sequence is swallowed, so a failure while loading the sheet
    ''' ends the handler without opening the chart dialog. A failed save after the dialog is also
    ''' ignored.
    ''' </summary>
    Private Sub Mnu_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Mnu_Excel_Chart.Click
        Try
            Load_to_Excel_Sheet()
            LoadGlobalVariables()
            Dim Ch As Charts = New Charts
            ' The form is hidden while the Charts dialog runs modally, and the dialog is disposed
            ' once it closes.
            Me.Hide()
            Ch.ShowDialog()
            Ch.Dispose()
            Try
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Load_to_Excel_Sheet()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' The grid is rebound only when the first table has rows; otherwise it keeps its current
        ' binding, and RowCount below reflects that.
        If cDs.Tables(0).Rows.Count <> 0 Then
            DataGridView1.DataSource = cDs.Tables(0)
        End If

        If DataGridView1.RowCount = 0 Then MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        If DataGridView1.RowCount <> 0 Then
            Dim results As Object
            Dim misValue As Object
            Dim iCtr As Integer
            Dim iCtr2 As Integer
            Dim result As String


            ' Unlike the empty-result path, the new sheet is inserted after the currently active
            ' sheet, not at the end of the workbook.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Type.Missing, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim Fname As String = GlobalVariable1.GFName
            ' If naming fails, the sheet keeps the default name Excel gave it.
            Try
                result = ListOfSheetNames(Fname)
                Globals.ThisAddIn.Application.ActiveSheet.Name = result
            Catch ex As Exception

            End Try

            'Create the header for the results table
            For iCtr = 0 To cDs.Tables(0).Columns.Count - 1
                ' Row 1 holds the header text, taken from the table's columns, while the data loop
                ' below uses the grid's columns; both start at sheet column 1.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCtr + 1) = cDs.Tables(0).Columns(iCtr).ToString
            Next

            'create each row
            For iCtr = 0 To DataGridView1.Rows.Count - 1

                ' Grid row i goes to sheet row i+2 because row 1 holds the headers, and an error
                ' in one row skips the rest of that row only.
                Try
                    Dim Str2 As String = Nothing
                    For iCtr2 = 0 To DataGridView1.Columns.Count - 1
                        Try
                            Str2 = DataGridView1.Rows(iCtr).Cells(iCtr2).Value.ToString
                            ' A value with a dot is parsed as Decimal and reformatted with
                            ' "{0:n}", for example "1234.5" to "1,234.50" under a culture using
                            ' comma grouping. It is written back into the grid cell, so the
                            ' clipboard copy below carries the formatted text.
                            If Str2.Contains(".") Then
                                Try
                                    Dim st As Decimal = CDec(Str2)
                                    DataGridView1.Rows(iCtr).Cells(iCtr2).Value = String.Format("{0:n}", st)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iCtr + 2, iCtr2 + 1) = DataGridView1.Rows(iCtr).Cells(iCtr2).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iCtr + 2, iCtr2 + 1) = DataGridView1.Rows(iCtr).Cells(iCtr2).Value
                                End Try

                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(iCtr + 2, iCtr2 + 1) = DataGridView1.Rows(iCtr).Cells(iCtr2).Value
                            End If

                        Catch ex As Exception
                            ' A null cell value makes ToString throw; this catch still writes the
                            ' raw value.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(iCtr + 2, iCtr2 + 1) = DataGridView1.Rows(iCtr).Cells(iCtr2).Value
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Next

            results = Globals.ThisAddIn.Application.ActiveSheet
            ' Missing.Value fills the optional second argument of Range.
            misValue = System.Reflection.Missing.Value
            With results
                .Range("A1", misValue).EntireRow.Font.Bold = True
                ' Copies the whole grid without headers as Unicode tab-separated text and pastes
                ' it from A2. For example, 5 columns and 10 rows give A2:E11. The paste overwrites
                ' the values the loop wrote, and any earlier clipboard content is lost when the
                ' clipboard is cleared.
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView1.SelectAll()
                Dim dataObj As DataObject = DataGridView1.GetClipboardContent()
                Dim datgstr As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(datgstr, TextDataFormat.UnicodeText)
                .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, misValue).Select()
                .Paste()
                Clipboard.Clear()
            End With
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

            releaseObject1(results)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop

            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            ' Selecting row 2 before setting FreezePanes keeps the header row fixed above the
            ' data.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

            ' Set which rows remain at the top So that those titles can be with the data beside...
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            ' Under Option Compare Text these comparisons ignore case. Each of the four period
            ' types right-aligns columns A to H, overriding the left alignment set above.
            If GlobalVariable1.gRePeriodType = "First" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            ElseIf GlobalVariable1.gRePeriodType = "Second" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            ElseIf GlobalVariable1.gRePeriodType = "Third" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            ElseIf GlobalVariable1.gRePeriodType = "Fourth" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            End If
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim mRec As String = Nothing
                ' Scans header cells from column 50 down to 1 and gives the Comma style to each
                ' column whose header contains "Perc". Contains is case-sensitive here. An empty
                ' header yields Nothing and throws, and the per-column catch skips it. Headers
                ' past column 50 are not checked.
                For k = 50 To 1 Step -1
                    mRec = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Value
                    Try
                        If mRec.Contains("Perc") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Select()
                            Dim valueX As Object = Globals.ThisAddIn.Application.Selection.Address
                            valueX = GlobalVariable1.REMOVEALPHA(valueX)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & valueX & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try

            ' The header row is centered and bolded last, overriding the column alignments for row
            ' 1, and columns are autofitted again after the style changes.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            ' The workbook is saved and the form closed before screen updating and alerts are
            ' turned back on.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If

    End Sub


    ''' <summary>
    ''' Reads the theme ini text from under pfFolderPath, applies it to the theme color table and
    ''' refreshes Ribbon1. A missing file or a read error is ignored, leaving the ribbon as it was.
    ''' </summary>
    Private Sub Load_Theme_Ini()
        Dim ColorTable As String
        Try
            ColorTable = System.IO.File.ReadAllText(pfFolderPath & "\PRISAREX\eCAAT\Themes\BluewithLightBgTheme.ini")

            Theme.ColorTable.ReadThemeIniFile(ColorTable)
            Me.Ribbon1.Refresh()
        Catch ex As Exception

        End Try
    End Sub
End Class
