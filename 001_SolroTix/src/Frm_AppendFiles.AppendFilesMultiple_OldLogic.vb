' Stacks a primary worksheet and a list of extra worksheets into one result, then shows and marks
' that result in Excel. One SQL string is built over OLE DB, with a UNION ALL part for each sheet,
' and each part tags its rows with the sheet's name. The rows fill a DataTable held in the shared
' cDs. After the Excel load, each sheet name listed in AryShtName is found in column A and shaded.
Imports Microsoft.Win32.TaskScheduler
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data
Imports System.Data.OleDb
Imports WINCER_GRD.GRDControls
Imports System.Collections
Imports WINCER_HtmlTextEditor.WIN_HtmlTextEditor
Imports Newtonsoft.Json
Imports Newtonsoft.Json.JsonConvert
Imports System.Runtime.InteropServices.Marshal
Imports System.Net.Http

Partial Public Class Frm_AppendFiles : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the SQL it ran, or an empty string when the query gives no rows. A query error is
    ''' not caught here: it propagates after the connection is closed.
    ''' </summary>
    Private Function AppendFilesMultiple_OldLogic() As String


        Dim strSQL As String = Nothing
        Dim WrkSheet As String = Nothing

        ' Example: tabname "'Sales$'" becomes "Sales$" for the FROM clause, and WrkSheet becomes
        ' "Sales" as the label.
        WrkSheet = tabname.TrimEnd("$"c)

        Try
            tabname = tabname.Replace("'", "")
            WrkSheet = WrkSheet.Replace("'", "")
            WrkSheet = WrkSheet.Replace("$", "")
        Catch ex As Exception

        End Try

        ' gReSecFld and gReActualcond are put into every part, so all parts share one column list
        ' and one condition, as UNION ALL needs.
        strSQL = "Select '" & WrkSheet & "' As WorkSheetName," & gReSecFld & " FROM [" & tabname & "] " & gReActualcond
        GFName = "AppendFiles"

        Dim OleDbConnection1 As New OleDbConnection
        ' gREeCAATDemo picks the source: a fixed database file, or the workbook at path s read
        ' with HDR=YES, so the first row gives the column names.
        If gREeCAATDemo = True Then
            OleDbConnection1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;" & "Jet OLEDB:Database Password=;")
        Else
            OleDbConnection1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        OleDbConnection1.Open()

        Dim ds As New DataSet
        Dim OleDbCommand1 As New OleDbCommand
        Dim dt As New System.Data.DataTable

        dt.Rows.Clear()
        dt.Columns.Clear()

        ' Every part ends with " Union All ". The TrimEnd chain below peels the last one off,
        ' character by character. With an empty list, only the first SELECT is left.
        strSQL = strSQL & " Union All "
        'Multiple Sheets in multiple files
        For i = 0 To Mul_AppendSecTblList.Count - 1
            WrkSheet = Nothing
            ' The label drops quotes and the trailing "$", so "'Q1$'" gives "Q1". The FROM clause
            ' still uses the entry unchanged.
            WrkSheet = Mul_AppendSecTblList(i).ToString().Replace("'", "").TrimEnd("$"c)
            strSQL = strSQL & "Select '" & WrkSheet & "' As WorkSheetName," & gReSecFld & " FROM [" & Mul_AppendSecTblList(i).ToString & "] " & gReActualcond & " Union All "
        Next
        strSQL = strSQL.TrimEnd(" "c)
        strSQL = strSQL.TrimEnd("l"c)
        strSQL = strSQL.TrimEnd("l"c)
        strSQL = strSQL.TrimEnd("A"c)
        strSQL = strSQL.TrimEnd(" "c)
        strSQL = strSQL.TrimEnd("n"c)
        strSQL = strSQL.TrimEnd("o"c)
        strSQL = strSQL.TrimEnd("i"c)
        strSQL = strSQL.TrimEnd("n"c)
        strSQL = strSQL.TrimEnd("U"c)
        strSQL = strSQL.TrimEnd(" "c)

        OleDbCommand1 = New OleDbCommand(strSQL, OleDbConnection1)
        Dim OleDbAdapter1 As New OleDbDataAdapter(OleDbCommand1)

        Try
            ' Finally closes the connection even when Fill throws.
            OleDbAdapter1.Fill(dt)
            OleDbCommand1.Cancel()
        Finally
            OleDbConnection1.Close()
        End Try

        Dim F_Nav As FrmNavigate = New FrmNavigate
        With F_Nav

            ' cDs is cleared first, so it only ever holds this result.
            cDs.Tables.Clear()
            cDs.Tables.Add(dt)
            If Not cDs.Tables(0).Rows.Count = 0 Then
                F_Nav.DataGridView1.DataSource = cDs.Tables(0)
            End If

            If F_Nav.DataGridView1.RowCount = 0 Then
                EndProgressBar()
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return ""
            End If

            ' The shading that follows works on column A of the active sheet, searching for each
            ' name as a partial, case-insensitive match.
            Load_to_Excel_Sheet()

            Try
                'Highlight All WorkSheet Name
                For Shtname As Integer = 0 To AryShtName.Count - 1

                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Columns("A:A").Select
                    Dim strWrkName As String = AryShtName(Shtname).ToString
                    With Globals.ThisAddIn.Application.Selection
                        ' When a name isn't found, Find returns Nothing and .Select throws. The
                        ' Catch below then ends the loop, and the remaining names stay unshaded.
                        .Find(What:=strWrkName,
                              After:=Globals.ThisAddIn.Application.ActiveCell,
                              LookIn:=Excel.XlFindLookIn.xlFormulas,
                              LookAt:=Excel.XlLookAt.xlPart,
                              SearchOrder:=Excel.XlSearchOrder.xlByRows,
                              SearchDirection:=Excel.XlSearchDirection.xlNext,
                              MatchCase:=False,
                              SearchFormat:=False).Select
                    End With
                    Dim fnd As Object = Globals.ThisAddIn.Application.Selection.Address
                    With Globals.ThisAddIn.Application.Selection.Interior
                        .Pattern = Excel.Constants.xlSolid
                        .PatternColorIndex = Excel.Constants.xlAutomatic
                        .ThemeColor = Excel.XlThemeColor.xlThemeColorAccent1
                        .TintAndShade = 0.399975585192419
                        .PatternTintAndShade = 0
                    End With
                Next

                'Next we set the selection to the top left cell
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception

            End Try
            ' The returned text is the SQL with the trailing union trimmed off.
            Return strSQL

        End With
    End Function

End Class
