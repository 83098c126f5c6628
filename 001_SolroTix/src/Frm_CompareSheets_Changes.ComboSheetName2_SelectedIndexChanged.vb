' When the second sheet is chosen, this handler rebuilds the display-field checklist for that
' sheet. It reads the first-row headers through the Excel object model and the typed column names
' through an OLE DB schema query on the workbook file. It then copies whichever list it picks into
' the shared Sec_SelFieldOrder and the checklist. SelWBFilePath must already name the workbook
' file. With Option Compare Text, the string equality test below ignores case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_CompareSheets_Changes
    Inherits System.Windows.Forms.Form

    Private Sub ComboSheetName2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboSheetName2.SelectedIndexChanged
        Try
            Clb_DisplayFields.Items.Clear()

            ' Only runs when Svr_sCAAT_Active is False; otherwise the checklist is just left
            ' empty.
            If Svr_sCAAT_Active = False Then

                '' for source (Sheet1)
                Sec_SelFieldOrder = New ArrayList
                Dim oSheetColumns2 As New ArrayList
                Dim oSheetColumnCount2
                Dim imrow2

                Try
                    ' Any failure here is swallowed, leaving oSheetColumns2 partly filled or
                    ' empty, which then forces the schema list to be used.
                    oSheetColumnCount2 = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.Text).Worksheets(ComboSheetName2.SelectedItem.ToString).UsedRange.Columns.Count

                    For imrow2 = 1 To oSheetColumnCount2 Step 1
                        ' Blank header cells are skipped, so oSheetColumns2 holds only the
                        ' non-empty first-row values, in left-to-right order.
                        If Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.Text).Worksheets(ComboSheetName2.SelectedItem.ToString).Cells(1, imrow2).value IsNot Nothing Then oSheetColumns2.Add(Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.Text).Worksheets(ComboSheetName2.SelectedItem.ToString).Cells(1, imrow2).value)
                    Next
                Catch ex As Exception

                End Try

                Dim SelConn = New OleDbConnection
                Try
                    '' source sheet
                    Dim SecFields As New ArrayList
                    Dim SelDT As New DataTable
                    Dim SelColDT As New DataTable

                    ' HDR=YES makes the OLE DB provider treat the first row as column names, so
                    ' the schema names match the header cells.
                    SelConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    SelConn.Open()
                    SelDT = SelConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                    setabname = ComboSheetName2.SelectedItem

                    ' Provider table names end in "$", and names with spaces are quoted: "Sales
                    ' Data" becomes 'Sales Data$', while "Sheet1" becomes Sheet1$.
                    If setabname.Contains(" ") = True Then
                        Dim stname As String = setabname
                        setabname = "'" + stname + "$'"
                    Else
                        Dim stname As String = setabname
                        setabname = stname + "$"
                    End If
                    SelColDT = SelConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

                    For imrow3 = 0 To SelColDT.Rows.Count - 1 Step 1
                        If SelDT.Rows(0)("TABLE_TYPE").ToString = "TABLE" Then
                            ' Only text, numeric, date and currency columns are kept; columns of
                            ' any other reported type are dropped from SecFields.
                            Select Case SelColDT.Rows(imrow3)("DATA_TYPE")
                                Case OleDbType.WChar, OleDbType.LongVarChar, OleDbType.Char, OleDbType.VarWChar
                                    SecFields.Add(SelColDT.Rows(imrow3)("COLUMN_NAME").ToString)
                                Case OleDbType.Integer, OleDbType.Single, OleDbType.SmallInt, OleDbType.Decimal, OleDbType.Double, OleDbType.Numeric, OleDbType.TinyInt, OleDbType.UnsignedBigInt, OleDbType.UnsignedInt, OleDbType.UnsignedSmallInt, OleDbType.UnsignedTinyInt, OleDbType.BigInt
                                    SecFields.Add(SelColDT.Rows(imrow3)("COLUMN_NAME").ToString)
                                Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp, OleDbType.Numeric
                                    SecFields.Add(SelColDT.Rows(imrow3)("COLUMN_NAME").ToString)
                                Case OleDbType.Currency
                                    SecFields.Add(SelColDT.Rows(imrow3)("COLUMN_NAME").ToString)
                            End Select
                        End If
                    Next
                    SelConn.Close()

                    ' If both lists have the same count, the Excel header order wins. For example,
                    ' 5 headers and 5 schema columns gives the 5 header values, while 5 headers
                    ' against 4 schema columns gives the 4 schema names instead.
                    If SecFields.Count = oSheetColumns2.Count Then
                        For i = 0 To oSheetColumns2.Count - 1
                            Sec_SelFieldOrder.Add(oSheetColumns2(i).ToString)
                            Clb_DisplayFields.Items.Add(oSheetColumns2(i).ToString)
                        Next
                    Else
                        For i = 0 To SecFields.Count - 1
                            Sec_SelFieldOrder.Add(SecFields(i).ToString)
                            Clb_DisplayFields.Items.Add(SecFields(i).ToString)
                        Next
                    End If
                    SelectAll(Clb_DisplayFields)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                Finally
                    ' Runs even when opening or reading the schema fails; calling Close again on
                    ' an already closed OleDbConnection does not throw.
                    SelConn.Close()
                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub


    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Shows the tip form modally; Using disposes it once the dialog closes.
        Using Frm_TipOftheDay = New Frm_TipOftheDay()
            Frm_TipOftheDay.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Each key press collapses the drop-down list.
    ''' </summary>
    Private Sub ComboSheetName2_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboSheetName2.KeyDown
        '' to disable combo box text input through keyboard
        ComboSheetName2.DroppedDown = False
    End Sub

End Class
