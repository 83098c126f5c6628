' Event handlers that let the user pick a secondary workbook and sheet and list that sheet's
' header fields. Choosing a workbook in Cbo_MultipleWb records its name, opens it from xDirect,
' fills Chlb_SecFile with its sheet names and closes it again. Choosing a sheet in Chlb_SecFile
' lists its row-1 headers from the application's active workbook. Choosing in Cbo_SecFile reads
' headers both from the live worksheet and through an ACE OLE DB connection to the file path in s,
' then enables Btn_Eql. Option Compare Text makes the String equality tests below
' case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb

Partial Public Class Frm_JoinFilesTest
    Inherits System.Windows.Forms.Form

    Private Sub Cbo_SecFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SecFile.SelectedIndexChanged
        Dim AryLstFld As New ArrayList
        Dim SheetName As String = Nothing

        SheetName = Cbo_SecFile.SelectedItem.ToString
        Dim n As Object
        Try
            ' n is Object, so the loop and the cell calls are late-bound. Empty header cells are
            ' skipped. Any error, such as an unknown sheet name, ends the loop silently and leaves
            ' AryLstFld partly filled.
            For n = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_SecFile.SelectedItem.ToString).UsedRange.Columns.Count
                If Globals.ThisAddIn.Application.Worksheets(Cbo_SecFile.SelectedItem.ToString).Cells(1, n).value IsNot Nothing Then
                    AryLstFld.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecFile.SelectedItem.ToString).Cells(1, n).value)
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            Dim AryLstOfSecSheetFldName As New ArrayList
            lst_SecFld.Items.Clear()

            Dim AccessConnection As New OleDbConnection
            Dim Ad_DT As New System.Data.DataTable
            Dim AdC_DT As New System.Data.DataTable
            ' HDR=YES makes the driver take the first row of each sheet as column names.
            AccessConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

            AccessConnection.Open()
            ' Passing no restrictions returns every table the driver exposes, each with its
            ' TABLE_TYPE, for the lookup below.
            Ad_DT = AccessConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            setabname = SheetName
            ' Sheet tables are named with a trailing "$", and names with spaces are quoted. For
            ' example, "Data" becomes "Data$" and "My Data" becomes "'My Data$'". The result
            ' restricts the column query to that table.
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$" & "'"
            Else
                setabname = setabname & "$"
            End If
            AdC_DT = AccessConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            ' For each column row, a linear search finds its table in Ad_DT. If nothing matches, i
            ' ends equal to Rows.Count, which the bounds test on the next If catches before the
            ' TABLE_TYPE check.
            For kl = 0 To AdC_DT.Rows.Count - 1
                Dim i As Integer
                For i = 0 To Ad_DT.Rows.Count - 1
                    If Ad_DT.Rows.Item(i).Item("TABLE_NAME").ToString = AdC_DT.Rows.Item(kl).Item("TABLE_NAME").ToString Then Exit For
                Next
                If i < Ad_DT.Rows.Count AndAlso Ad_DT.Rows.Item(i).Item("TABLE_TYPE").ToString = "TABLE" Then

                    ' Every Case branch adds the column name in the same way. The branches only
                    ' decide which DATA_TYPE values are kept; a column whose type is in no list is
                    ' not shown.
                    Select Case AdC_DT.Rows.Item(kl).Item("DATA_TYPE")
                        Case 130, 201, 129, 202
                            lst_SecFld.Items.Add(AdC_DT.Rows.Item(kl).Item("COLUMN_NAME").ToString)
                            AryLstOfSecSheetFldName.Add(AdC_DT.Rows.Item(kl).Item("COLUMN_NAME").ToString)
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            lst_SecFld.Items.Add(AdC_DT.Rows.Item(kl).Item("COLUMN_NAME").ToString)
                            AryLstOfSecSheetFldName.Add(AdC_DT.Rows.Item(kl).Item("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            lst_SecFld.Items.Add(AdC_DT.Rows.Item(kl).Item("COLUMN_NAME").ToString)
                            AryLstOfSecSheetFldName.Add(AdC_DT.Rows.Item(kl).Item("COLUMN_NAME").ToString)
                        Case 6
                            lst_SecFld.Items.Add(AdC_DT.Rows.Item(kl).Item("COLUMN_NAME").ToString)
                            AryLstOfSecSheetFldName.Add(AdC_DT.Rows.Item(kl).Item("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            AccessConnection.Close()
            ' Btn_Eql is enabled only when the schema reads above finish without an exception.
            Btn_Eql.Enabled = True

            Dim cdd As Integer
            ' When both methods find the same number of headers, the list shows the live cell
            ' values instead of the OLE DB column names. For example, three headers each way shows
            ' the three row-1 cell texts. Otherwise the OLE DB names stay.
            If AryLstOfSecSheetFldName.Count = AryLstFld.Count Then
                lst_SecFld.Items.Clear()
                For cdd = 0 To AryLstFld.Count - 1
                    lst_SecFld.Items.Add(AryLstFld(cdd).ToString)
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Rb_ActiveWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ActiveWorkbook.CheckedChanged
        Try
            ' Only the checked state is handled, so unchecking does not show these controls again.
            If Rb_ActiveWorkbook.Checked = True Then
                Cbo_MultipleWb.Visible = False
                Label2.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cbo_MultipleWb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_MultipleWb.SelectedIndexChanged
        Dim nn As Integer
        Dim WbOpened As Boolean = False
        Try
            ' Each selection appends the workbook only if it is not already listed.
            If Not AryLstWbName.Contains(Cbo_MultipleWb.SelectedItem.ToString) Then AryLstWbName.Add(Cbo_MultipleWb.SelectedItem.ToString)
            If Not Chlb_DisplayResult.Items.Contains(Cbo_MultipleWb.SelectedItem.ToString) Then Chlb_DisplayResult.Items.Add(Cbo_MultipleWb.SelectedItem.ToString)
        Catch ex As Exception
        End Try
        Try
            lst_SecFld.Items.Clear()
            Chlb_SecFile.Items.Clear()
            ActiveSheetName = Cbo_MultipleWb.SelectedItem.ToString
            ' The path is plain concatenation, so xDirect must end with a separator. Opening makes
            ' this the active workbook, which the sheet loop depends on. WbOpened is set only
            ' after Open returns, so the Catch closes only a workbook this handler opened.
            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
            WbOpened = True
            Globals.ThisAddIn.Application.ScreenUpdating = False

            For nn = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(nn).Name
                ' The sheet named AVSheet is skipped; the GoTo jumps to the label just before
                ' Next.
                If SheetName = AVSheet Then 'Audit Value sheet Not added in list box
                    GoTo SeNext1
                Else
                    Chlb_SecFile.Items.Add(SheetName)
                End If
SeNext1:
            Next

            ' Alerts are off so Close does not prompt to save, and they are restored straight
            ' after.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            ' The inner Try swallows any failure to close, so DisplayAlerts is still restored
            ' below.
            Try
                Globals.ThisAddIn.Application.DisplayAlerts = False
                If WbOpened Then Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
            Catch
            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
    End Sub

    Private Sub Chlb_SecFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Chlb_SecFile.SelectedIndexChanged
        Dim AryLstFld As New ArrayList
        Dim SheetName As String = Nothing
        lst_SecFld.Items.Clear()
        SheetName = Chlb_SecFile.SelectedItem.ToString
        Dim MNo As Object
        Try
            ' The unqualified Worksheets call resolves against the application's active workbook.
            For MNo = 1 To Globals.ThisAddIn.Application.Worksheets(Chlb_SecFile.SelectedItem.ToString).UsedRange.Columns.Count
                If Globals.ThisAddIn.Application.Worksheets(Chlb_SecFile.SelectedItem.ToString).Cells(1, MNo).value IsNot Nothing Then
                    lst_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Chlb_SecFile.SelectedItem.ToString).Cells(1, MNo).value)
                    ' SelectFld is only appended to here and is never cleared, so headers from
                    ' repeated selections accumulate.
                    SelectFld.Add(Globals.ThisAddIn.Application.Worksheets(Chlb_SecFile.SelectedItem.ToString).Cells(1, MNo).Value)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
