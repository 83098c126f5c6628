' Checks each sheet listed in cboAppendSecondaryFile against the primary table and adds the sheets
' whose column names match to ChkLB_AppendFiles. For each sheet it first reads the row-1 headers
' from the open workbook into SecFileFldOrder. It then opens an ACE OLE DB connection, reads the
' sheet's column schema, and compares the column count and the sorted names with the names in
' lstRelationAppendFiles. Option Compare Text makes those name comparisons ignore case. PriLst,
' Seclst, lstSelFlds and SecFileFldOrder are reset for every sheet, but AppendTBlList is reset
' only once per call.
Option Compare Text

Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox()
        Dim i As Integer
        Dim j As Integer
        Dim k As Object
        ' Cleared once per call, so the duplicate check below only sees table names added during
        ' this scan.
        AppendTBlList.Clear()
        Try
            For i = 0 To cboAppendSecondaryFile.Items.Count - 1
                SecFileFldOrder.Clear()
                Dim cn As New OleDb.OleDbConnection()
                Try
                    ' The last used column is the first used column plus the column count minus
                    ' one. For example, a UsedRange that starts at column 2 and spans 4 columns
                    ' gives 5, so headers in columns 1 to 5 are read.
                    Dim RowCont As Object = Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(i).ToString()).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(i).ToString()).UsedRange.Columns.Count - 1
                    Dim oRange As Object
                    For k = 1 To RowCont
                        oRange = Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(i).ToString()).Cells(1, k)
                        ' Blank header cells are skipped, so SecFileFldOrder holds only non-empty
                        ' headers in left-to-right sheet order.
                        If Not oRange.value Is Nothing Then
                            SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(i).ToString()).Cells(1, k).value)
                        End If
                    Next k
                    lstSelFlds.Items.Clear()
                    PriLst.Clear()
                    Seclst.Clear()
                    Dim sc As New DataTable
                    Dim PriFldInfo As New DataTable
                    Dim SecFldInfo As New DataTable

                    cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    cn.Open()
                    sc = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                    ' OLE DB names a sheet with a trailing dollar sign. Names that contain a
                    ' space, start with a digit or listed symbol, or contain listed punctuation
                    ' are also wrapped in single quotes, so Data becomes Data$ and Sales Q1
                    ' becomes 'Sales Q1$'.
                    setabname = cboAppendSecondaryFile.Items(i).ToString()
                    If setabname.Contains(" ") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
                        setabname = "'" & setabname & "$'"
                    Else
                        setabname = setabname & "$"
                    End If

                    ' These are the column schema rows for this sheet. Their count must equal the
                    ' primary table's count before any names are compared.
                    SecFldInfo = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                    Dim FieldCount As Integer = SecFldInfo.Rows.Count

                    PriFldInfo = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
                    Dim PriFieldCount As Integer = PriFldInfo.Rows.Count
                    If PriFieldCount = FieldCount Then

                        ' The primary column names come from lstRelationAppendFiles; PriFldInfo is
                        ' used only for its row count.
                        For a As Integer = 0 To lstRelationAppendFiles.Items.Count - 1
                            PriLst.Add(lstRelationAppendFiles.Items(a))
                        Next

                        For b As Integer = 0 To SecFldInfo.Rows.Count - 1
                            ' A column counts only if its table appears in the Tables schema with
                            ' TABLE_TYPE TABLE. Single quotes in the name are doubled for the
                            ' Select filter expression.
                            If sc.Select("TABLE_NAME = '" & SecFldInfo.Rows(b)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                                Dim fieldtype = SecFldInfo.Rows(b)("DATA_TYPE")

                                ' Each listed group of DATA_TYPE values adds the column name to
                                ' Seclst; columns of any other type are left out.
                                If (fieldtype = 130 OrElse fieldtype = 201 OrElse fieldtype = 129) OrElse fieldtype = 202 Then
                                    Seclst.Add(SecFldInfo.Rows(b)("COLUMN_NAME").ToString)
                                ElseIf (fieldtype = 3 OrElse fieldtype = 4 OrElse fieldtype = 2 OrElse fieldtype = 14 OrElse fieldtype = 5 OrElse fieldtype = 131 OrElse fieldtype = 16 OrElse fieldtype = 21 OrElse fieldtype = 19 OrElse fieldtype = 18 OrElse fieldtype = 17) OrElse fieldtype = 20 Then
                                    Seclst.Add(SecFldInfo.Rows(b)("COLUMN_NAME").ToString)
                                ElseIf (fieldtype = 7 OrElse fieldtype = 133 OrElse fieldtype = 135) OrElse fieldtype = 131 Then
                                    Seclst.Add(SecFldInfo.Rows(b)("COLUMN_NAME").ToString)
                                ElseIf fieldtype = 6 Then
                                    Seclst.Add(SecFldInfo.Rows(b)("COLUMN_NAME").ToString)
                                    ' Columns of type 6 are recorded in AppField as well as in
                                    ' Seclst.
                                    AppField.Add(SecFldInfo.Rows(b)("COLUMN_NAME").ToString)

                                End If
                            End If
                        Next
                        ' Both lists are sorted so that columns are paired by name, whatever their
                        ' order in either source.
                        PriLst.Sort()
                        Seclst.Sort()

                        For a As Integer = 0 To PriLst.Count - 1

                            ' A mismatch at any position jumps to jum, so the sheet is neither
                            ' listed nor recorded. lstSelFlds is filled from Seclst only when the
                            ' loop reaches the last primary name and the two lists end with the
                            ' same name.
                            If PriLst(a) = Seclst(a) Then
                                If PriLst(a) = PriLst(PriLst.Count - 1) And PriLst(PriLst.Count - 1) = Seclst(Seclst.Count - 1) Then
                                    lstSelFlds.Items.Clear()

                                    For b As Integer = 0 To Seclst.Count - 1
                                        lstSelFlds.Items.Add(Seclst(b))
                                    Next
                                End If
                            Else
                                GoTo jum
                            End If
                        Next

                        ' Equal counts mean every name matched. The sheet is then offered in the
                        ' checked list, and lstSelFlds is reloaded with the headers in sheet order
                        ' instead of sorted order.
                        If lstSelFlds.Items.Count = PriLst.Count Then
                            ChkLB_AppendFiles.Items.Add(cboAppendSecondaryFile.Items(i).ToString())
                            lstSelFlds.Items.Clear()

                            For f As Integer = 0 To SecFileFldOrder.Count - 1
                                lstSelFlds.Items.Add(SecFileFldOrder(f).ToString())
                            Next
                        End If

                        ' Each quoted table name is kept only once; a repeat shows a message and
                        ' is not added again.
                        If AppendTBlList.Contains(setabname) Then
                            MessageBox.Show("Selected file has already been selected", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            AppendTBlList.Add(setabname)
                        End If
                    End If
' Target of the mismatch jump; the connection is closed here and again in Finally.
jum:
                    cn.Close()
                Catch ex As Exception

                Finally
                    cn.Close()
                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
