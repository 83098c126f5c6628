' For each sheet listed in cboAppendSecondaryFile, the form's code checks whether that sheet has
' the same column layout as GlobalVariable1.tabname. It reads the sheet's row-1 headers through
' the Excel add-in and its column schema through an ACE OLE DB connection to the workbook in
' GlobalVariable1.s. Sheets whose sorted column names equal the entries of lstRelationAppendFiles
' are added to ChkLB_AppendFiles, and their quoted table names are collected in AppendTBlList.
' Option Compare Text makes the string "=" tests below case-insensitive, so "Amount" and "AMOUNT"
' count as the same field.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_LinkAnalysis_SelectFiles
    Inherits System.Windows.Forms.Form

#Region "Find Appending Tables which have applied sheet structure"
    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox()
        ' AppendTBlList is rebuilt from scratch on every call, so it only holds sheets found in
        ' this pass.
        AppendTBlList.Clear()
        Try

            For i As Integer = 0 To cboAppendSecondaryFile.Items.Count - 1

                Dim Lrow As Object
                ' SecFileFldOrder keeps the headers in sheet order; the lists compared later are
                ' sorted, so this list is what lstSelFlds finally shows.
                SecFileFldOrder.Clear()
                Dim myconn3 As OleDbConnection = Nothing

                Try
                    If Svr_sCAAT_Active = False Then
                        ' The upper bound is the last used column index. For example, a used range
                        ' of C1:E10 gives 3 + 3 - 1 = 5, so columns 1 to 5 of row 1 are read, and
                        ' empty header cells are skipped.
                        For Lrow = 1 To Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(i).ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(i).ToString).UsedRange.Columns.Count - 1
                            If Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(i).ToString).Cells(1, Lrow).value IsNot Nothing Then
                                SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(i).ToString).Cells(1, Lrow).value)
                            End If
                        Next
                    End If
                    lstSelFlds.Items.Clear()
                    PriLst.Clear()
                    Seclst.Clear()

                    If Server_Connection.Svr_sCAAT_Active = False Then
                        myconn3 = New OleDbConnection
                        Dim prischema As DataTable = New DataTable
                        Dim Sec_pritablecul As DataTable = New DataTable
                        Dim Sec_appendtablecul As DataTable = New DataTable
                        ' HDR=YES makes the provider take row 1 as column names, so the schema
                        ' columns line up with the headers read above.
                        myconn3 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        myconn3.Open()
                        ' The table list is kept so that each column row can be checked against a
                        ' real worksheet table (TABLE_TYPE = 'TABLE').
                        prischema = myconn3.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
                        GlobalVariable1.setabname = cboAppendSecondaryFile.Items(i).ToString

                        ' Builds the sheet's OLE DB table name: "Data" becomes Data$, while names
                        ' with a space, a leading digit or symbol, or punctuation are wrapped in
                        ' quotes, e.g. "Sales 2020" becomes 'Sales 2020$'.
                        If GlobalVariable1.setabname.Contains(" ") Then
                            GlobalVariable1.setabname = "'" + GlobalVariable1.setabname + "$" + "'"
                        ElseIf GlobalVariable1.setabname.StartsWith("0") Or GlobalVariable1.setabname.StartsWith("1") Or GlobalVariable1.setabname.StartsWith("2") Or GlobalVariable1.setabname.StartsWith("3") Or GlobalVariable1.setabname.StartsWith("4") Or GlobalVariable1.setabname.StartsWith("5") Or GlobalVariable1.setabname.StartsWith("6") Or GlobalVariable1.setabname.StartsWith("7") Or GlobalVariable1.setabname.StartsWith("8") Or GlobalVariable1.setabname.StartsWith("9") Then
                            GlobalVariable1.setabname = "'" + GlobalVariable1.setabname + "$" + "'"
                        ElseIf GlobalVariable1.setabname.StartsWith("@") Or GlobalVariable1.setabname.StartsWith("!") Or GlobalVariable1.setabname.StartsWith("#") Or GlobalVariable1.setabname.StartsWith("$") Or GlobalVariable1.setabname.StartsWith("%") Or GlobalVariable1.setabname.StartsWith("^") Or GlobalVariable1.setabname.StartsWith("&") Or GlobalVariable1.setabname.StartsWith("*") Or GlobalVariable1.setabname.StartsWith("`") Then
                            GlobalVariable1.setabname = "'" + GlobalVariable1.setabname + "$" + "'"
                        ElseIf GlobalVariable1.setabname.Contains("-") Or GlobalVariable1.setabname.Contains(".") Or GlobalVariable1.setabname.Contains(",") Or GlobalVariable1.setabname.Contains("@") Or GlobalVariable1.setabname.Contains("!") Or GlobalVariable1.setabname.Contains("#") Or GlobalVariable1.setabname.Contains("$") Or GlobalVariable1.setabname.Contains("%") Or GlobalVariable1.setabname.Contains("^") Or GlobalVariable1.setabname.Contains("&") Or GlobalVariable1.setabname.Contains("*") Or GlobalVariable1.setabname.Contains("`") Then
                            GlobalVariable1.setabname = "'" + GlobalVariable1.setabname + "$" + "'"
                        Else
                            GlobalVariable1.setabname = GlobalVariable1.setabname + "$"
                        End If

                        ' Columns of the candidate sheet; the next call reads the columns of
                        ' GlobalVariable1.tabname, the table being appended to.
                        Sec_pritablecul = myconn3.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.setabname, Nothing})
                        Dim seccount As Integer = Sec_pritablecul.Rows.Count

                        Sec_appendtablecul = myconn3.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.tabname, Nothing})
                        Dim Appendtablecount As Integer = Sec_appendtablecul.Rows.Count

                        ' Equal column counts are only a first filter; the names are compared
                        ' after sorting.
                        If Appendtablecount = seccount Then
                            For x As Integer = 0 To lstRelationAppendFiles.Items.Count - 1
                                PriLst.Add(lstRelationAppendFiles.Items(x))
                            Next
                            ' Single quotes in the table name are doubled so the DataTable.Select
                            ' filter string stays valid.
                            For y As Integer = 0 To Sec_pritablecul.Rows.Count - 1
                                If prischema.Select("TABLE_NAME = '" & Sec_pritablecul.Rows(y)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                                    ' The listed DATA_TYPE codes decide which columns enter
                                    ' Seclst; a column with any other code is left out, which
                                    ' makes Seclst shorter than the schema.
                                    If Sec_pritablecul.Rows(y)("DATA_TYPE") = 130 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 201 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 129 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 202 Then
                                        Seclst.Add(Sec_pritablecul.Rows(y)("COLUMN_NAME").ToString)
                                    ElseIf Sec_pritablecul.Rows(y)("DATA_TYPE") = 3 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 4 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 2 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 14 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 5 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 131 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 16 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 21 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 19 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 18 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 17 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 20 Then
                                        Seclst.Add(Sec_pritablecul.Rows(y)("COLUMN_NAME").ToString)
                                    ElseIf Sec_pritablecul.Rows(y)("DATA_TYPE") = 7 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 133 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 135 Or Sec_pritablecul.Rows(y)("DATA_TYPE") = 131 Then
                                        Seclst.Add(Sec_pritablecul.Rows(y)("COLUMN_NAME").ToString)
                                    ElseIf Sec_pritablecul.Rows(y)("DATA_TYPE") = 6 Then
                                        Seclst.Add(Sec_pritablecul.Rows(y)("COLUMN_NAME").ToString)
                                        ' Columns with type code 6 are also recorded in
                                        ' GlobalVariable1.AppField, which is not cleared here, so
                                        ' it grows across sheets and calls.
                                        GlobalVariable1.AppField.Add(Sec_pritablecul.Rows(y)("COLUMN_NAME").ToString)
                                    End If

                                End If
                            Next
                            ' Both lists are sorted so that the comparison by position ignores
                            ' column order. For example, PriLst {B,A,C} and Seclst {C,A,B} both
                            ' become {A,B,C}.
                            PriLst.Sort()
                            Seclst.Sort()
                            For x As Integer = 0 To PriLst.Count - 1
                                If PriLst(x) = Seclst(x) Then
                                    ' Since PriLst is sorted, this holds at the last index once
                                    ' every earlier pair has matched. Only then is lstSelFlds
                                    ' filled with the matched names.
                                    If PriLst(x) = PriLst(PriLst.Count - 1) And PriLst(PriLst.Count - 1) = Seclst(Seclst.Count - 1) Then
                                        lstSelFlds.Items.Clear()
                                        For y As Integer = 0 To Seclst.Count - 1
                                            lstSelFlds.Items.Add(Seclst(y))
                                        Next
                                    End If
                                Else
                                    ' On the first mismatch the inner Try is left: the Finally
                                    ' block closes the connection, and the sheet is neither listed
                                    ' in ChkLB_AppendFiles nor added to AppendTBlList.
                                    Exit Try
                                End If
                            Next
                            ' The counts are equal only if the full match above filled lstSelFlds,
                            ' so the sheet is accepted. Its headers then replace the sorted names
                            ' and are shown in their original order.
                            If lstSelFlds.Items.Count = PriLst.Count Then
                                ChkLB_AppendFiles.Items.Add(cboAppendSecondaryFile.Items(i).ToString)
                                lstSelFlds.Items.Clear()
                                For q As Integer = 0 To SecFileFldOrder.Count - 1
                                    lstSelFlds.Items.Add(SecFileFldOrder(q).ToString)
                                Next
                            End If
                            ' AppendTBlList is cleared at the start, so this message appears only
                            ' when the same sheet name occurs twice in cboAppendSecondaryFile.
                            If AppendTBlList.Contains(GlobalVariable1.setabname) = True Then
                                MessageBox.Show("Selected file has already been selected", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                AppendTBlList.Add(GlobalVariable1.setabname)
                            End If

                            myconn3.Close()
                        End If

                    End If

                Catch ex As Exception

                Finally
                    ' The connection is closed here whether the sheet matched, was skipped by Exit
                    ' Try, or raised an error. Errors are caught without a message, and the loop
                    ' moves on to the next sheet.
                    If myconn3 IsNot Nothing Then
                        myconn3.Close()
                    End If
                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region
#Region "761: Prepare Declarations to be used in the code"
#End Region
End Class
