' Moves the rows of cDs.Tables(0) into Excel by binding them to a hidden FrmNavigate grid, copying
' the grid as tab-delimited Unicode text through the clipboard, and pasting it below a header row
' written cell by cell from the table's column names. Every later step works on
' Application.ActiveSheet, so it depends on the newly added sheet staying active. The sheet's
' final name is appended to temp_sheetnames, and the header texts decide which columns get right
' alignment, General format or Comma style. Option Compare Text makes the Tag tests
' case-insensitive, but String.Contains in the header scan stays case-sensitive.
Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Imports EXCEL = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the classified records in cDs.Tables(0) into a new worksheet, then bolds and freezes
    ''' the header row and aligns and formats the columns. Any failure is reported in a message, and
    ''' the form stays open.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Try
            ' The grid is only a formatter here: binding the table to it lets GetClipboardContent
            ' produce the paste text.
            Using frm As New FrmNavigate
                With frm
                    If cDs.Tables(0).Rows.Count <> 0 Then
                        frm.DataGridView1.DataSource = cDs.Tables(0)
                    End If

                    ' If the table had no rows, nothing was bound and the grid count stays at
                    ' zero, so the user is told and no sheet is created.
                    If frm.DataGridView1.RowCount = 0 Then
                        MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    'Create a new Worksheet after the ActiveSheet
                    Dim NewSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

                    ' Excel rejects a sheet name that is already in use, so the fallback adds the
                    ' current millisecond, e.g. "Classify1_537"; a clash there too reaches the
                    ' outer Catch.
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Classify1"
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Classify1" & "_" & Now.Millisecond
                    End Try

                    ' Writes the header into row 1: table column i goes to Excel column i + 1,
                    ' since Excel columns start at 1.
                    For i = 0 To cDs.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
                    Next

                    ' Collects the zero-based grid indexes of columns tagged "N", "c" or "D" so
                    ' they can be right-aligned later; any exception leaves the list as built so
                    ' far.
                    Dim columnindex As New ArrayList
                    Try
                        For Each column As DataGridViewColumn In frm.DataGridView1.Columns
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                columnindex.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Dim Excelsheet As Object

                    Excelsheet = Globals.ThisAddIn.Application.ActiveSheet

                    Dim objmissing As Object
                    objmissing = System.Reflection.Missing.Value

                    With Excelsheet
                        ' Bolds row 1 before the paste, and the bold is set again at the end.
                        .Range("A1", objmissing).EntireRow.Font.Bold = True

                        ' Header text is excluded from the copy because row 1 already holds the
                        ' column names.
                        frm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                        ' SelectAll is needed because GetClipboardContent copies only the selected
                        ' cells.
                        frm.DataGridView1.SelectAll()
                        Dim dataObj As String = TryCast(frm.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        System.Windows.Forms.Clipboard.SetText(dataObj, System.Windows.Forms.TextDataFormat.UnicodeText)
                        ' The paste range starts at A2, and its last row is RowCount + 1 because
                        ' the data sits one row below the header, e.g. 10 grid rows end at row 11.
                        .Range("A2:" & ConvertToLetter(frm.DataGridView1.ColumnCount) & frm.DataGridView1.RowCount + 1, objmissing).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With

                    ' Records the final name, which may carry the millisecond suffix, in the
                    ' class-level temp_sheetnames list.
                    temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

                    ' After this call the method no longer uses Excelsheet and reaches the sheet
                    ' only through ActiveSheet.
                    releaseObject1(Excelsheet)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = EXCEL.XlVAlign.xlVAlignTop

                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = EXCEL.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = EXCEL.XlHAlign.xlHAlignLeft
                    ' Selecting row 2 before setting FreezePanes freezes the rows above it, so the
                    ' header row stays visible while scrolling.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Try
                        For i = 0 To columnindex.Count - 1
                            ' Adds 1 to each stored grid index to get the matching 1-based Excel
                            ' column.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(columnindex(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = EXCEL.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception

                    End Try
                    ' Screen updating is turned off for the header scan and turned back on outside
                    ' this Try, so a failure here still restores it.
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Dim strformula As String = Nothing
                        ' Scans header cells from column 50 down to column 1, so columns past 50
                        ' are never formatted by header text.
                        Dim ColNum As Integer = 50

                        Do
                            ' An empty header cell yields Nothing, and the Contains call then
                            ' throws; the inner Catch skips that column and the loop goes on.
                            strformula = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNum).Value()
                            Try
                                ' The order of tests matters: "Cnt" headers must be caught first
                                ' so that, e.g., "Debit Cnt" gets General format while "Debit
                                ' Amount" falls through to Comma style.
                                If strformula.Contains("Debit") And strformula.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNum).Select()
                                    Dim Colletter = Globals.ThisAddIn.Application.Selection.Address
                                    ' The cell address is passed to REMOVEALPHA, and whatever it
                                    ' returns is used as the key for Columns.
                                    Colletter = REMOVEALPHA(Colletter)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Colletter & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = EXCEL.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                ElseIf strformula.Contains("Credit") And strformula.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNum).Select()
                                    Dim Colletter = Globals.ThisAddIn.Application.Selection.Address
                                    Colletter = REMOVEALPHA(Colletter)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Colletter & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = EXCEL.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                ElseIf strformula.Contains("Debit") Or strformula.Contains("Credit") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNum).Select()
                                    Dim Colletter = Globals.ThisAddIn.Application.Selection.Address
                                    Colletter = REMOVEALPHA(Colletter)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Colletter & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = EXCEL.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                Else
                                    ' This branch runs only when the header has neither "Debit"
                                    ' nor "Credit"; the "Cnt" test again comes before the plain
                                    ' "Expenditure" test.
                                    If strformula.Contains("Expenditure") And strformula.Contains("Cnt") Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNum).Select()
                                        Dim Colletter = Globals.ThisAddIn.Application.Selection.Address
                                        Colletter = REMOVEALPHA(Colletter)
                                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Colletter & "").EntireColumn.Select()
                                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = EXCEL.XlHAlign.xlHAlignRight
                                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                    ElseIf strformula.Contains("Expenditure") Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNum).Select()
                                        Dim Colletter = Globals.ThisAddIn.Application.Selection.Address
                                        Colletter = REMOVEALPHA(Colletter)
                                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Colletter & "").EntireColumn.Select()
                                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = EXCEL.XlHAlign.xlHAlignRight
                                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                    Else
                                        ' "Sum" or "Total" is checked only after all the Debit,
                                        ' Credit and Expenditure tests have failed.
                                        If strformula.Contains("Sum") Or strformula.Contains("Total") Then
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNum).Select()
                                            Dim Colletter = Globals.ThisAddIn.Application.Selection.Address
                                            Colletter = REMOVEALPHA(Colletter)
                                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Colletter & "").EntireColumn.Select()
                                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = EXCEL.XlHAlign.xlHAlignRight
                                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                            ' The loop ends once column 1 has been processed and ColNum reaches 0.
                            ColNum -= 1
                        Loop Until ColNum < 1
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try
                Globals.ThisAddIn.Application.ScreenUpdating = True

                    ' Centers the header row after the body was left-aligned and some columns were
                    ' right-aligned.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = EXCEL.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = EXCEL.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    ' Autofits again because the Comma style and General format set during the
                    ' scan can change column widths.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    ' Closes this classify form after the export; the grid form is then hidden and
                    ' disposed before the Using block ends.
                    Me.Close()
                    frm.Hide()
                    frm.Dispose()
                End With
            End Using
            ' The cursor is reset only when the export reaches this point without an exception.
            Cursor = Cursors.Default
        Catch ex As Exception
            ' Any exception not caught by an inner block ends the export and is shown as an error
            ' message.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
