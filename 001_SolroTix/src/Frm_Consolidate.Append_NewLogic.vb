' Builds one Jet/ACE SQL query that stacks a primary sheet or table with a list of secondary ones
' through UNION ALL, tagging each row with its source name in a WorkSheetName column. The query
' runs against either the demo Access database or the workbook at GlobalVariable1.s, and its
' result replaces the only table in GlobalVariable1.cDs. ForAppend_Load_to_Excel_Sheet then writes
' the result out, and matching source names in column A of the active sheet get a tinted fill.
' Both append functions return the SQL text, or an empty string when nothing matched. EmpRow
' deletes blank rows from the active sheet and saves the workbook.
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections

Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends every table in GlobalVariable1.AppendSecTblList to GlobalVariable1.tabname, using
    ''' the shared field list gReSecFld and condition gReActualcond for every SELECT. The sheet
    ''' names in AryShtName are then highlighted in column A.
    ''' </summary>
    Private Function AppendFiles_NewLogic() As String
        Dim ssql$
        Dim TempVar4 As String = Nothing
        ' The label keeps the name without its trailing "$". The FROM clause keeps the "$", which
        ' the Excel provider needs to address a worksheet.
        TempVar4 = GlobalVariable1.tabname.TrimEnd("$")
        Try
            ' Quotes are stripped entirely from the primary name, while secondary names below have
            ' quotes doubled so they stay valid inside the SQL string literal.
            GlobalVariable1.tabname = Replace(GlobalVariable1.tabname, "'", "")
            TempVar4 = Replace(TempVar4, "'", "")
            TempVar4 = Replace(TempVar4, "$", "")
        Catch ex As Exception
        End Try
        ssql = "Select '" & TempVar4 & "' As WorkSheetName," & GlobalVariable1.gReSecFld & " FROM [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & ""
        GlobalVariable1.GFName = "AppendFiles"
        Dim cnn As New OleDbConnection
        If GlobalVariable1.gREeCAATDemo = True Then
            cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            ' HDR=YES makes the first row of each sheet the column names, so gReSecFld must list
            ' header names.
            cnn = New OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
        End If
        cnn.Open()
        Dim oDs As New DataSet
        Dim oCmd As New OleDbCommand
        Dim dt As New DataTable
        dt.Rows.Clear()
        dt.Columns.Clear()
        ' Every SELECT, including the last, is followed by " Union All ". The trailing one is
        ' removed after the loop.
        ssql = ssql & " Union All "
        For l% = 0 To GlobalVariable1.AppendSecTblList.Count - 1
            TempVar4 = Nothing
            TempVar4 = GlobalVariable1.AppendSecTblList(l%).ToString.TrimEnd("$")
            TempVar4 = Replace(TempVar4, "'", "''")
            ssql = ssql & "Select '" & TempVar4 & "' As WorkSheetName," & GlobalVariable1.gReSecFld & " FROM [" & GlobalVariable1.AppendSecTblList(l%).ToString & "] " & GlobalVariable1.gReActualcond & " Union All "
        Next l%
        ' Peels off the final " Union All " one character class at a time. For "...x Union All ",
        ' trimming " " leaves "...x Union All", then "l" removes both l's at once, which is why
        ' the second "l" trim finds nothing. Then "A", " ", "n", "o", "i", "n" and "U" reduce it
        ' to "...x ", and the last " " trim leaves "...x". With an empty list, only the primary
        ' SELECT remains.
        ssql = ssql.TrimEnd(" ")
        ssql = ssql.TrimEnd("l")
        ssql = ssql.TrimEnd("l")
        ssql = ssql.TrimEnd("A")
        ssql = ssql.TrimEnd(" ")
        ssql = ssql.TrimEnd("n")
        ssql = ssql.TrimEnd("o")
        ssql = ssql.TrimEnd("i")
        ssql = ssql.TrimEnd("n")
        ssql = ssql.TrimEnd("U")
        ssql = ssql.TrimEnd(" ")

        oCmd = New OleDbCommand(ssql, cnn)
        Dim adp As New OleDbDataAdapter(oCmd)
        ' Finally closes the connection even if Fill throws; the exception still reaches the
        ' caller.
        Try
            adp.Fill(dt)
            oCmd.Cancel()
        Finally
            cnn.Close()
        End Try
        Dim oForm As New FrmNavigate
        With oForm
            ' cDs is shared state: its previous tables are discarded so Tables(0) is always this
            ' result.
            GlobalVariable1.cDs.Tables.Clear()
            GlobalVariable1.cDs.Tables.Add(dt)
            ' The grid is bound only when rows came back. Its row count then decides between the
            ' "No Records Found" path, which returns an empty string, and the export path.
            If GlobalVariable1.cDs.Tables(0).Rows.Count <> 0 Then
                oForm.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
            End If
            If oForm.DataGridView1.RowCount = 0 Then
                EndProgressBar()
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return String.Empty
            Else
                ForAppend_Load_to_Excel_Sheet()
                Try
                    ' For each name, column A is selected and Find runs with a partial,
                    ' case-insensitive match starting after the active cell. The found cell
                    ' becomes the selection and gets an Accent1 theme fill lightened by about 40
                    ' percent.
                    For d = 0 To AryShtName.Count - 1
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.Columns("A:A").Select
                        Dim toBeFind As String = AryShtName(d).ToString
                        Dim strAddress
                        Globals.ThisAddIn.Application.Selection.Find(What:=toBeFind, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                        strAddress = Globals.ThisAddIn.Application.Selection.Address
                        With Globals.ThisAddIn.Application.Selection.Interior
                            .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
                            .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                            .ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent1
                            .TintAndShade = 0.399975585192419
                            .PatternTintAndShade = 0
                        End With
                    Next
                    ' Resets the selection to A1 after highlighting.
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                End Try
                Return ssql
            End If
        End With
    End Function

    ''' <summary>
    ''' Same query and export flow as AppendFiles_NewLogic, but the secondary tables come from
    ''' Mul_AppendSecTblList and the names to highlight come from Ary_Mul_AppendFile.
    ''' </summary>
    Private Function AppendFilesMultiple_NewLogic() As String
        Dim ssql$
        Dim TempVar4 As String = Nothing
        TempVar4 = GlobalVariable1.tabname.TrimEnd("$")
        Try
            GlobalVariable1.tabname = Replace(GlobalVariable1.tabname, "'", "")
            TempVar4 = Replace(TempVar4, "'", "")
            TempVar4 = Replace(TempVar4, "$", "")
        Catch ex As Exception
        End Try
        ssql = "Select '" & TempVar4 & "' As WorkSheetName," & GlobalVariable1.gReSecFld & " FROM [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & ""
        GlobalVariable1.GFName = "AppendFiles"
        Dim cnn As New OleDbConnection
        If GlobalVariable1.gREeCAATDemo = True Then
            cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            cnn = New OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
        End If
        cnn.Open()
        Dim oDs As New DataSet
        Dim oCmd As New OleDbCommand
        Dim dt As New DataTable
        dt.Rows.Clear()
        dt.Columns.Clear()
        ssql = ssql & " Union All "
        For l% = 0 To GlobalVariable1.Mul_AppendSecTblList.Count - 1
            TempVar4 = Nothing
            TempVar4 = GlobalVariable1.Mul_AppendSecTblList(l%).ToString.TrimEnd("$")
            TempVar4 = Replace(TempVar4, "'", "''")
            ssql = ssql & "Select '" & TempVar4 & "' As WorkSheetName," & GlobalVariable1.gReSecFld & " FROM [" & GlobalVariable1.Mul_AppendSecTblList(l%).ToString & "] " & GlobalVariable1.gReActualcond & " Union All "
        Next l%
        ssql = ssql.TrimEnd(" ")
        ssql = ssql.TrimEnd("l")
        ssql = ssql.TrimEnd("l")
        ssql = ssql.TrimEnd("A")
        ssql = ssql.TrimEnd(" ")
        ssql = ssql.TrimEnd("n")
        ssql = ssql.TrimEnd("o")
        ssql = ssql.TrimEnd("i")
        ssql = ssql.TrimEnd("n")
        ssql = ssql.TrimEnd("U")
        ssql = ssql.TrimEnd(" ")
        oCmd = New OleDbCommand(ssql, cnn)
        Dim adp As New OleDbDataAdapter(oCmd)
        Try
            adp.Fill(dt)
            oCmd.Cancel()
        Finally
            cnn.Close()
        End Try
        Dim oForm As New FrmNavigate
        With oForm
            GlobalVariable1.cDs.Tables.Clear()
            GlobalVariable1.cDs.Tables.Add(dt)
            If GlobalVariable1.cDs.Tables(0).Rows.Count <> 0 Then
                oForm.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
            End If
            If oForm.DataGridView1.RowCount = 0 Then
                EndProgressBar()
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return String.Empty
            Else
                ForAppend_Load_to_Excel_Sheet()
                Try
                    ' The primary sheet chosen in Cbo_MB_PriSht is added so that it is highlighted
                    ' along with the appended ones. The list is shared and is not cleared here, so
                    ' repeated calls accumulate entries, and a repeated name just refills its
                    ' cell.
                    GlobalVariable1.Ary_Mul_AppendFile.Add(Cbo_MB_PriSht.SelectedItem.ToString)
                    For d = 0 To GlobalVariable1.Ary_Mul_AppendFile.Count - 1
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.Columns("A:A").Select
                        Dim toBeFind As String
                        toBeFind = GlobalVariable1.Ary_Mul_AppendFile(d).ToString
                        Dim strAddress
                        Globals.ThisAddIn.Application.Selection.Find(What:=toBeFind, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                        strAddress = Globals.ThisAddIn.Application.Selection.Address
                        With Globals.ThisAddIn.Application.Selection.Interior
                            .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
                            .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                            .ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent1
                            .TintAndShade = 0.399975585192419
                            .PatternTintAndShade = 0
                        End With
                    Next
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                End Try
                Return ssql
            End If
        End With
    End Function


    ''' <summary>
    ''' Deletes every completely empty row in the used range of the active sheet, then saves the
    ''' workbook, with the progress bar shown throughout.
    ''' </summary>
    Private Sub EmpRow()
        Try
            StartPrB()
            Dim LastRow As Long
            ' The last used row is the first row of the used range plus its row count minus one.
            ' For example, a range starting at row 3 with 10 rows gives row 12.
            LastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            Dim value As Long
            ' Walks bottom-up so that deleting a row never shifts rows that are still to be
            ' checked.
            For value = LastRow To 1 Step -1
                ' CountA of zero means no cell in the row holds any value.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(value)) = 0 Then Globals.ThisAddIn.Application.ActiveSheet.rows(value).entirerow.delete
            Next
            ' Alerts are suppressed only around the save and then restored.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndPrb()
        Catch ex As Exception
            EndPrb()
        End Try
    End Sub

End Class
