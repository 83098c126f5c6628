' Copies the first table of the dataset cDs into a new Excel worksheet named
' JoinFiles_OnlySecondary and formats it for reading. A hidden FrmNavigate grid is bound to the
' table and acts as a bridge: its clipboard text is pasted into the sheet below a header row
' written cell by cell. Right alignment comes from grid column tags, then number formats from
' header wording. Every Excel step acts on the active sheet, so it relies on the newly added sheet
' staying active and on selections made just before each formatting call. Option Compare Text
' makes the Select Case tag match case-insensitive, but it does not affect String.Contains.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Reflection

Partial Public Class Frm_CompareNColumn
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns early with a message when the table yields no grid rows. The new sheet's name is
    ''' added to temp_sheetnames, and the calling form is closed once formatting ends.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet2()
        Dim frm As FrmNavigate = Nothing
        Try
            frm = New FrmNavigate
            With frm
                ' An empty table is left unbound, so the RowCount check below catches it.
                If cDs.Tables(0).Rows.Count <> 0 Then
                    frm.DataGridView1.DataSource = cDs.Tables(0)
                End If

                If frm.DataGridView1.RowCount = 0 Then

                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Exit Sub inside the Try still runs the Finally block, which disposes frm.
                    Exit Sub
                End If



                Dim xlsht As Object
                ' The sheet is added before the current active sheet and becomes active itself,
                ' which every later ActiveSheet call depends on.
                xlsht = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(Globals.ThisAddIn.Application.ActiveSheet.name))
                Try
                    ' Renaming fails if a sheet with this name already exists. The fallback
                    ' appends the current millisecond, for example JoinFiles_OnlySecondary_417,
                    ' which lowers the chance of a second clash but does not rule it out.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_OnlySecondary"
                Catch
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_OnlySecondary" & "_" & Now.Millisecond
                End Try

                ' Headers are written directly because the grid is copied without header text
                ' below, so row 1 holds the table's column names in the same order.
                For ifindex = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, ifindex + 1) = (cDs.Tables(0).Columns(ifindex)).ToString
                Next


                Dim Numeric As New ArrayList

                Try
                    ' Collects zero-based indexes of grid columns tagged N, c or D. Because of
                    ' Option Compare Text, n, C or d also match. Any error while reading tags is
                    ' swallowed, leaving the list partial or empty.
                    For Each dt As DataGridViewColumn In .DataGridView1.Columns
                        Select Case dt.Tag

                            Case "N", "c", "D"
                                Numeric.Add(dt.Index())
                            Case Else

                        End Select


                    Next
                Catch ex As Exception

                End Try

                Dim rang As Object
                rang = Globals.ThisAddIn.Application.ActiveSheet
                ' Missing.Value stands in for the omitted second Range argument in the COM call.
                Dim Other1 As Object = Missing.Value
                rang.Range("A1", Other1).EntireRow.Font.Bold = True


                ' Copying without header text keeps the clipboard to data rows only, which matches
                ' pasting from A2 down.
                .DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


                .DataGridView1.SelectAll()
                Dim dataObj As DataObject = .DataGridView1.GetClipboardContent()


                Dim Clipstring = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                ' Only the Unicode text form is put back on the clipboard, so Excel pastes
                ' tab-separated cells rather than any other format the grid offers.
                System.Windows.Forms.Clipboard.SetText(Clipstring, TextDataFormat.UnicodeText)

                ' The target spans row 2 to RowCount + 1. With 10 grid rows, data lands in rows 2
                ' through 11, under the header in row 1.
                rang.Range("A2:" & ConvertToLetter(.DataGridView1.ColumnCount) & .DataGridView1.RowCount + 1, Other1).Select()
                rang.Paste()


                ' Clearing the clipboard drops the copied table once it is pasted.
                System.Windows.Forms.Clipboard.Clear()


                rang = Nothing
                temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
                releaseObject1(xlsht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Selecting row 2 before FreezePanes keeps row 1, the headers, visible while
                ' scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Try
                    For row = 0 To Numeric.Count - 1
                        ' Numeric holds zero-based grid indexes, and Excel columns are one-based,
                        ' so index 0 maps to column 1 (A).
                        Globals.ThisAddIn.Application.ActiveSheet.columns((Numeric(row) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try


                ' ScreenUpdating is switched off for the header scan and restored in Finally, even
                ' if a step fails.
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim txt As String = Nothing
                    ' Only the first 50 header cells are scanned, from right to left. An empty
                    ' header gives Nothing, so the Contains call throws, and the inner Catch skips
                    ' that column.
                    For Lg = 50 To 1 Step -1
                        txt = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lg).Value
                        Try
                            ' The order of these branches decides the format. Headers naming Debit
                            ' or Credit together with Cnt are matched first and get the General
                            ' number format. Only headers without Cnt fall through to the Comma
                            ' style. String.Contains is case-sensitive here, so debit in lower
                            ' case matches nothing.
                            If txt.Contains("Debit") And txt.Contains("Cnt") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lg).Select
                                Dim getaddress = Globals.ThisAddIn.Application.Selection.Address
                                ' The selected cell's address is passed through
                                ' GlobalVariable1.REMOVEALPHA, and the result is used as the key
                                ' that selects the whole column.
                                getaddress = GlobalVariable1.REMOVEALPHA(getaddress)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & getaddress & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                            ElseIf txt.Contains("Credit") And txt.Contains("Cnt") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lg).Select
                                Dim getaddress = Globals.ThisAddIn.Application.Selection.Address
                                getaddress = GlobalVariable1.REMOVEALPHA(getaddress)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & getaddress & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                            ElseIf txt.Contains("Debit") Or txt.Contains("Credit") Then


                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lg).Select
                                Dim getaddress = Globals.ThisAddIn.Application.Selection.Address
                                getaddress = GlobalVariable1.REMOVEALPHA(getaddress)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & getaddress & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            ElseIf txt.Contains("Expenditure") And txt.Contains("Cnt") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lg).Select
                                Dim getaddress = Globals.ThisAddIn.Application.Selection.Address
                                getaddress = GlobalVariable1.REMOVEALPHA(getaddress)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & getaddress & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                            ElseIf txt.Contains("Expenditure") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lg).Select
                                Dim getaddress = Globals.ThisAddIn.Application.Selection.Address
                                getaddress = GlobalVariable1.REMOVEALPHA(getaddress)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & getaddress & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            ElseIf txt.Contains("Sum") Or txt.Contains("Total") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lg).Select
                                Dim getaddress = Globals.ThisAddIn.Application.Selection.Address
                                getaddress = GlobalVariable1.REMOVEALPHA(getaddress)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & getaddress & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If

                        Catch ex As Exception

                        End Try

                    Next
                    Globals.ThisAddIn.Application.Cells(1, 1).Select
                Catch ex As Exception

                Finally
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End Try


                ' Header formatting is reapplied after the column passes, and the columns are
                ' autofitted again so widths reflect the Comma style just applied.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Me.Close()
                .Hide()
                .Dispose()
                ' Clearing frm after disposing it here makes the outer Finally skip a second
                ' Dispose on success. After an exception or the early exit, that Finally still
                ' disposes frm.
                frm = Nothing
                Me.Cursor = Cursors.Default
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If frm IsNot Nothing Then frm.Dispose()
        End Try

    End Sub


 End Class
