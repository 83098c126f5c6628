' Fills the old-sheet list box with the non-empty row-1 headings of the sheet chosen in
' ComboSheetName2, after EmpCol first deletes fully empty columns from the active sheet. The
' headings are read through Excel interop into a local list. A second pass opens SelWBFilePath
' over OLE DB and lists column names by type, but the list box is then cleared and refilled from
' the interop headings, which are also stored in Sec_SelFieldOrder. Each stage swallows its own
' errors, so a failure leaves whatever was gathered so far.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class FrmIdentifyChanges
    Inherits System.Windows.Forms.Form

    Private Sub ComboSheetName2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSheetName2.SelectedIndexChanged
        ' Runs before any headings are read, so columns it deletes never reach the list.
        EmpCol()
        Dim tableRow As Integer
        Try
            ' A new list on each selection, so earlier field orders never carry over.
            Sec_SelFieldOrder = New ArrayList
            Lb_OldSheet.Items.Clear()

            Dim arr As New ArrayList
            Try
                Dim t As Object
                Dim i As Object
                ' The sheet is the one in the workbook chosen in ComboWorkBookName2. A file picked from a drive is
                ' not open, so there the active workbook is read as before.
                Dim wb2 As Object = Globals.ThisAddIn.Application.ActiveWorkbook
                If RadioExcel.Checked = True Then wb2 = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.Text)
                ' With three used columns, t is 3 and cells A1, B1 and C1 are read.
                t = wb2.Worksheets(ComboSheetName2.SelectedItem.ToString).UsedRange.Columns.Count()
                For i = 1 To t
                    If wb2.Worksheets(ComboSheetName2.SelectedItem.ToString).Cells(1, i).value IsNot Nothing Then
                        arr.Add(wb2.Worksheets(ComboSheetName2.SelectedItem.ToString).Cells(1, i).value)
                    End If
                Next
            Catch ex As Exception

            End Try


            Dim Conn_Excel As New OleDbConnection
            Try
                Dim fileConnection As New ArrayList
                Dim EXCELROWS As New DataTable
                Dim Rs As New DataTable
                Conn_Excel = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & _
                                                    SelWBFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Conn_Excel.Open()
                EXCELROWS = Conn_Excel.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
                ' A name with a space is quoted, so "Sales Data" becomes "'Sales Data$'" while
                ' "Sheet1" becomes "Sheet1$".
                setabname = ComboSheetName2.SelectedItem
                If setabname.Contains(" ") Then
                    setabname = "'" & setabname & "$'"
                Else
                    setabname = setabname & "$"
                End If
                ' The restriction array is catalog, schema, table and column, so only the chosen
                ' sheet's columns come back.
                Rs = Conn_Excel.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

                For i As Integer = 0 To Rs.Rows.Count - 1
                    ' tableRow is never assigned, so this always tests the first schema row;
                    ' Option Compare Text makes the match case-insensitive.
                    If EXCELROWS.Rows(tableRow).Item("TABLE_TYPE").ToString = "TABLE" Then
                        Select Case Rs.Rows(i).Item("DATA_TYPE")
                            ' Only types in these groups add a name; Case Else skips the column.
                            Case 130, 201, 129, 202
                                Lb_OldSheet.Items.Add(Rs.Rows(i).Item("COLUMN_NAME").ToString)
                                fileConnection.Add(Rs.Rows(i).Item("COLUMN_NAME").ToString)
                            Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                Lb_OldSheet.Items.Add(Rs.Rows(i).Item("COLUMN_NAME").ToString)
                                fileConnection.Add(Rs.Rows(i).Item("COLUMN_NAME").ToString)
                            Case 7, 133, 135, 131
                                Lb_OldSheet.Items.Add(Rs.Rows(i).Item("COLUMN_NAME").ToString)
                                fileConnection.Add(Rs.Rows(i).Item("COLUMN_NAME").ToString)
                            Case 6
                                Lb_OldSheet.Items.Add(Rs.Rows(i).Item("COLUMN_NAME").ToString)
                                fileConnection.Add(Rs.Rows(i).Item("COLUMN_NAME").ToString)
                            Case Else
                        End Select
                    End If
                Next
                Conn_Excel.Close()
            Catch ex As Exception
            Finally
                ' Runs on success and on failure, so the connection is always released.
                Conn_Excel.Dispose()
            End Try
            ' Discards the names read through OLE DB; the list ends up holding the row-1
            ' headings gathered above, whether or not the workbook could be opened.
            Lb_OldSheet.Items.Clear()
            ' Both lists get the same headings in the same order, so an index into one matches the
            ' other.
            For l As Integer = 0 To arr.Count - 1
                Lb_OldSheet.Items.Add(arr(l).ToString)
                Sec_SelFieldOrder.Add(arr(l).ToString)

            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Goes from the last used column down, so deleting a column never shifts a column still to be
    ''' checked.
    ''' </summary>
    Private Sub EmpCol()
        Try
            Dim lastCol As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim col As Long
            For col = lastCol To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(col)) = 0 Then
                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, col).value Is DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(col).EntireColumn.Delete()
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the form once the modal dialog closes.
        Using Frm_TipOftheDay As New Frm_TipOftheDay
            Frm_TipOftheDay.ShowDialog()
        End Using
    End Sub
End Class
