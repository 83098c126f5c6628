' Exports the classified records held in GlobalVariable1.cDs.Tables(0) to a new Excel worksheet
' through the add-in's application object. DetailedClassify first binds the table to a FrmNavigate
' grid. It then writes a header row cell by cell from the table's column names, copies the grid's
' cells to the clipboard as Unicode text and pastes them below that header. The new sheet's name
' is recorded in the shared GlobalVariable1 lists before formatting is applied.
' Chk_DetailedResult_CheckedChanged forces the Excel output option whenever the detailed result is
' chosen, and releaseObject1 frees a COM reference and forces a garbage collection.
Option Compare Text
Imports Microsoft.Office
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' obj is passed ByVal, so setting it to Nothing clears only the local parameter; the Finally
    ''' block forces a collection whether ReleaseComObject succeeded or threw.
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
    ''' Keeps the two radio buttons consistent by hand: checking the box disables the result-form
    ''' option and selects the Excel sheet, and unchecking restores the result form as the choice.
    ''' </summary>
    Private Sub Chk_DetailedResult_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_DetailedResult.CheckedChanged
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
    ''' Copies every classified record from cDs.Tables(0) into a new worksheet, then formats it. Any
    ''' error ends the method with a message.
    ''' </summary>
    Private Sub DetailedClassify()
        Dim objFrmNavigate As FrmNavigate = Nothing
        Try
            objFrmNavigate = New FrmNavigate
            Dim objFrmNavigate_Ref As FrmNavigate = objFrmNavigate
            ' The grid is bound only when the table has rows, so an empty table leaves it unbound
            ' with RowCount 0 and the next check exits with a message.
            If GlobalVariable1.cDs.Tables(0).Rows.Count <> 0 Then
                objFrmNavigate.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
            End If
            If objFrmNavigate.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", _
                                 "eCAAT", _
                                 MessageBoxButtons.OK, _
                                 MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim NewSheet As Object
            ' Adding with Before set to the active sheet inserts the new sheet in front of it and
            ' makes it active, which is why every later ActiveSheet call targets the new sheet.
            NewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            ' Excel throws on a duplicate sheet name, so the Catch retries with the current
            ' millisecond appended, e.g. Detailed_Classify_437; if that name also exists, the
            ' error reaches the outer handler.
            Try
                Dim str As String = "Detailed_Classify"
                Globals.ThisAddIn.Application.ActiveSheet.Name = str
                GlobalVariable1.AryClassifyFld.Add(str)
                GlobalVariable1.AryClassifyDel.Add(str)
            Catch
                Dim str As String = "Detailed_Classify_" & Now.Millisecond
                Globals.ThisAddIn.Application.ActiveSheet.Name = str
                GlobalVariable1.AryClassifyFld.Add(str)
                GlobalVariable1.AryClassifyDel.Add(str)
            End Try
            Dim i As Integer
            ' Column index i goes to 1-based column i + 1, so index 0 lands in A1.
            For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
            Next
            ' Collects zero-based grid column indexes whose Tag is N, c or D for right alignment
            ' later; Option Compare Text makes these comparisons case-insensitive, and any error
            ' in the loop is swallowed, leaving the list as far as it got.
            Dim aryList As New ArrayList
            Try
                Dim Col As DataGridViewColumn
                For Each Col In objFrmNavigate.DataGridView1.Columns
                    If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                        aryList.Add(Col.Index)
                    End If
                Next
            Catch ex As Exception

            End Try
            Dim NewSheet1 As Object, NewSheet1Index As Object
            NewSheet1 = Globals.ThisAddIn.Application.ActiveSheet
            NewSheet1Index = System.Reflection.Missing.Value
            NewSheet1.Range("A1", NewSheet1Index).EntireRow.Font.Bold = True
            ' Header text is left out of the clipboard because row 1 already holds the column
            ' names, so the data is pasted starting at A2.
            objFrmNavigate.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            objFrmNavigate.DataGridView1.SelectAll()
            Dim Str1 As String = TryCast(objFrmNavigate.DataGridView1.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(Str1, TextDataFormat.UnicodeText)
            ' The target runs from A2 to the column letter ConvertToLetter gives for ColumnCount,
            ' at row RowCount + 1; e.g. 5 columns and 10 rows select A2:E11.
            NewSheet1.Range("A2:" & GlobalVariable1.ConvertToLetter(objFrmNavigate.DataGridView1.ColumnCount) & objFrmNavigate.DataGridView1.RowCount + 1, NewSheet1Index).Select()
            NewSheet1.Paste()
            Clipboard.Clear()
            GlobalVariable1.temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            ' NewSheet1 is not used after this point; the remaining formatting goes through
            ' ActiveSheet instead.
            releaseObject1(NewSheet1)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Selecting row 2 before setting FreezePanes freezes the header row above it so it
            ' stays visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Try
                Dim i_Column As Integer
                ' aryList holds zero-based indexes, so adding 1 converts them to Excel's 1-based
                ' column numbers; failures in this block are ignored.
                For i_Column = 0 To aryList.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(aryList(i_Column) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex4 As Exception
            End Try
            ' These formats use fixed column letters, so A, B:G and C:G are formatted whatever the
            ' table's column count; errors in this block are ignored.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A:A").Select()
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Constants.xlLeft
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Constants.xlContext
                    .MergeCells = False
                End With
                Globals.ThisAddIn.Application.ActiveSheet.Columns("B:G").Select()
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Constants.xlBoth
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Constants.xlContext
                    .MergeCells = False
                End With
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' End(xlToRight) from A1 stops at the last contiguous nonblank header cell, so a
                ' blank header name ends the centred range there.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Constants.xlCenter
                    .VerticalAlignment = Constants.xlCenter
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Constants.xlContext
                    .MergeCells = False
                End With
                Globals.ThisAddIn.Application.ActiveSheet.Columns("C:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "_($* #,##0.00_);_($* (#,##0.00);_($* ""-""??_);_(@_)"
                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                Globals.ThisAddIn.Application.Range("A2").Select()
            Catch ex2 As Exception
            End Try
            ' Row 1 is aligned, bolded and autofitted again because the column-wide formats above
            ' also changed the header cells.
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            End With
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            ' Closes this form after the export; the navigation form is hidden and disposed here,
            ' and the Finally block disposes it as well, which also covers the early exit and
            ' error paths.
            Close()
            objFrmNavigate.Hide()
            objFrmNavigate.Dispose()
            objFrmNavigate_Ref = Nothing
            Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If objFrmNavigate IsNot Nothing Then objFrmNavigate.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
