' Copies the first table of the shared dataset GlobalVariable1.cDs into a new Excel worksheet and
' then formats it. The table is bound to the grid of a FrmNavigate instance that is never shown.
' The grid's text goes to the clipboard and is pasted under a header row written from the table's
' column names. Columns are then aligned and number-formatted by their grid Tag and by words in
' their header text. The sheet's final name is added to temp_sheetnames, and the join form closes
' itself. Option Compare Text makes the `=` tests on column Tags case-insensitive, but
' String.Contains stays case-sensitive.
Option Compare Text

Imports SolroTix.DataVisualizer
Imports Microsoft.Office.Interop

Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports System.Management
Imports System.Globalization.CultureInfo
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports System.Data.SqlClient


Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet3()
        Dim frmnew As FrmNavigate = Nothing
        Try
            frmnew = New FrmNavigate

            With frmnew
                ' With zero rows the grid is never bound, so its RowCount stays 0 and the next
                ' check ends the method. Exit Sub still runs the Finally block, which disposes
                ' frmnew.
                If GlobalVariable1.cDs.Tables.Item(0).Rows.Count <> 0 Then
                    frmnew.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
                End If
                If frmnew.DataGridView1.RowCount = 0 Then
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim wkSheet As Object

                ' The first argument of Worksheets.Add is Before and the second is After, so the
                ' new sheet goes after the current one and becomes active. Everything below works
                ' on ActiveSheet.
                wkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(Globals.ThisAddIn.Application.ActiveSheet.name))
                Try
                    ' Excel rejects a name already used in the workbook. The catch then appends
                    ' the current millisecond, for example "JoinFiles_AllInPrimary_417". If that
                    ' name also collides, the outer catch reports the error.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_AllInPrimary"

                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_AllInPrimary" & "_" & Now().Millisecond

                End Try
                ' Row 1 holds the DataTable's column names, so the pasted data has to start at A2.
                For iDX As Integer = 0 To GlobalVariable1.cDs.Tables.Item(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iDX + 1) = GlobalVariable1.cDs.Tables.Item(0).Columns(iDX).ToString
                Next
                ' Holds zero-based grid indexes of columns tagged N, c or D. Under Option Compare
                ' Text a Tag of "C" matches as well. Any error while reading Tags is swallowed,
                ' leaving the list partial.
                Dim numCols As New ArrayList
                Try

                    For Each col As DataGridViewColumn In frmnew.DataGridView1.Columns
                        If col.Tag = "N" Or col.Tag = "c" Or col.Tag = "D" Then
                            numCols.Add(col.Index)
                        End If
                    Next
                Catch ex As Exception
                End Try
                wkSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With wkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    ' Header text is left out because row 1 is already filled. SelectAll plus
                    ' GetClipboardContent yields tab-separated rows, which Excel's Paste splits
                    ' into cells.
                    frmnew.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    frmnew.DataGridView1.SelectAll()
                    Dim s1 As String = TryCast(frmnew.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(s1, TextDataFormat.UnicodeText)
                    ' The target spans from A2 to the last grid column and to RowCount + 1. For
                    ' example, 3 columns and 10 rows give "A2:C11".
                    .Range("A2" & ":" & ConvertToLetter(frmnew.DataGridView1.ColumnCount) & (frmnew.DataGridView1.RowCount + 1), misValue).Select()
                    .Paste()
                    ' This paste replaces and then empties whatever the user had on the clipboard.
                    Clipboard.Clear()
                End With
                ' Records the name the sheet actually got, including any millisecond suffix.
                temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
                releaseObject1(wkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                ' Left alignment is applied to everything first; the loops below then override it
                ' per column.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' With row 2 selected, setting FreezePanes freezes the row above it, which keeps
                ' the header row visible while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                Try
                    ' Adding 1 turns the zero-based grid index into Excel's one-based column
                    ' number.
                    For iDX As Integer = 0 To numCols.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCols(iDX) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    ' Screen updating is switched off for the selection-heavy scan. It is switched
                    ' back on after this Try, so it is restored even when the scan fails.
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    ' Only header cells in columns 50 down to 1 are checked; any column past 50 is
                    ' never formatted here. An empty header leaves dt Nothing, and dt.Contains
                    ' then throws. The inner catch skips that column and the loop continues.
                    Dim ColumnNumber As Integer = 50
                    Dim dt As String
                    Dim Rng As Object
                    Do
                        Rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnNumber)
                        dt = Rng.Value
                        Try
                            ' Branch order matters. Headers that also contain "Cnt" are matched
                            ' first and get the General format as counts. For example, "Debit Cnt"
                            ' gets General, while "Debit Amt" falls through to the Comma style.
                            If dt.Contains("Debit") = True And dt.Contains("Cnt") = True Then
                                Rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnNumber)
                                Rng.Select()
                                ' Selection.Address returns the absolute address of the header
                                ' cell. The value REMOVEALPHA returns for it is used as the key
                                ' into Columns.
                                Dim addy As Object = Globals.ThisAddIn.Application.Selection.Address
                                addy = REMOVEALPHA(addy)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & addy & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf dt.Contains("Credit") = True And dt.Contains("Cnt") = True Then
                                Rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnNumber)
                                Rng.Select()
                                Dim addy As Object = Globals.ThisAddIn.Application.Selection.Address
                                addy = REMOVEALPHA(addy)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & addy & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf dt.Contains("Debit") = True Or dt.Contains("Credit") = True Then
                                Rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnNumber)
                                Rng.Select()
                                Dim addy As Object = Globals.ThisAddIn.Application.Selection.Address
                                addy = REMOVEALPHA(addy)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & addy & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf dt.Contains("Expenditure") = True And dt.Contains("Cnt") = True Then
                                Rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnNumber)
                                Rng.Select()
                                Dim addy As Object = Globals.ThisAddIn.Application.Selection.Address
                                addy = REMOVEALPHA(addy)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & addy & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf dt.Contains("Expenditure") = True Then
                                Rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnNumber)
                                Rng.Select()
                                Dim addy As Object = Globals.ThisAddIn.Application.Selection.Address
                                addy = REMOVEALPHA(addy)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & addy & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf dt.Contains("Sum") = True Or dt.Contains("Total") = True Then
                                Rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnNumber)
                                Rng.Select()
                                Dim addy As Object = Globals.ThisAddIn.Application.Selection.Address
                                addy = REMOVEALPHA(addy)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & addy & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception

                        End Try

                        ColumnNumber -= 1
                    Loop While ColumnNumber >= 1
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ScreenUpdating = True



                ' Whole-column formatting also right-aligned row 1, so the header row is centred
                ' and bolded again here.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' Autofit runs a second time because the Comma style can widen cell contents.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                ' frmnew is disposed and set to Nothing here, so the Nothing check in Finally
                ' skips a second dispose.
                Me.Close()
                frmnew.Hide()
                frmnew.Dispose()
                frmnew = Nothing
                Cursor = Cursors.Default
            End With


        Catch ex As Exception
            ' Any failure after the sheet was added leaves a partly built sheet in the workbook.
            ' Only the cursor is reset and the message shown.
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If frmnew IsNot Nothing Then frmnew.Dispose()
        End Try
    End Sub
End Class
