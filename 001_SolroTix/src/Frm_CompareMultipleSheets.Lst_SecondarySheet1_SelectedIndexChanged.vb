' When a secondary sheet is selected and the group-by combo and both checked lists are still
' empty, this handler fills them from that sheet's columns. It first reads the non-blank row-1
' header cells through the Excel object model into SecFileFldOrder. It then opens the active
' workbook through the ACE OLE DB provider and builds the sheet's table name in
' GlobalVariable1.setabname. Next it reads that table's column schema and uses each column's data
' type to choose which lists receive the name, while SecLstFld collects every matched column.
Option Compare Text
Option Strict Off
Imports WINCER_GRD
Imports System.Data.OleDb
Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    Private Sub Lst_SecondarySheet1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_SecondarySheet1.SelectedIndexChanged
        ' Once any list holds items, selecting another sheet does nothing, so the lists keep the
        ' first sheet's fields.
        If CboGroupBy.Items.Count = 0 And CheckedListBox1.Items.Count = 0 And CheckedListBox2.Items.Count = 0 Then
            SecFileFldOrder = New ArrayList
            SecLstFld = New ArrayList
            Try
                ' The loop runs from 1 to the used range's column count, so five used columns read
                ' header cells 1 to 5. Any failure here is swallowed and leaves SecFileFldOrder
                ' partly filled.
                Dim TotalFieldscount = Globals.ThisAddIn.Application.Worksheets(Lst_SecondarySheet1.SelectedItem.ToString()).UsedRange.Columns.Count()
                For i = 1 To TotalFieldscount
                    Dim fieldname = Globals.ThisAddIn.Application.Worksheets(Lst_SecondarySheet1.SelectedItem.ToString()).Cells(1, i)
                    If (fieldname.value IsNot Nothing) Then
                        SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Lst_SecondarySheet1.SelectedItem.ToString()).Cells(1, i).value)
                    End If
                Next
            Catch ex As Exception

            End Try

            Dim DrawCs As OleDbConnection = Nothing
            Try
                GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                CheckedListBox2.Items.Clear()
                DrawCs = New OleDbConnection
                Dim dtbSchema As New DataTable
                Dim dtbSchema1 As New DataTable
                ' HDR=YES makes the provider treat the first row as column names. The data source
                ' is the active workbook's saved file.
                DrawCs = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                DrawCs.Open()
                dtbSchema = DrawCs.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                Try
                    Dim prefval As String = Nothing
                    Dim valtab As String = Nothing
                    valtab = Lst_SecondarySheet1.SelectedItem
                    ' A name made only of digits, such as "2019", is accepted. A name that starts
                    ' with a digit but has other characters, such as "2019Data", shows the
                    ' message, saves the workbook and closes the form.
                    If IsNumeric(valtab) = True Then
                        GlobalVariable1.setabname = Lst_SecondarySheet1.SelectedItem

                    Else
                        prefval = Lst_SecondarySheet1.SelectedItem.Substring(0, 1)
                        If prefval = "0" Or prefval = "1" Or prefval = "2" Or prefval = "3" Or prefval = "4" Or prefval = "5" Or _
                           prefval = "6" Or prefval = "7" Or prefval = "8" Or prefval = "9" Then
                            MessageBox.Show("Secondary sheet name having first character as numeric, So please rename the selected worksheet and perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Me.Close()
                            ' Exiting here still runs the outer Finally, which closes the open
                            ' connection.
                            Exit Sub
                        End If
                        GlobalVariable1.setabname = Lst_SecondarySheet1.SelectedItem
                    End If
                Catch ex As Exception

                End Try
                ' A sheet appears to OLE DB as its name plus "$". Names with a space, hyphen or
                ' dot, or names made only of digits, need quotes: "Sales Q1" becomes "'Sales
                ' Q1$'", while "Data" becomes "Data$".
                If GlobalVariable1.setabname.Contains(" ") Or GlobalVariable1.setabname.Contains("-") Or GlobalVariable1.setabname.Contains(".") Then
                    GlobalVariable1.setabname = "'" + GlobalVariable1.setabname + "$'"
                Else
                    If IsNumeric(GlobalVariable1.setabname) Then
                        GlobalVariable1.setabname = "'" + GlobalVariable1.setabname + "$'"
                    Else
                        GlobalVariable1.setabname = GlobalVariable1.setabname + "$"
                    End If
                End If
                ' The third restriction filters the Columns schema to the one table named above.
                dtbSchema1 = DrawCs.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.setabname, Nothing})
                Dim X As Integer
                For i As Integer = 0 To dtbSchema1.Rows.Count - 1
                    If dtbSchema.Rows(X)("TABLE_TYPE").ToString = "TABLE" Then
                        ' DATA_TYPE holds OLE DB type codes. Numeric and currency columns go to
                        ' all three lists, while string and date columns go only to the group-by
                        ' combo and SecLstFld. Code 131 is listed twice, and Select Case takes the
                        ' first match, so such a column lands in all three lists.
                        Select Case dtbSchema1.Rows(i)("DATA_TYPE")
                            Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                CboGroupBy.Items.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                                CheckedListBox1.Items.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                                CheckedListBox2.Items.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                                SecLstFld.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                            Case 6
                                CboGroupBy.Items.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                                CheckedListBox1.Items.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                                CheckedListBox2.Items.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                                SecLstFld.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                            Case 130, 201, 129, 202
                                CboGroupBy.Items.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                                SecLstFld.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                            Case 7, 133, 135, 131
                                CboGroupBy.Items.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                                SecLstFld.Add(dtbSchema1.Rows(i)("COLUMN_NAME").ToString)
                        End Select

                    End If
                Next
                DrawCs.Close()
            Catch ex As Exception
                ' Errors from the connection or schema reads are shown to the user, and any items
                ' already added stay in the lists.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If DrawCs IsNot Nothing Then DrawCs.Close()
            End Try
        End If


    End Sub

End Class
