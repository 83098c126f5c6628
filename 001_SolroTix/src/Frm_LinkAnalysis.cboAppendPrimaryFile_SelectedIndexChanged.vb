' Handlers on a form that link a chosen primary worksheet with other sheets of the same workbook.
' Choosing the primary sheet resets the shared field lists, reads its header row through Excel,
' reads its column types through an OLE DB connection to the workbook at path s, and then loads
' the candidate sheets into ChkLB_AppendFiles. After that, each click of the equal button appends
' join conditions for the field selected in lstRelationAppendFiles against every checked sheet.
' These conditions collect in form-level strings (AItem, AItem1, LA_GrThreeFiles,
' LA_GrThreeFiles1) that carry over from one click to the next.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.DataTable
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic
Imports System.Security.Cryptography

Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Vbe.Interop
Imports extable = Microsoft.Office.Interop.Excel

Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Equal_LAT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Equal_LAT.Click
        Dim l1 As Integer

        ' A field already matched (its condition on s_1 is listed) is not added again.
        For l1 = 0 To lstJoinMatchingFlds.Items.Count - 1
            ' Each list item is prefixed with " AND " so that a condition at the very start of the
            ' string can still match. Conditions end in " AND ", so for field ID the test finds
            ' "pf.[ID] = s_1.[ID]" wherever it sits.
            If (" AND " & lstJoinMatchingFlds.Items(l1).ToString).Contains(" AND pf.[" & lstRelationAppendFiles.SelectedItem & "] = s_1.[" & lstRelationAppendFiles.SelectedItem & "] AND ") Then
                Exit Sub
            End If
        Next
        ' The list ends up holding a single item, the whole accumulated AItem string.
        lstJoinMatchingFlds.Items.Clear()
        For l1 = 0 To (ChkLB_AppendFiles.CheckedItems.Count - 1)
            Dim FromtabName111 As String = Nothing
            ' The sheet name gets "$" so OLE DB treats it as a worksheet table. The alias s_1,
            ' s_2, ... follows the order of the checked items.
            FromtabName111 = ChkLB_AppendFiles.CheckedItems.Item(l1).ToString & "$"
            'remaining tables
            AItem1 = AItem1 & "[" & lstRelationAppendFiles.SelectedItem & "] Not In (Select [" & lstRelationAppendFiles.SelectedItem & "] From [" & FromtabName111 & "] s_" & (l1 + 1) & ") AND "

        Next

        Dim i3 As Integer
        For i3 = 0 To ChkLB_AppendFiles.CheckedItems.Count - 1
            ' For field ID with sheets A and B checked, this adds "pf.[ID] = s_1.[ID] AND pf.[ID]
            ' = s_2.[ID] AND ".
            AItem = AItem & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " = " & "s_" & (i3 + 1) & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "
            ' Only the first sheet handled while Check_Click2 is 0 takes the "=" form in
            ' LA_GrThreeFiles. Every later sheet, and every later click, takes "<>", and
            ' LA_GrThreeFiles1 gets the opposite. On a first click with A and B, this gives
            ' "pf.[ID] = s_1.[ID] AND pf.[ID] <> s_2.[ID] AND ". This handler only ever increments
            ' Check_Click2.
            If Check_Click2 = 0 Then
                LA_GrThreeFiles = LA_GrThreeFiles & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " = " & "s_" & (i3 + 1) & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "
                LA_GrThreeFiles1 = LA_GrThreeFiles1 & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " <> " & "s_" & (i3 + 1) & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "
                Check_Click2 = Check_Click2 + 1
            Else
                LA_GrThreeFiles = LA_GrThreeFiles & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " <> " & "s_" & (i3 + 1) & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "
                LA_GrThreeFiles1 = LA_GrThreeFiles1 & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " = " & "s_" & (i3 + 1) & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "
            End If
        Next

        lstJoinMatchingFlds.Items.Add(AItem)
    End Sub

    Private Sub Chk_select_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_select_All.CheckedChanged

        ' The ElseIf covers every unchecked state, so the box and the list's checks stay in step.
        If Chk_select_All.Checked = True Then
            SelectAll(ChkLB_AppendFiles)
        ElseIf (Chk_select_All.Checked = False) Then
            UnSelectAll(ChkLB_AppendFiles)
        End If

    End Sub

    Private Sub cboAppendPrimaryFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAppendPrimaryFile.SelectedIndexChanged
        Dim Acon As New System.Data.OleDb.OleDbConnection
        Try

            ' The per-sheet lists are cleared before reading, so fields from an earlier primary
            ' sheet do not mix in.
            PriFileFldOrder.Clear()
            EmptyGlobalVariables()
            gCFNum.Clear()
            gCFDate.Clear()
            gCFMoney.Clear()
            gCFStr.Clear()
            gCFAllFields.Clear()
            Dim ColCount As Object
            Try
                ' The upper bound is the last used column index. A used range starting at column 3
                ' and spanning 4 columns gives columns 1 to 6.
                For ColCount = 1 To Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).UsedRange.Columns.Count - 1
                    ' Only non-empty cells in row 1 (the header row) are kept, in column order.
                    If Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).Cells(1, ColCount).value IsNot Nothing Then
                        PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).Cells(1, ColCount).value)
                    End If
                Next

            Catch ex As Exception

            End Try
            lstRelationAppendFiles.Items.Clear()
            PriLst.Clear()
            Seclst.Clear()

            Dim dt1 As New System.Data.DataTable
            Dim dt As New System.Data.DataTable
            Dim dt2 As New System.Data.DataTable
            ' HDR=YES makes the first row the column names, which is what fills COLUMN_NAME below.
            Acon = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;" & """")
            Acon.Open()

            tabname = cboAppendPrimaryFile.SelectedItem.ToString()
            ' Names with a space, a leading digit or symbol, or some punctuation are quoted with
            ' the "$" inside the quotes. For example, "Sales Data" becomes "'Sales Data$'". Any
            ' other name just gets "$".
            If tabname.Contains(" ") Then
                tabname = "'" & tabname & "$'"
            ElseIf (tabname.StartsWith("0") Or tabname.StartsWith("1") Or tabname.StartsWith("2") Or tabname.StartsWith("3") Or tabname.StartsWith("4") Or tabname.StartsWith("5") Or tabname.StartsWith("6") Or tabname.StartsWith("7") Or tabname.StartsWith("8") Or tabname.StartsWith("9")) Then
                tabname = "'" & tabname & "$'" 'not working for only numbers
            ElseIf (tabname.StartsWith("@") Or tabname.StartsWith("!") Or tabname.StartsWith("#") Or tabname.StartsWith("$") Or tabname.StartsWith("%") Or tabname.StartsWith("^") Or tabname.StartsWith("&") Or tabname.StartsWith("*") Or tabname.StartsWith("`")) Then
                tabname = "'" & tabname & "$'"
            ElseIf (tabname.Contains("-") Or tabname.Contains(".") Or tabname.Contains(",") Or tabname.Contains("@") Or tabname.Contains("!") Or tabname.Contains("#") Or tabname.Contains("$") Or tabname.Contains("%") Or tabname.Contains("^") Or tabname.Contains("&") Or tabname.Contains("*") Or tabname.Contains("`")) Then
                tabname = "'" & tabname & "$'"
            Else
                tabname = tabname & "$"
            End If


            dt1 = Acon.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' The third restriction filters the column schema to this one sheet. The tables schema
            ' is fetched unfiltered so each row can be checked against it.
            dt = Acon.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            Dim tCnt1 As Integer, C_Fields1 As Integer
            Dim tCnt14 As Integer
            tCnt14 = dt.Rows.Count
            For C_Fields1 = 0 To dt.Rows.Count - 1
                ' Single quotes in the name are doubled to fit the DataTable filter syntax. Only
                ' columns of real tables with TABLE_TYPE 'TABLE' are taken.
                If dt1.Select("TABLE_NAME = '" & dt.Rows(C_Fields1)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                    Dim dType As Object
                    dType = dt.Rows(C_Fields1)("DATA_TYPE")
                    ' Each type-code group sends the column to PriLst, gCFAllFields and one typed
                    ' list (string, numeric, date or money). A column whose code is in no group is
                    ' skipped everywhere.
                    If (dType = 130 OrElse dType = 201 OrElse dType = 129 OrElse dType = 202) Then
                        PriLst.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                        gCFStr.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                        gCFAllFields.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                    ElseIf (dType = 3 OrElse dType = 4 OrElse dType = 2 OrElse dType = 14 OrElse dType = 5 OrElse dType = 131 OrElse dType = 16 OrElse dType = 21 OrElse dType = 19 OrElse dType = 18 OrElse dType = 17 OrElse dType = 20) Then
                        PriLst.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                        gCFNum.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                        gCFAllFields.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                    ElseIf (dType = 7 OrElse dType = 133 OrElse dType = 135 OrElse dType = 131) Then
                        PriLst.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                        gCFDate.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                        gCFAllFields.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                    ElseIf (dType = 6) Then
                        PriLst.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                        gCFMoney.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                        gCFAllFields.Add(dt.Rows(C_Fields1)("COLUMN_NAME").ToString)
                    End If
                End If
            Next

            Acon.Close()

            For C_Fields1 = 0 To PriLst.Count - 1
                lstRelationAppendFiles.Items.Add(PriLst.Item(C_Fields1))
            Next

            ' The checklist has to be filled before its count is tested below.
            Fetch_Matching_Sheets_And_Load_in_CheckBox()
            ' Setting Checked to True raises CheckedChanged only if the box was unchecked. If it
            ' was already checked, this line does not call SelectAll.
            Chk_select_All.Checked = True

            ' There are messages only for 0, 1 or 2 candidate sheets. With 3 or more, the form
            ' carries on silently.
            If ChkLB_AppendFiles.Items.Count = 0 Then
                MessageBox.Show("No Matching files available to Link", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ElseIf (ChkLB_AppendFiles.Items.Count = 1) Then
                MessageBox.Show("Matched tables are >2, So you can use Two Files option.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ElseIf (ChkLB_AppendFiles.Items.Count = 2) Then
                MessageBox.Show("Matched tables are >3, So you can use Three Files option.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Finally also closes the connection when an error skipped the earlier Close.
            Acon.Close()
        End Try

    End Sub

    Private Sub ChkLB_AppendFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLB_AppendFiles.SelectedIndexChanged

        Dim l1 As Integer
        ' Every checked item overwrites the value, so the last checked item in list order wins. If
        ' nothing is checked, setabname keeps its old value.
        For l1 = 0 To ChkLB_AppendFiles.Items.Count - 1
            Dim setabname As String = Nothing
            setabname = ChkLB_AppendFiles.Items.Item(l1).ToString & "$"
            If (ChkLB_AppendFiles.GetItemChecked(l1)) Then
                GlobalVariable1.setabname = setabname
            End If
        Next

    End Sub

End Class
