' Builds the detailed classification output as a new Excel worksheet in the add-in's active
' workbook. DetailedClassify reads the first table of the shared GlobalVariable1.cDs and binds it
' to the grid of a FrmNavigate instance that is never shown. It copies every grid cell as text
' through the clipboard and pastes it below a header row written cell by cell. The new sheet's
' name is appended to shared GlobalVariable1 lists, and the sheet is then aligned,
' number-formatted and frozen below row 1. The checkbox handler keeps the output choice
' consistent, so a detailed result can only go to an Excel sheet.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports SolroTix.ClsExcuteQuery

Imports System
Imports System.Runtime.InteropServices
Imports SolroTix.ProgressBarHelper
Imports System.Data

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Releases one reference to a COM object and forces a garbage collection in the Finally,
    ''' whether or not the release throws; because obj is passed ByVal, setting it to Nothing clears
    ''' only this local copy.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Checking the detailed option forces output to an Excel sheet and disables the result-form
    ''' choice; unchecking re-enables the result form and makes it the selected option again.
    ''' </summary>
    Private Sub Chk_DetailedResult_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_DetailedResult.CheckedChanged
        If Chk_DetailedResult.Checked = True Then
            Rb_ResultForm.Checked = False
            Rb_ResultForm.Enabled = False
            Rb_ExcelSheet.Checked = True
        ElseIf Chk_DetailedResult.Checked = False Then
            Rb_ResultForm.Checked = True
            Rb_ResultForm.Enabled = True
            Rb_ExcelSheet.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Writes GlobalVariable1.cDs.Tables(0) into a new formatted worksheet by copying it through a
    ''' hidden grid and the clipboard. Any error is caught by the outer Catch and shown in a message.
    ''' </summary>
    Private Sub DetailedClassify()
        ' Declared outside the Try so the Finally can dispose the grid form on every path,
        ' including when an error is raised.
        Dim NextForm As FrmNavigate = Nothing
        Try
            NextForm = New FrmNavigate
            Dim ofrm8 As FrmNavigate = NextForm
            Dim shetNames As String
            Dim objExcels, objWk As Object

            ' An empty table is never bound, so the grid keeps no rows and the check below reports
            ' that no records matched.
            If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
            Else
                NextForm.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
            End If

            If NextForm.DataGridView1.RowCount = 0 Then
                Dim message As [String] = "No Records meet the set Criteria"
                MessageBox.Show(message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Worksheets.Add with After places the new sheet right after the currently active
                ' one and activates it, so every later ActiveSheet call in this method targets the
                ' new sheet.
                objExcels = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

                ' If renaming to the fixed name throws, for example because a sheet with that name
                ' already exists, the current millisecond (0 to 999) is appended instead; a clash
                ' on that second rename reaches the outer Catch.
                Try
                    shetNames = "Detailed_Classify"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = shetNames
                    GlobalVariable1.AryClassifyFld.Add(shetNames)
                    GlobalVariable1.AryClassifyDel.Add(shetNames)
                Catch ex As Exception
                    shetNames = "Detailed_Classify_" & Now.Millisecond
                    Globals.ThisAddIn.Application.ActiveSheet.Name = shetNames
                    GlobalVariable1.AryClassifyFld.Add(shetNames)
                    GlobalVariable1.AryClassifyDel.Add(shetNames)
                End Try

                ' Header row: table column J goes to sheet column J + 1, so the first column's
                ' name lands in A1.
                For J = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    'Column names
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, J + 1) = GlobalVariable1.cDs.Tables(0).Columns(J).ToString()
                Next


                ' Collects zero-based grid column indexes whose Tag is N, c or D for right
                ' alignment later; under Option Compare Text the match ignores case, so a Tag of C
                ' or n also counts, and an error while reading tags keeps whatever was already
                ' collected.
                Dim DecColumns As New System.Collections.ArrayList
                Try
                    For Each column As DataGridViewColumn In NextForm.DataGridView1.Columns
                        If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                            DecColumns.Add(column.Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                objWk = Globals.ThisAddIn.Application.ActiveSheet
                Dim missVal As Object = System.Reflection.Missing.Value
                objWk.Range("A1", missVal).EntireRow.Font.Bold = True

                'Copy to Clipboard
                NextForm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                NextForm.DataGridView1.SelectAll()
                Dim str As String
                ' The selected cells come back as tab-separated text, which Excel splits into
                ' cells and rows when it is pasted.
                str = TryCast(NextForm.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)

                System.Windows.Forms.Clipboard.SetText(str, TextDataFormat.UnicodeText)

                Dim xlWk As Object
                xlWk = objWk

                ' The paste area starts at A2, so the last row is RowCount + 1; for example, 10
                ' grid rows end the range on row 11.
                xlWk.Range("A2:" & "" & GlobalVariable1.ConvertToLetter(NextForm.DataGridView1.ColumnCount) & "" & NextForm.DataGridView1.RowCount + 1, missVal).Select()

                xlWk.Paste()

                ' Clearing the clipboard removes the copied table text once it has been pasted.
                System.Windows.Forms.Clipboard.Clear()

                xlWk = Nothing

                GlobalVariable1.temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
                releaseObject1(objWk)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Selecting row 2 before setting FreezePanes freezes everything above it, so the
                ' header row stays visible while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Try
                    ' DecColumns holds zero-based grid indexes, so adding 1 gives Excel's
                    ' one-based column number; grid index 2 right-aligns column C.
                    For i = 0 To DecColumns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecColumns(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()

                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Try
                    ' These blocks use fixed column letters (A, B to G, C to G), so they are
                    ' applied whatever number of columns the table actually has.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A:A").Select()
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:G").Select()
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBoth
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' From A1, End(xlToRight) extends the selection to the last contiguous
                    ' non-empty header cell, so the whole header row is centred.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlToRight)).Select()
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    ' Columns C to G receive an accounting-style number format and then the Comma
                    ' style.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:G").Select()
                    With Globals.ThisAddIn.Application.Selection
                        .NumberFormat = "_($* #,##0.00_);_($* (#,##0.00);_($* ""-""??_);_(@_)"
                        .Style = "Comma"
                    End With
                    Globals.ThisAddIn.Application.Range("A2").Select()
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.Cells(1, 1).Select()

                ' The header row's alignment and bold font are set again, and columns are
                ' autofitted, after the number formats above have changed cell contents and
                ' widths.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                ' The grid form is hidden and disposed here; the Finally disposes it once more,
                ' and Dispose may be called more than once.
                Me.Close()
                NextForm.Hide()
                NextForm.Dispose()
                ofrm8 = Nothing
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            ' Any failure in the COM or clipboard calls outside the inner Try blocks ends the
            ' method here with the exception's message.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If NextForm IsNot Nothing Then NextForm.Dispose()
        End Try
    End Sub

End Class
