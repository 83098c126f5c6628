Imports System.Data.OleDb
Public Class FrmTagSelectionSheet
    ''' <summary>
    ''' Gathers the active workbook's state into shared fields, fills ListSheet with every other
    ''' sheet name, and fixes tabname, the bracketed source name that both click handlers query
    ''' against.
    ''' </summary>
    Private Sub FrmTagSelectionSheet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Copy Tag"
        Try
            Stylize(Me)
            Dim ObjOleDBConn = New OleDbConnection()
            Dim objSchemaTbl = New DataTable()
            objExcel = Globals.ThisAddIn.Application
            Dim strx As String = ""

            ' The workbook's full path becomes the OLE DB data source, so the queries read the
            ' file as it is stored on disk at s.
            s = objExcel.ActiveWorkbook.FullName
            objWorkBook = objExcel.ActiveWorkbook
            AVSheet = objExcel.ActiveSheet.Name
            AVSIndex = objExcel.ActiveSheet.index

            Dim objReader = New DataTable()
            ' HDR=YES makes the first row of each sheet the column names, which is why the later
            ' queries can refer to a column called tag.
            ObjOleDBConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            ObjOleDBConn.Open()
            ' The restriction array holds only Nothing entries, so no table is filtered out and
            ' every sheet or range the provider reports is returned.
            objSchemaTbl = ObjOleDBConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
            ObjOleDBConn.Close()
            ObjOleDBConn.Dispose()

            For i As Integer = 0 To objSchemaTbl.Rows.Count - 1 Step 1
                ' Schema names end in "$", for example "Data$", which is stripped so the list
                ' shows plain names.
                ListSheet.Items.Add(objSchemaTbl.Rows(i)("TABLE_NAME").ToString().Replace("$", ""))
            Next
            ' A sheet name with a space must be quoted: "Sheet1" gives "Sheet1$", while "My Sheet"
            ' gives "'My Sheet$'".
            If Not AVSheet.Contains(" ") Then
                tabname = AVSheet & "$"
            Else
                tabname = "'" & AVSheet & "$'"
            End If
            ' Removing the active sheet's own name leaves only other sheets as copy targets.
            ListSheet.Items.Remove(tabname.Replace("$", ""))

        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Appends the source sheet's rows whose tag is "+" below the used range of the sheet chosen in
    ''' ListSheet.
    ''' </summary>
    Private Sub CopyOkay_Click(sender As Object, e As EventArgs) Handles CopyOkay.Click
        Dim usheet As String = ListSheet.SelectedItem
        ' With nothing selected the handler returns and nothing is copied.
        If usheet Is Nothing Then Exit Sub
        ' Quotes and "$" are stripped to turn the list entry back into a name Worksheets()
        ' accepts.
        usheet = usheet.Replace("'", "")
        usheet = usheet.Replace("$", "")
        Dispose()
        Application.DoEvents()
        Dim str1 As String = "select * FROM [" & tabname & "] where tag='+' "
        Dim rec1 = GetContentFromDB123(s, str1)
        Globals.ThisAddIn.Application.Worksheets(usheet).activate()
        ' The row count of the used range sets the paste point; with 10 used rows the data starts
        ' at row 11.
        Dim results3 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        ' The major version is the text before the first dot, so "16.0" gives 16 and passes, while
        ' "8.0" gives 8 and skips the paste.
        If (Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", CompareMethod.Text) - 1)) > 8) Then
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells(results3 + 1, 1).CopyFromRecordset(rec1)
            Catch ex As Exception
                MessageBox.Show("The file is in Read-only format, click OK to save the file with a different name and then perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
    End Sub
    ''' <summary>
    ''' Splits the source sheet into two new sheets, untagged rows first and "+" rows second, each
    ''' with a header row built from the field names.
    ''' </summary>
    Private Sub MoveOkay_Click(sender As Object, e As EventArgs) Handles MoveOkay.Click
        Try
            Dim usheet As Object
            usheet = ListSheet.SelectedItem
            ' The last character of the selected entry is cut before quotes and "$" are removed.
            usheet = usheet.substring(0, usheet.length - 1)
            usheet = usheet.Replace("'", "")
            usheet = usheet.Replace("$", "")
            Application.DoEvents()

            Dim str1 As String = "select * FROM [" & tabname & "] where tag='+' "
            Dim rec1 = GetContentFromDB123(s, str1)
            Dim obj As String = "Select * from [" & tabname & "] where tag Is Null"
            Dim PWReader1 As Object = GetContentFromDB123(s, obj)
            ' A recordset with both BOF and EOF set has no rows, so no sheet is added for it.
            If PWReader1.BOF And PWReader1.EOF Then
                MessageBox.Show("No Records meet the Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim UnTag As Object
                ' Worksheets.Add activates the new sheet, so every ActiveSheet call that follows
                ' writes to it.
                UnTag = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim strNewName As String = ListOfSheetNames("UnTagedRow")
                Try
                    ' The empty Catch means a failed rename leaves Excel's default name in place.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = strNewName
                Catch
                End Try

                Dim FieldC = PWReader1.Fields.Count()
                For counter As Object = 1 To FieldC Step 1
                    ' Field names fill row 1, which is why the records are pasted from row 2.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, counter).Value = PWReader1.Fields(counter - 1).Name
                Next
                If (Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", CompareMethod.Text) - 1)) > 8) Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(PWReader1)
                    Catch ex As Exception
                        MessageBox.Show("The file is in Read-only format, click OK to save the file with a different name and then perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                End If
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            End If
            If rec1.BOF And rec1.EOF Then
                MessageBox.Show("No Records meet the Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim Tlevel As Object
                ' Anchoring on the active sheet places the tagged sheet right after the untagged
                ' one when that sheet was created, and otherwise after the source sheet.
                Tlevel = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                Dim nwName As String = ListOfSheetNames("TagedRow")
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = nwName
                Catch
                End Try

                Dim FieldC1 = PWReader1.Fields.Count()
                For counter As Object = 1 To FieldC1 Step 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, counter).Value = rec1.Fields(counter - 1).Name
                Next
                If (Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", CompareMethod.Text) - 1)) > 8) Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(rec1)
                    Catch ex As Exception
                        MessageBox.Show("The file is in Read-only format, click OK to save the file with a different name and then perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                End If
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            End If
            ' The form closes and the cursor is reset on both the success path and the error path.
            Close()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Catch ex As Exception
            Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without copying or moving anything, then forces a garbage collection.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
        GC.Collect()
    End Sub
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CopyTag.html")
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog returns.
        Using objQuick As New Frm_TipOftheDay
            objQuick.ShowDialog()
        End Using
    End Sub
End Class
