' Loads the chosen primary worksheet's header row and column list into the form, sorts the column
' names into shared type lists, and sets up the secondary sheet choices. The worksheet is read
' twice: through the Excel object model for the header cells, and through an ACE OLE DB connection
' to the workbook path in GlobalVariable1.s for column names and data types. The selected sheet
' name is turned into the OLE DB table name form and stored in GlobalVariable1.tabname for later
' use. The two checkbox handlers keep the "select all" box and the worksheet checklist in step.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    Private Sub Cbo_PrimaryFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_PrimaryFile.SelectedIndexChanged

        Try

            ' Every shared and form-level field list is emptied first, so an earlier selection
            ' leaves no column names behind.
            Me.Mul_PriFileFldOrder.Clear()
            GlobalVariable1.EmptyGlobalVariables()
            GlobalVariable1.gCFNum.Clear()
            GlobalVariable1.gCFDate.Clear()
            GlobalVariable1.gCFMoney.Clear()
            GlobalVariable1.gCFStr.Clear()
            GlobalVariable1.gCFAllFields.Clear()

            Try
                ' This is the index of the last used column, not a row count. For example, a
                ' UsedRange that starts at column 3 and spans 4 columns gives 4 + 3 - 1 = 6, so
                ' the loop reads row 1 of columns 1 to 6.
                Dim Preview_rowCount As Object = Globals.ThisAddIn.Application.Worksheets(Cbo_PrimaryFile.SelectedItem.ToString).UsedRange.Columns.Count + Globals.ThisAddIn.Application.Worksheets(Cbo_PrimaryFile.SelectedItem.ToString).UsedRange.Column - 1

                For PrevCnt As Object = 1 To Preview_rowCount Step 1

                    ' Empty header cells are skipped, so Mul_PriFileFldOrder keeps only the
                    ' non-empty headers, in left-to-right order.
                    If Globals.ThisAddIn.Application.Worksheets(Cbo_PrimaryFile.SelectedItem.ToString).Cells(1, PrevCnt).value Is Nothing Then

                    Else
                        Me.Mul_PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_PrimaryFile.SelectedItem.ToString).Cells(1, PrevCnt).value)

                    End If

                Next
            Catch ex As Exception

            End Try

            Lst_PrimaryFlds.Items.Clear()
            Mul_PriLst.Clear()
            Mul_Seclst.Clear()

            Dim oconex As New OleDbConnection
            Dim ds As New DataTable
            Dim DS_Ext As New DataTable
            Dim Da_Ext As New DataTable
            Dim count As Integer
            Dim i As Integer
            ' HDR=YES makes OLE DB treat the first row as column names, which matches the header
            ' row read above.
            oconex = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            ' The connection opens outside the inner Try. If it fails, the outer Catch shows the
            ' message, and no field lists or secondary sheet choices are loaded.
            oconex.Open()
            Try

            GlobalVariable1.tabname = Cbo_PrimaryFile.SelectedItem.ToString

            ' Names with a space, a leading digit or symbol, or punctuation are wrapped in quotes,
            ' as in "Sales 2020" becoming 'Sales 2020$'. A plain name such as Data becomes Data$.
            If GlobalVariable1.tabname.Contains(" ") Then
                GlobalVariable1.tabname = "'" & GlobalVariable1.tabname & "$'"
            ElseIf GlobalVariable1.tabname.StartsWith("0") Or GlobalVariable1.tabname.StartsWith("1") Or GlobalVariable1.tabname.StartsWith("2") Or GlobalVariable1.tabname.StartsWith("3") Or GlobalVariable1.tabname.StartsWith("4") Or GlobalVariable1.tabname.StartsWith("5") Or GlobalVariable1.tabname.StartsWith("6") Or GlobalVariable1.tabname.StartsWith("7") Or GlobalVariable1.tabname.StartsWith("8") Or GlobalVariable1.tabname.StartsWith("9") Then
                GlobalVariable1.tabname = "'" & GlobalVariable1.tabname & "$'"
            ElseIf GlobalVariable1.tabname.StartsWith("@") Or GlobalVariable1.tabname.StartsWith("!") Or GlobalVariable1.tabname.StartsWith("#") Or GlobalVariable1.tabname.StartsWith("$") Or GlobalVariable1.tabname.StartsWith("%") Or GlobalVariable1.tabname.StartsWith("^") Or GlobalVariable1.tabname.StartsWith("&") Or GlobalVariable1.tabname.StartsWith("*") Or GlobalVariable1.tabname.StartsWith("`") Then
                GlobalVariable1.tabname = "'" & GlobalVariable1.tabname & "$'"
            ElseIf GlobalVariable1.tabname.Contains("-") Or GlobalVariable1.tabname.Contains(".") Or GlobalVariable1.tabname.Contains(",") Or GlobalVariable1.tabname.Contains("@") Or GlobalVariable1.tabname.Contains("!") Or GlobalVariable1.tabname.Contains("#") Or GlobalVariable1.tabname.Contains("$") Or GlobalVariable1.tabname.Contains("%") Or GlobalVariable1.tabname.Contains("^") Or GlobalVariable1.tabname.Contains("&") Or GlobalVariable1.tabname.Contains("*") Or GlobalVariable1.tabname.Contains("`") Then
                GlobalVariable1.tabname = "'" & GlobalVariable1.tabname & "$'"
            Else
                GlobalVariable1.tabname = GlobalVariable1.tabname & "$"
            End If

            ds = oconex.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, GlobalVariable1.tabname, "TABLE"})
            DS_Ext = oconex.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.tabname, Nothing})

            count = DS_Ext.Rows.Count

            For fld As Integer = 0 To DS_Ext.Rows.Count - 1
                ' Columns are recorded only when the tables schema has a row for this sheet name.
                ' If the quoted form does not match, no fields are listed.
                If ds.Rows.Count > 0 Then

                    Dim type = DS_Ext.Rows(fld)("DATA_TYPE")

                    ' Each column goes to Mul_PriLst, to exactly one type list, and to
                    ' gCFAllFields. The first branch that matches wins, so code 131 appears in
                    ' both the numeric and date tests but always lands in gCFNum. Codes in no
                    ' branch are left out of every list.
                    If type = 130 OrElse type = 201 OrElse type = 129 OrElse type = 202 Then
                        Mul_PriLst.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                        GlobalVariable1.gCFStr.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                        GlobalVariable1.gCFAllFields.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                    ElseIf type = 3 OrElse type = 4 OrElse type = 2 OrElse type = 14 OrElse type = 5 OrElse type = 131 _
                        OrElse type = 16 OrElse type = 21 OrElse type = 19 OrElse type = 18 OrElse type = 17 OrElse type = 20 Then
                        Mul_PriLst.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                        GlobalVariable1.gCFNum.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                        GlobalVariable1.gCFAllFields.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                    ElseIf type = 7 OrElse type = 133 OrElse type = 135 OrElse type = 131 Then
                        Mul_PriLst.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                        GlobalVariable1.gCFDate.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                        GlobalVariable1.gCFAllFields.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                    ElseIf type = 6 Then
                        Mul_PriLst.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                        GlobalVariable1.gCFMoney.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                        GlobalVariable1.gCFAllFields.Add(DS_Ext.Rows(fld)("COLUMN_NAME").ToString)
                    End If

                End If

            Next
            Finally
                ' The Finally closes the connection even when reading the schema throws.
                oconex.Close()
            End Try


            For row As Integer = 0 To Mul_PriLst.Count - 1
                Lst_PrimaryFlds.Items.Add(Mul_PriLst.Item(row))
            Next row


            Cbo_SecondaryFile.Items.Clear()

            For Each it As String In GlobalVariable1.AvailableSheets
                Dim name As String = it
                ' AvailableSheets holds names in the same decorated form, so stripping $ and
                ' quotes turns 'Sales 2020$' back into Sales 2020, matching the primary combo's
                ' text.
                name = name.Replace("$", "")
                name = name.Replace("'", "")
                Cbo_SecondaryFile.Items.Add(name)
            Next


            ' The primary sheet is taken out of the secondary choices so a sheet cannot be
            ' appended to itself.
            Cbo_SecondaryFile.Items.Remove(Cbo_PrimaryFile.SelectedItem.ToString)

            Chlb_WorkshtList.Items.Clear()
            Mul_lstSelFlds.Items.Clear()
            Fetch_Matching_Sheets_And_Load_in_CheckBox2()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Chk_MulSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_MulSelectAll.CheckedChanged
        ' Only checking the box marks every item. Unchecking it leaves the items as they are.
        If (Chk_MulSelectAll.Checked = True) Then
            Dim chkbx As Integer
            For chkbx = 0 To Chlb_WorkshtList.Items.Count - 1 Step 1
                Chlb_WorkshtList.SetItemChecked(chkbx, True)
            Next chkbx
        End If

    End Sub

    Private Sub Chlb_WorkshtList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Chlb_WorkshtList.SelectedIndexChanged
        Try
            Dim chkbx As Integer


            For chkbx = 0 To Chlb_WorkshtList.Items.Count - 1 Step 1
                ' One unchecked item is enough to clear "select all". Clearing it fires the
                ' CheckedChanged handler, which does nothing when the box is unchecked, so the
                ' items stay as they are.
                If Not Chlb_WorkshtList.GetItemChecked(chkbx) Then

                    Chk_MulSelectAll.Checked = False
                    Return
                End If
            Next chkbx

        Catch ex As Exception

        End Try
    End Sub

End Class
