' Exports the first table of cDs to a new Excel worksheet through the add-in's Application object,
' then formats the sheet for reading. A FrmNavigate instance is used only as a host: its
' DataGridView is bound to the table, and the grid produces the tab-separated text that is pasted
' through the clipboard under a header row written cell by cell. The sheet's name comes from
' gReintFld, and the final name is recorded in temp_sheetnames. Formatting then runs in stages,
' and each stage relies on the new sheet still being the active one. Option Compare Text makes the
' = string comparisons below case-insensitive, but it does not affect String.Contains.
Option Compare Text

Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the first table of cDs to a new worksheet named after the join type in gReintFld,
    ''' then formats it. Any exception ends the method with a message, leaving whatever was already
    ''' written.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        ' Declared outside the Try so the Finally block can dispose it on every exit path,
        ' including the early Exit Sub and any exception.
        Dim Obj_Review_Sample1 As FrmNavigate = Nothing
        Try
            Obj_Review_Sample1 = New FrmNavigate()

            Dim obj_ As FrmNavigate = Obj_Review_Sample1
            Dim objexcel As Object
            Dim i As Integer

            ' An empty table is left unbound, so the grid row count below stays zero and the
            ' method stops with the information message.
            If cDs.Tables(0).Rows.Count = 0 Then
            Else
                Obj_Review_Sample1.DataGridView1.DataSource = cDs.Tables(0)
            End If

            If Obj_Review_Sample1.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Worksheets.Add is called with Before omitted and After set to the current active
            ' sheet, so the new sheet goes right after it and becomes the active sheet that every
            ' later ActiveSheet call works on.
            objexcel = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            Try
                ' Excel refuses a sheet name that is already in use, so each branch retries with
                ' "_" plus the current millisecond (0 to 999). If the retry also fails, the outer
                ' empty Catch keeps Excel's default name. Any other value of gReintFld also keeps
                ' the default name.
                If gReintFld = "Records From Both the Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_BothTableMatch"
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_BothTableMatch" & "_" & Now.Millisecond
                    End Try
                ElseIf gReintFld = "All Primary Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyInPrimary"
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyInPrimary" & "_" & Now.Millisecond
                    End Try
                ElseIf gReintFld = "All Secondary Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyInSecondary"
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyInSecondary" & "_" & Now.Millisecond
                    End Try
                ElseIf gReintFld = "All Records in Primary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimary"
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimary" & "_" & Now.Millisecond
                    End Try
                ElseIf gReintFld = "All Records in Secondary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInSecondary"
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInSecondary" & "_" & Now.Millisecond
                    End Try
                ElseIf gReintFld = "All Records in Primary/Secondary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimarySecondary"
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimarySecondary" & "_" & Now.Millisecond
                    End Try
                End If
            Catch ex As Exception

            End Try

            ' Row 1 holds the DataTable column names in order. The grid data goes below from row
            ' 2, so both must list the columns in the same order.
            For i = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
            Next
            Dim convertedNumbers As New ArrayList

            Try
                ' The zero-based indexes of columns tagged N, c or D are stored for
                ' right-alignment later. Because of Option Compare Text, "c" also matches "C".
                For Each Col As DataGridViewColumn In Obj_Review_Sample1.DataGridView1.Columns
                    If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                        convertedNumbers.Add(Col.Index)
                    Else

                    End If
                Next
            Catch ex As Exception

            End Try

            Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value

            With xlWorkSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True
                ' Copying without header text gives only data rows, because row 1 already holds
                ' the headers.
                Obj_Review_Sample1.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Obj_Review_Sample1.DataGridView1.SelectAll()
                Dim result As String = TryCast(Obj_Review_Sample1.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(result, TextDataFormat.UnicodeText)
                ' The paste target starts at A2 and ends at the column letter ConvertToLetter
                ' returns for the grid's column count, on row RowCount + 1. For example, 10 grid
                ' rows end on row 11. The paste replaces the user's clipboard text, and the
                ' clipboard is cleared afterwards.
                .Range("A2:" & ConvertToLetter(Obj_Review_Sample1.DataGridView1.ColumnCount) & Obj_Review_Sample1.DataGridView1.RowCount + 1, misValue).Select()
                .Paste()
                Clipboard.Clear()
            End With

            ' Read from the sheet after the rename, so any millisecond suffix is included.
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

            ' From here on the code uses ActiveSheet directly and does not use xlWorkSheet again.
            releaseObject1(xlWorkSheet)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            ' This top-left alignment covers the whole used range, including the header row. The
            ' header is centred again at the end.
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            ' FreezePanes freezes the rows above the selected row, so selecting row 2 keeps the
            ' header row visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

            Try
                ' Adding 1 converts the grid's zero-based index to Excel's one-based column
                ' number, so index 0 becomes column A.
                For iterator = 0 To convertedNumbers.Count - 1 Step 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(convertedNumbers.Item(iterator) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

                Next

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception

            End Try

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                ' Screen updating is turned off during the header scan and turned back on after
                ' this Try, so it is restored even if the scan fails.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim findstring As String = Nothing
                ' Only the first 50 header cells are checked, from right to left. An empty cell
                ' returns Nothing, and the Contains call that follows throws; the inner Catch
                ' skips that column.
                For i1 = 50 To 1 Step -1


                    findstring = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Value
                    Try
                        ' The branch order decides the format. "Debit Cnt" meets the first test
                        ' and gets General, "Debit Amt" falls to the third test and gets Comma,
                        ' and "Total Cnt" reaches the Sum/Total test and gets Comma. Contains is
                        ' case-sensitive here.
                        If findstring.Contains("Debit") And findstring.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Select
                            ' The selected header's address is passed through REMOVEALPHA, and the
                            ' result is used as the key into Columns.
                            Dim currcell1 As Object = Globals.ThisAddIn.Application.Selection.Address
                            currcell1 = REMOVEALPHA(currcell1)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & currcell1 & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf findstring.Contains("Credit") And findstring.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Select
                            Dim currcell1 As Object = Globals.ThisAddIn.Application.Selection.Address
                            currcell1 = REMOVEALPHA(currcell1)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & currcell1 & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf findstring.Contains("Debit") Or findstring.Contains("Credit") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Select
                            Dim currcell1 As Object = Globals.ThisAddIn.Application.Selection.Address
                            currcell1 = REMOVEALPHA(currcell1)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & currcell1 & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf findstring.Contains("Expenditure") And findstring.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Select
                            Dim currcell1 As Object = Globals.ThisAddIn.Application.Selection.Address
                            currcell1 = REMOVEALPHA(currcell1)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & currcell1 & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf findstring.Contains("Expenditure") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Select
                            Dim currcell1 As Object = Globals.ThisAddIn.Application.Selection.Address
                            currcell1 = REMOVEALPHA(currcell1)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & currcell1 & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf findstring.Contains("Sum") Or findstring.Contains("Total") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Select
                            Dim currcell1 As Object = Globals.ThisAddIn.Application.Selection.Address
                            currcell1 = REMOVEALPHA(currcell1)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & currcell1 & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If

                    Catch ex As Exception

                    End Try
                Next
                ' This uses Application.Cells, which refers to the active sheet, so it is the same
                ' cell A1 as elsewhere.
                Globals.ThisAddIn.Application.Cells(1, 1).Select
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.ScreenUpdating = True


            ' The header row is centred and made bold again because the used-range and
            ' whole-column alignments above also changed row 1.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            ' Autofit runs a second time because the Comma style and number formats can change how
            ' wide the cells need to be.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            ' The form closes only after the sheet is complete. Any exception before this point
            ' skips the close and leaves the form open behind the error message.
            Me.Close()

            Obj_Review_Sample1.Hide()
            Obj_Review_Sample1.Dispose()
            obj_ = Nothing
            Me.Cursor = Cursors.Default


        Catch ex As Exception
            ' Only exceptions outside the inner empty Catch blocks reach here, such as a failed
            ' sheet add, clipboard copy or paste. Anything already written to the sheet stays in
            ' place.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Obj_Review_Sample1 IsNot Nothing Then Obj_Review_Sample1.Dispose()
        End Try

    End Sub

End Class
