' Exports the joined result in DataGridView2 to a new worksheet of the add-in's active workbook,
' and looks up the type of one column in a sheet of the secondary Excel file. Load_Excel1 writes
' headers from the first table of GlobalVariable1.cDs and fills cells from the grid. It then
' overwrites the data block by pasting the grid's clipboard text, formats the sheet and closes the
' form. RelSecFlds reads sheet and column schema through OLE DB, appends each mapped column to the
' parallel SecRelName and SecRelType lists, and returns the label for the requested column. Option
' Compare Text makes the = string comparisons here case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class Frm_JoinFilesTest
    Inherits System.Windows.Forms.Form


    Private Sub Load_Excel1()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' An empty grid only shows a message and no sheet is added.
        If DataGridView2.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim xlsWB As Object
            Dim k, z As Integer
            Dim TempFileName As String
            ' The new sheet goes after the currently active one and becomes active, so every later
            ' ActiveSheet call writes to it.
            xlsWB = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(,
Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            TempFileName = GlobalVariable1.GFName
            Dim arl As ArrayList
            Try
                ' Drops the last five characters, e.g. "Data.xlsx" (9 chars) becomes "Data"; a
                ' shorter name throws here, which also skips the rename below.
                ActiveWorkBook = ActiveWorkBook.Substring(0, (ActiveWorkBook.Length - 5))
                ' The suffix is the current minute, so at 14:07 the sheet becomes "Join_Sheet7".
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Join_Sheet" & Now.Minute
            Catch ex As Exception
            End Try
            ' Headers come from the table, not the grid, so they line up with the data only when
            ' the table's columns match the grid's in count and order.
            For k = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.cDs.Tables(0).Columns(k).ToString
            Next
            arl = New ArrayList
            Try
                ' Collects zero-based indexes of columns tagged N, c or D, in any case, for
                ' right-alignment at the end.
                For Each drivr As DataGridViewColumn In DataGridView2.Columns
                    If drivr.Tag = "N" Or drivr.Tag = "c" Or drivr.Tag = "D" Then
                        arl.Add(drivr.Index)
                    End If
                Next
            Catch ex As Exception
            End Try
            For k = 0 To DataGridView2.Rows.Count - 1
                Dim cc As String = Nothing
                For j = 0 To DataGridView2.Columns.Count - 1
                    Try
                        ' A Nothing cell value throws here, and the Catch writes the raw value
                        ' instead.
                        cc = DataGridView2.Rows(k).Cells(j).Value.ToString
                        cc = cc.Replace(vbCr, "")
                        ' Values containing a dot are reformatted in the current culture, e.g.
                        ' "1234.5" becomes "1,234.50" under en-US, and the grid cell is changed
                        ' too; if CDec fails, the Catch writes the original value.
                        If cc.Contains(".") Then
                            Dim c As Decimal = CDec(cc)
                            DataGridView2.Rows(k).Cells(j).Value = String.Format("{0:n}", c)
                            ' Excel rows are one-based and row 1 holds headers, so grid row k
                            ' lands on sheet row k + 2.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) =
                           DataGridView2.Rows(k).Cells(j).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) =
                           DataGridView2.Rows(k).Cells(j).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) =
                        DataGridView2.Rows(k).Cells(j).Value
                    End Try
                Next
            Next
            Dim Rows, xclrang
            Rows = Globals.ThisAddIn.Application.ActiveSheet
            xclrang = Reflection.Missing.Value
            Dim xclrang2 = Rows.Range("A1", xclrang)
            xclrang2.EntireRow.Font.Bold = True
            Me.DataGridView2.SelectAll()
            ' Copies cell text without headers; stripping CR characters leaves a plain line feed
            ' between rows and inside cells.
            Me.DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            Dim dataObj As DataObject = Me.DataGridView2.GetClipboardContent()
            Dim str As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
            str = str.Replace(vbCr, "")
            Clipboard.SetText(str, TextDataFormat.UnicodeText)
            ' The paste starts at A2 and ends on row RowCount + 1, e.g. 10 grid rows end on row
            ' 11; it overwrites the values written cell by cell above.
            Rows.Range("A2" & ":" & GlobalVariable1.ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, xclrang).Select()
            Rows.Paste()
            Clipboard.Clear()
            releaseObject1(Rows)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Selecting row 2 before FreezePanes keeps the header row visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            Try
                ' Grid indexes are zero-based and Excel columns one-based, so index 2 becomes
                ' column 3.
                For schalcvbncv = 0 To arl.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(arl(schalcvbncv) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
            GlobalVariable1.EnableDisableMenuAfterExcelView()
        End If
    End Sub

    ''' <summary>
    ''' Returns "text", "Number", "Date" or "Currency" for SelCol in the sheet chosen in
    ''' Chlb_SecFile, or Nothing when the column is absent, its type code is unmapped, or anything
    ''' throws.
    ''' </summary>
    Private Function RelSecFlds(ByVal SelCol As String) As String
        Dim dtype As String = Nothing
        Dim name As String = Nothing
        Dim tableRow As Integer
        Dim conct As System.Data.OleDb.OleDbConnection = Nothing

        Try
            GlobalVariable1.setabname = Nothing
            GlobalVariable1.setabname = Chlb_SecFile.SelectedItem
            ' Builds the OLE DB table name: "Sheet1" becomes "Sheet1$", while "My Data" becomes
            ' "'My Data$'" because names with spaces need quotes.
            If GlobalVariable1.setabname.Contains(" ") Then
                GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'"
            Else
                GlobalVariable1.setabname = GlobalVariable1.setabname & "$"
            End If
            ' HDR=YES makes the sheet's first row supply the column names that the schema reports.
            conct = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            conct.Open()
            Dim ds As DataTable = conct.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Dim dt As DataTable = conct.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.setabname, Nothing})
            Dim chk As New FrmJoinFiles
            ' Quotes are trimmed on both sides so quoted and unquoted names match; if none matches
            ' and the sheet has columns, tableRow ends at ds.Rows.Count, indexing it below throws,
            ' and the function returns Nothing.
            For tableRow = 0 To ds.Rows.Count - 1
                If ds.Rows(tableRow)("TABLE_NAME").ToString.Trim("'"c) = GlobalVariable1.setabname.Trim("'"c) Then Exit For
            Next
            For i = 0 To dt.Rows.Count - 1
                ' tableRow is the schema row of the chosen sheet, so its columns depend on that
                ' sheet's TABLE_TYPE.
                If ds.Rows(tableRow)("TABLE_TYPE").ToString = "TABLE" Then
                    Dim nv = dt.Rows(i)("DATA_TYPE")
                    Dim Chck As Boolean
                    ' Codes are tested as text, then number, date and currency; a code in two
                    ' lists, such as 131, gets the first label, Number, and a code in no list adds
                    ' nothing.
                    Chck = (nv = 130 OrElse nv = 201 OrElse nv = 129 OrElse nv = 202)
                    If Chck Then
                        ' The two lists grow in step so one index pairs a name with its type;
                        ' nothing clears them here, so repeated calls append again and the lookup
                        ' below finds the earliest entry.
                        Me.SecRelName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        Me.SecRelType.Add("text")
                    Else
                        Chck = (nv = 3 OrElse nv = 4 OrElse nv = 2 OrElse nv = 14 OrElse nv = 5 OrElse nv = 131 OrElse nv = 16 OrElse nv = 21 OrElse nv = 19 OrElse nv = 18 OrElse nv = 17 OrElse nv = 20)
                        If Chck Then
                            SecRelName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                            SecRelType.Add("Number")
                        Else
                            Chck = (nv = 7 OrElse nv = 133 OrElse nv = 135 OrElse nv = 131)
                            If Chck Then
                                SecRelName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                                SecRelType.Add("Date")
                            Else
                                Chck = (nv = 6)
                                If Chck Then
                                    SecRelName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                                    SecRelType.Add("Currency")
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' Matching follows Option Compare Text, so "Amount" finds "AMOUNT".
            For paer = 0 To SecRelName.Count - 1
                If SecRelName(paer) = SelCol Then
                    name = SecRelName(paer)
                    dtype = SecRelType(paer)
                    Exit For
                End If
            Next
            ' On an exception the connection is closed in the Finally block.
            conct.Close()
        Catch ex As Exception

        Finally
            If conct IsNot Nothing Then conct.Close()
        End Try
        Return dtype
    End Function
End Class
