' Exports the first table of the shared cDs data set to a new Excel worksheet inserted after the
' active one, working through the add-in's Globals.ThisAddIn application. The rows pass from the
' table into a FrmNavigate grid, are copied from that grid to the clipboard as Unicode text, and
' are pasted below a header row written directly from the table's column names. The sheet is named
' from the global gReintFld choice and logged in temp_sheetnames. It is then formatted:
' numeric-tagged grid columns and amount-like headers are right-aligned and given number styles.
' Option Compare Text makes the gReintFld and Tag comparisons ignore case, but it does not affect
' the String.Contains checks on header text.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports WINCER_GRD
Imports System.Math
Imports System.Net.Mail
Imports WinForms = System.Windows.Forms
Imports SolroTix.GlobalVariable1
Partial Public Class Frm_CompareTB
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Headers come from the table's columns while the data comes from the grid, so the two line up
    ''' only if the grid shows the table's columns in the same order.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Try
            Dim Frm As New FrmNavigate

            With Frm
                ' The grid is bound only when the table has rows, so an empty table leaves the
                ' grid unbound and the check below reports that no records were found.
                If ((cDs.Tables(0).Rows.Count) <> 0) Then
                    Frm.DataGridView1.DataSource = cDs.Tables(0)
                End If

                If Frm.DataGridView1.RowCount = 0 Then
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The unused form is disposed before leaving, and nothing has been added to
                    ' the workbook at this point.
                    .Dispose()
                    Exit Sub
                End If
                ' Worksheets.Add with After set to the active sheet inserts the new sheet right
                ' after it and makes it the active sheet, and every later ActiveSheet reference
                ' depends on that.
                Dim NewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Before:=System.Reflection.Missing.Value, After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                ' Each choice maps to a fixed sheet name. Excel rejects a name already used in the
                ' workbook, so the fallback appends the current millisecond (0 to 999), for
                ' example CW_OnlyPrimary_457. If that also fails, or if gReintFld matches no
                ' branch, the sheet keeps Excel's default name.
                If gReintFld = "Records From Both the Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_BothTableMatch"
                    Catch
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_BothTableMatch" & "_" & Now.Millisecond
                        Catch
                        End Try
                    End Try
                ElseIf gReintFld = "All Primary Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_OnlyPrimary"
                    Catch
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_OnlyPrimary" & "_" & Now.Millisecond
                        Catch
                        End Try
                    End Try

                ElseIf gReintFld = "All Secondary Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_OnlySecondary"
                    Catch
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_OnlySecondary" & "_" & Now.Millisecond
                        Catch
                        End Try
                    End Try
                ElseIf gReintFld = "All Records in Primary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInPrimary"
                    Catch
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInPrimary" & "_" & Now.Millisecond
                        Catch
                        End Try

                    End Try
                ElseIf gReintFld = "All Records in Secondary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInSecondary"
                    Catch
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInSecondary" & "_" & Now.Millisecond
                        Catch
                        End Try
                    End Try
                ElseIf gReintFld = "All Records in Primary/Secondary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInPriSec"
                    Catch
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInPriSec" & "_" & Now.Millisecond
                        Catch
                        End Try
                    End Try
                End If
                ' Row 1 takes the column names, and sheet column i + 1 matches zero-based table
                ' column i.
                For i As Int32 = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
                Next

                ' Holds the zero-based grid column indices tagged as numeric, and these columns
                ' are right-aligned after the paste.
                Dim lNum As New ArrayList

                Try
                    For Each col1 As DataGridViewColumn In Frm.DataGridView1.Columns
                        ' Under Option Compare Text a Tag of "C" or "n" also matches here.
                        If col1.Tag = "N" Or col1.Tag = "c" Or col1.Tag = "D" Then
                            lNum.Add(col1.Index)
                        End If

                    Next
                Catch ex As Exception

                End Try
                Dim cS = Globals.ThisAddIn.Application.ActiveSheet
                Dim missValue As Object = System.Reflection.Missing.Value
                With cS
                    .Range("A1", missValue).EntireRow.Font.Bold = True
                    ' Header text is left out of the copy because row 1 already holds it.
                    Frm.DataGridView1.ClipboardCopyMode = WinForms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Frm.DataGridView1.SelectAll()
                    ' The selected cells' UnicodeText form is tab-separated columns and
                    ' line-separated rows, which Excel splits into cells on paste.
                    Dim agObj As String = TryCast(Frm.DataGridView1.GetClipboardContent().GetData(WinForms.DataFormats.UnicodeText), String)
                    WinForms.Clipboard.SetText(agObj, WinForms.TextDataFormat.UnicodeText)
                    ' The target starts at A2 and spans ColumnCount columns. RowCount + 1 allows
                    ' for the header row, so 10 grid rows fill rows 2 to 11.
                    .Range("A2:" & ConvertToLetter(Frm.DataGridView1.ColumnCount) & Frm.DataGridView1.RowCount + 1, missValue).Select()
                    .Paste()
                    ' SetText had already replaced the user's clipboard content, and clearing it
                    ' here leaves the clipboard empty.
                    WinForms.Clipboard.Clear()
                End With
                ' The name is read after the fallback attempts, so the list gets the name the
                ' sheet actually received.
                temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
                releaseObject1(cS)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Selecting row 2 before setting FreezePanes freezes everything above it, which
                ' keeps the header row visible while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Try
                    For p1 As Integer = 0 To lNum.Count - 1
                        ' Adding 1 turns the zero-based grid index into Excel's one-based column
                        ' number. The whole column, header included, is right-aligned, and the
                        ' header is re-centred further down.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(lNum.Item(p1) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim FinalVMstring As String = Nothing
                    ' Header cells are scanned from column 50 back to 1, so columns past 50 are
                    ' never formatted here. An empty header yields Nothing and Contains then
                    ' throws, which the inner Try swallows, skipping that column.
                    For cstart As Integer = 50 To 1 Step -1
                        FinalVMstring = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cstart).Value()
                        Try
                            ' The order of the ElseIf branches decides the format. A header
                            ' containing both Debit and Cnt, such as "Debit Cnt", is a count and
                            ' gets General format. Any other Debit or Credit header, such as
                            ' "Debit Amount", falls to the Comma style branch. Contains is
                            ' case-sensitive, so "debit" matches none of these.
                            If FinalVMstring.Contains("Debit") And FinalVMstring.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cstart).Select()
                                Dim SelectedColumn As Object = Globals.ThisAddIn.Application.Selection.Address
                                ' The selected header cell's address goes through REMOVEALPHA, and
                                ' the result selects the whole column to format.
                                SelectedColumn = REMOVEALPHA(SelectedColumn)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedColumn & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf FinalVMstring.Contains("Credit") And FinalVMstring.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cstart).Select()
                                Dim SelectedColumn As Object = Globals.ThisAddIn.Application.Selection.Address
                                SelectedColumn = REMOVEALPHA(SelectedColumn)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedColumn & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf FinalVMstring.Contains("Debit") Or FinalVMstring.Contains("Credit") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cstart).Select()
                                Dim SelectedColumn As Object = Globals.ThisAddIn.Application.Selection.Address
                                SelectedColumn = REMOVEALPHA(SelectedColumn)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedColumn & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"


                            ElseIf FinalVMstring.Contains("Expenditure") And FinalVMstring.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cstart).Select()
                                Dim SelectedColumn As Object = Globals.ThisAddIn.Application.Selection.Address
                                SelectedColumn = REMOVEALPHA(SelectedColumn)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedColumn & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                            ElseIf FinalVMstring.Contains("Expenditure") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cstart).Select()
                                Dim SelectedColumn As Object = Globals.ThisAddIn.Application.Selection.Address
                                SelectedColumn = REMOVEALPHA(SelectedColumn)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedColumn & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf FinalVMstring.Contains("Sum") Or FinalVMstring.Contains("Total") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cstart).Select()
                                Dim SelectedColumn As Object = Globals.ThisAddIn.Application.Selection.Address
                                SelectedColumn = REMOVEALPHA(SelectedColumn)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedColumn & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                End Try
                ' The header row is centred and bolded after the column-wide alignment above,
                ' which had also right-aligned the header cells.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' Autofit runs a second time because the Comma style and General format applied
                ' above can change how wide the values display.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                ' Closes this comparison form, then hides and disposes the FrmNavigate helper,
                ' whose grid served only as a staging area for the copy.
                Me.Close()
                .Hide()
                .Dispose()
                Frm = Nothing

            End With

            Me.Cursor = Cursors.Default


        Catch ex As Exception


            ' Any failure during the export is reported here, and a worksheet added before the
            ' failure remains in the workbook.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
