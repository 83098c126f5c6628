' Checks each sheet listed in cboAppendSecondaryFile against the primary field list and adds the
' matching sheets to ChkLB_AppendFiles for appending. For each sheet it reads the row-1 headers
' through the Excel object model to keep their order on the sheet. It then opens the workbook at
' GlobalVariable1.s through OLE DB and reads the column schemas for that sheet and for
' GlobalVariable1.tabname. A sheet qualifies when the two column counts are equal and its sorted
' column names equal the sorted items of lstRelationAppendFiles. Option Compare Text makes these =
' comparisons ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form

    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox()

        Dim des As Integer
        Dim TCols_CountPrimary As Integer
        Dim TCols_Count_Secondary As Integer

        ' AppendTBlList is rebuilt on each call, so the duplicate check near the end only catches
        ' repeats within one pass.
        AppendTBlList.Clear()

        'based on secondary file selection, all the secondary file sheet names are listed in listbox, but fields not matching with primary will be ignored. It is needed to all sheets for available for appending.

        Try
            For i As Integer = 0 To cboAppendSecondaryFile.Items.Count - 1
                ' SecFileFldOrder and the lists below are reset for each sheet. Only
                ' ChkLB_AppendFiles, AppendTBlList and GlobalVariable1.AppField carry results from
                ' one sheet to the next.
                SecFileFldOrder.Clear()
                Dim secSheetName As String = cboAppendSecondaryFile.Items(i).ToString
                Dim st_Con As OleDbConnection = Nothing

                Try

                    Dim TCols_Used As Object = Globals.ThisAddIn.Application.Worksheets(secSheetName).UsedRange.Columns.Count
                    ' The upper bound is the last used column number, not the column count. If
                    ' UsedRange starts at column C with 4 columns, cells A1 through F1 are read.
                    ' Empty cells are skipped.
                    For s As Object = 1 To TCols_Used + Globals.ThisAddIn.Application.Worksheets(secSheetName).UsedRange.Column - 1
                        If Not Globals.ThisAddIn.Application.Worksheets(secSheetName).Cells(1, s).value Is Nothing Then
                            SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(secSheetName).Cells(1, s).value)
                        End If
                    Next
                    lstSelFlds.Items.Clear()

                    PriLst.Clear()
                    Seclst.Clear()
                    'Secondary file selection
                    st_Con = New OleDbConnection

                    Dim tblone As New DataTable
                    Dim seccolTable1 As New DataTable
                    Dim seccolTable_Secondary As New DataTable
                    ' HDR=YES makes OLE DB take row 1 as the column names, so the schema names
                    ' come from the same header row read above.
                    st_Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                    st_Con.Open()
                    tblone = st_Con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    ' OLE DB names a worksheet as its name plus $, quoted when the name has a
                    ' space, starts with a digit or one of the listed symbols, or contains the
                    ' listed punctuation. For example, Sales becomes Sales$ and My Data becomes
                    ' 'My Data$'.
                    GlobalVariable1.setabname = secSheetName
                    If GlobalVariable1.setabname.Contains(" ") Then
                        GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'"
                    ElseIf GlobalVariable1.setabname.StartsWith("0") Or GlobalVariable1.setabname.StartsWith("1") Or GlobalVariable1.setabname.StartsWith("2") Or GlobalVariable1.setabname.StartsWith("3") Or GlobalVariable1.setabname.StartsWith("4") Or GlobalVariable1.setabname.StartsWith("5") Or GlobalVariable1.setabname.StartsWith("6") Or GlobalVariable1.setabname.StartsWith("7") Or GlobalVariable1.setabname.StartsWith("8") Or GlobalVariable1.setabname.StartsWith("9") Then
                        GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'"
                    ElseIf GlobalVariable1.setabname.StartsWith("@") Or GlobalVariable1.setabname.StartsWith("!") Or GlobalVariable1.setabname.StartsWith("#") Or GlobalVariable1.setabname.StartsWith("$") Or GlobalVariable1.setabname.StartsWith("%") Or GlobalVariable1.setabname.StartsWith("^") Or GlobalVariable1.setabname.StartsWith("&") Or GlobalVariable1.setabname.StartsWith("*") Or GlobalVariable1.setabname.StartsWith("`") Then
                        GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'"
                    ElseIf GlobalVariable1.setabname.Contains("-") Or GlobalVariable1.setabname.Contains(".") Or GlobalVariable1.setabname.Contains(",") Or GlobalVariable1.setabname.Contains("@") Or GlobalVariable1.setabname.Contains("!") Or GlobalVariable1.setabname.Contains("#") Or GlobalVariable1.setabname.Contains("$") Or GlobalVariable1.setabname.Contains("%") Or GlobalVariable1.setabname.Contains("^") Or GlobalVariable1.setabname.Contains("&") Or GlobalVariable1.setabname.Contains("*") Or GlobalVariable1.setabname.Contains("`") Then
                        GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'"
                    Else
                        GlobalVariable1.setabname = GlobalVariable1.setabname & "$"
                    End If
                    seccolTable1 = st_Con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.setabname, Nothing})

                    TCols_CountPrimary = seccolTable1.Rows.Count

                    ' The sheet named by GlobalVariable1.tabname sets the reference column count.
                    ' A sheet with a different count skips straight to end_1.
                    seccolTable_Secondary = st_Con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.tabname, Nothing})

                    TCols_Count_Secondary = seccolTable_Secondary.Rows.Count

                    If Not TCols_Count_Secondary = TCols_CountPrimary Then GoTo end_1

                    For pri As Integer = 0 To lstRelationAppendFiles.Items.Count - 1
                        PriLst.Add(lstRelationAppendFiles.Items(pri))
                    Next

                    For prim_fld_nam As Integer = 0 To seccolTable1.Rows.Count - 1
                        ' des is never assigned, so for every column this tests the first row of
                        ' the tables schema.
                        If tblone.Rows(des).Item("TABLE_TYPE").ToString = "TABLE" Then
                            ' Only columns whose DATA_TYPE appears in these cases reach Seclst. A
                            ' column of any other type is dropped, which leaves Seclst short, so
                            ' the comparison below fails for that sheet.
                            Select Case seccolTable1.Rows(prim_fld_nam).Item("DATA_TYPE")
                                Case 130, 201, 129, 202
                                    Seclst.Add(seccolTable1.Rows(prim_fld_nam).Item("COLUMN_NAME").ToString)
                                Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                    Seclst.Add(seccolTable1.Rows(prim_fld_nam).Item("COLUMN_NAME").ToString)
                                Case 7, 133, 135, 131
                                    Seclst.Add(seccolTable1.Rows(prim_fld_nam).Item("COLUMN_NAME").ToString)
                                Case 6 ' it is decimal to be considered as currency
                                    Seclst.Add(seccolTable1.Rows(prim_fld_nam).Item("COLUMN_NAME").ToString)
                                    ' AppField is not cleared here, so it keeps growing across
                                    ' sheets and calls.
                                    GlobalVariable1.AppField.Add(seccolTable1.Rows(prim_fld_nam).Item("COLUMN_NAME").ToString)
                                Case Else
                            End Select
                        End If
                    Next
                    'Sort array list of primary and Secondary
                    PriLst.Sort()
                    Seclst.Sort()

                    ' Both lists are sorted, so position k must hold the same name in each, and
                    ' any mismatch skips the sheet. If Seclst is shorter than PriLst, Seclst(k)
                    ' throws and the inner Catch moves on to the next sheet.
                    For k As Integer = 0 To PriLst.Count - 1
                        If PriLst(k) = Seclst(k) Then
                            ' With PriLst and Seclst both A, B, C, this is true at k = 2, and
                            ' lstSelFlds is filled with A, B, C.
                            If PriLst(k) = PriLst(PriLst.Count - 1) And PriLst(PriLst.Count - 1) = Seclst(Seclst.Count - 1) Then
                                lstSelFlds.Items.Clear()
                                For i1 As Integer = 0 To Seclst.Count - 1
                                    lstSelFlds.Items.Add(Seclst(i1))
                                Next

                            End If
                        Else
                            GoTo end_1
                        End If
                    Next

                    ' When the counts are equal, the sheet is listed for appending, and lstSelFlds
                    ' switches from the sorted names to the sheet's own header order.
                    If lstSelFlds.Items.Count = PriLst.Count Then
                        ChkLB_AppendFiles.Items.Add(secSheetName)
                        lstSelFlds.Items.Clear()
                        For ordercolumname As Integer = 0 To SecFileFldOrder.Count - 1
                            lstSelFlds.Items.Add(SecFileFldOrder(ordercolumname).ToString)
                        Next
                    End If

                    ' Reached whenever the name comparison passed, even if the count test above
                    ' did not. The stored name is the quoted form.
                    If AppendTBlList.Contains(GlobalVariable1.setabname) Then
                        MessageBox.Show("Selected file has already been selected", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        AppendTBlList.Add(GlobalVariable1.setabname)
                    End If

end_1:
                    st_Con.Close()
                Catch ex As Exception
                    ' st_Con is still Nothing if the Excel header read failed, hence the guard.
                    If st_Con IsNot Nothing Then st_Con.Close()
                End Try
            Next

        Catch ex As Exception
        End Try

    End Sub


End Class
