' Exports the first table of cDs into a new worksheet of the active Excel workbook and formats it.
' The data is bound to a hidden FrmNavigate grid, which acts as the staging area. Headers are
' written cell by cell, and each row is first written cell by cell as well. The grid content is
' then pasted over the same range through the clipboard. Column formats follow from the header
' text, and both forms are closed at the end.
Imports WINCER_GRD.WINCER_GRD
Imports Microsoft.Office.Interop
Imports System.Reflection

Partial Public Class FrmStatifyCharacter
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()
        Dim frm As New FrmNavigate
        With frm
            ' The table is bound only when it has rows. An empty table leaves the grid empty, so
            ' the check below shows the message and exits before any sheet is added.
            If cDs.Tables(0).Rows.Count <> 0 Then
                frm.DataGridView1.DataSource = cDs.Tables(0)
            End If
            If frm.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Worksheets.Add makes the new sheet active and places it after the current one, so
            ' every later ActiveSheet call refers to this new sheet.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name)) 'add sheet name

            ' If naming fails, the error is ignored. The sheet keeps Excel's default name, and
            ' SheetFileName keeps whatever value it already held.
            Try
                SheetFileName = ListOfSheetNames("3D_Character")
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
            Catch ex As Exception

            End Try

            ASheetName = SheetFileName
            ' Excel cells are 1-based, so column j of the table goes to column j + 1 of row 1.
            For j = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = cDs.Tables(0).Columns(j).ToString
            Next

            Dim str1 As String
            Dim G1 As Decimal
            For i = 0 To frm.DataGridView1.Rows.Count - 1
                Try
                    str1 = Nothing
                    For j = 0 To frm.DataGridView1.Columns.Count - 1
                        Try
                            ' A Nothing cell value makes ToString throw. The outer Catch then
                            ' writes the raw value instead.
                            str1 = frm.DataGridView1.Rows(i).Cells(j).Value.ToString
                            'is string str1 amount? does it contain  "."?
                            If str1.Contains(".") Then
                                Try
                                    ' A text with a dot is parsed as a decimal and written back to
                                    ' the grid in "n" format. In en-US culture, 1234.5 becomes
                                    ' "1,234.50". Because the grid itself is changed, the
                                    ' clipboard copy below carries the formatted text.
                                    G1 = CDec(str1)
                                    frm.DataGridView1.Rows(i).Cells(j).Value = String.Format("{0:n}", G1)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = frm.DataGridView1.Rows(i).Cells(j).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = frm.DataGridView1.Rows(i).Cells(j).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = frm.DataGridView1.Rows(i).Cells(j).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = frm.DataGridView1.Rows(i).Cells(j).Value
                        End Try
                    Next
                Catch ex As Exception

                End Try
            Next

            Dim ws As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value
            With ws
                .Range("A1", misValue).EntireRow.Font.Bold = True
                'copy and paste data without preserve formatting
                frm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                frm.DataGridView1.SelectAll()
                ' The text is copied without the header row, so the paste starts at A2. The range
                ' ends at the cell for the last grid column on row RowCount + 1, and the paste
                ' replaces the values written in the loop above.
                Dim clpbrd As String = TryCast(frm.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clpbrd, TextDataFormat.UnicodeText)
                .Range("A2:" & ConvertToLetter(frm.DataGridView1.ColumnCount) & frm.DataGridView1.RowCount + 1, misValue).Select()
                .Paste()
                ' Clearing the clipboard afterwards removes the copied grid text from the system
                ' clipboard.
                Clipboard.Clear()
            End With
            ' The ws reference is released here. All later steps reach the sheet again through
            ' ActiveSheet.
            releaseObject1(ws)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop

            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            'FREEZE
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            ' With row 2 selected, FreezePanes keeps header row 1 visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            'FORMAT THESE CELLS
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            Globals.ThisAddIn.Application.ActiveSheet.Columns("B:P").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

            Try
                ' The "0" format is applied to columns B through P first. The header scan below
                ' runs afterwards, so its formats override this one for any matching column in
                ' that span.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("B:P").NumberFormat = "0"
            Catch ex As Exception

            End Try

            Dim orig As Object

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Dim i As Integer
                Dim latVal As String = Nothing

                ' Header cells are scanned from column 50 down to column 1. An empty header gives
                ' Nothing, so Contains throws and that column is skipped by the inner Catch.
                i = 50
                Do
                    latVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                    Try
                        'Whole CAAT
                        If latVal.Contains("Perc") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            orig = Globals.ThisAddIn.Application.Selection.Address
                            orig = REMOVEALPHA(orig)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & orig & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If

                        If latVal.Contains("Avg_") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            orig = Globals.ThisAddIn.Application.Selection.Address
                            orig = REMOVEALPHA(orig)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & orig & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        End If
                    Catch ex As Exception

                    End Try
                    i -= 1
                Loop Until i < 1
            Catch ex As Exception

            End Try

            ' The header row is centred and bolded, then the columns are autofit again so the
            ' widths reflect the final formats.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            Globals.ThisAddIn.Application.Cells(1, 1).Select()


            Me.Close()
            frm.Hide()
            frm.Dispose()
        End With
        ' The cursor is reset only on this normal path. The early Exit Sub skips it.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' ReleaseComObject drops the runtime wrapper's reference to the COM object. Setting obj to
    ''' Nothing affects only this ByVal parameter, and GC.Collect runs in Finally whether or not the
    ''' release succeeded.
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
End Class
