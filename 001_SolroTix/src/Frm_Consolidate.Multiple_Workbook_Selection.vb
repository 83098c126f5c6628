' Lists the Excel files in a chosen folder, reads the chosen primary sheet's header row and typed
' column names into shared lists, and opens each checked workbook long enough to list its sheets
' and run a matching step. Switching to TabPage2 starts the chain: it selects the sheet and then
' opens the folder dialog. Folder, file and field data pass between handlers through form-level
' variables such as xDirect, tabname and the gCF and Mul_ lists. Option Compare Text makes string
' = comparisons, such as Cp = xFname, ignore case. Most steps swallow exceptions silently.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_Consolidate
    Inherits Form

    ''' <summary>
    ''' One handler serves both radio buttons and shows only the group box that belongs to whichever
    ''' button ends up checked.
    ''' </summary>
    Private Sub Rb_ActiveWorkbook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_AllWorkbook.Click, Rb_ActiveWorkbook.Click
        If Rb_ActiveWorkbook.Checked Then
            Grp_ActiveWorkbook.Visible = True
            Grp_AllWorkbook.Visible = False
        ElseIf Rb_AllWorkbook.Checked Then
            Grp_ActiveWorkbook.Visible = False
            Grp_AllWorkbook.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Sets every summary field to checked or unchecked to match the box; an empty list leaves the
    ''' loops with nothing to do.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            For i As Integer = 0 To Chlb_SummaryFld.Items.Count - 1
                Chlb_SummaryFld.SetItemCheckState(i, CheckState.Checked)
            Next
        ElseIf Chk_SelectAll.Checked = False Then
            For i As Integer = 0 To Chlb_SummaryFld.Items.Count - 1
                Chlb_SummaryFld.SetItemCheckState(i, CheckState.Unchecked)
            Next
        End If
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' The page is matched by its Name. Any error while selecting the sheet or listing
            ' workbooks is swallowed here.
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                Cbo_MB_PriSht.Focus()
                ' Setting SelectedItem raises Cbo_MB_PriSht_SelectedIndexChanged when the index
                ' changes, so the primary-sheet fields load before the folder dialog opens.
                Cbo_MB_PriSht.SelectedItem = AVSheet
                Call GetWorkbook()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lists the workbook files in a user-picked folder into Chlb_MultipleWorkbook. The list is
    ''' cleared first, so the folder picked last replaces any earlier list.
    ''' </summary>
    Private Sub GetWorkbook()
        Try
            Chlb_MultipleWorkbook.Items.Clear()
            Dim _fbd As New FolderBrowserDialog
            Dim enableCreateButton As Boolean = Not _fbd.ShowNewFolderButton
            If _fbd.ShowDialog = DialogResult.OK Then
                If _fbd.SelectedPath.Count <> 0 Then
                    ' The trailing backslash lets the workbook handler build a full path simply as
                    ' xDirect & Mwb.
                    xDirect = _fbd.SelectedPath & "\"
                    ' Dir with a path returns the first matching file name, and each later Dir()
                    ' call returns the next one. The first name is therefore handled here, before
                    ' the loop.
                    xFname = Dir(xDirect, vbNormal)
                    ' A name equal to Cp, ignoring case, is removed rather than added.
                    If Cp = xFname Then
                        Chlb_MultipleWorkbook.Items.Remove(xFname)
                    ElseIf xFname.ToLower().Contains(".xls") Then
                        Chlb_MultipleWorkbook.Items.Add(xFname)
                    End If
                    ' The test runs before each Dir() call. When Dir() returns "", that name fails
                    ' the .xls check, Continue Do goes back to the test, and the loop ends.
                    Do Until xFname = ""
                        xFname = Dir()
                        Try
                            ' ToLower makes the check case-blind, and Contains(".xls") also
                            ' matches names ending in .xlsx or .xlsm.
                            If xFname.ToLower().Contains(".xls") Or xFname.Contains(".xlsx") Then
                            Else
                                Continue Do
                            End If
                        Catch ex As Exception
                        End Try
                        If Cp = xFname Then
                            Chlb_MultipleWorkbook.Items.Remove(xFname)
                        Else
                            Chlb_MultipleWorkbook.Items.Add(xFname)
                        End If
                    Loop
                End If
            Else
                ' Cancelling the dialog ends the progress display and leaves the list empty.
                Call EndProgressBar()
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds every field list for the chosen primary sheet. Header order comes from Excel row 1,
    ''' and names and types come from the provider's schema.
    ''' </summary>
    Private Sub Cbo_MB_PriSht_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_MB_PriSht.SelectedIndexChanged
        Try
            Mul_PriFileFldOrder.Clear()
            EmptyGlobalVariables()
            gCFNum.Clear()
            gCFDate.Clear()
            gCFMoney.Clear()
            gCFStr.Clear()
            gCFAllFields.Clear()
            Try
                ' Reads row 1 across the used range's column count and keeps non-empty headers in
                ' column order.
                For col As Object = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_MB_PriSht.SelectedItem.ToString).UsedRange.Columns.Count Step 1
                    If Globals.ThisAddIn.Application.Worksheets(Cbo_MB_PriSht.SelectedItem.ToString).Cells(1, col).value IsNot Nothing Then
                        Mul_PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_MB_PriSht.SelectedItem.ToString).Cells(1, col).value)
                    End If
                Next col
            Catch ex As Exception
            End Try

            Mul_PriLst.Clear()
            Mul_Seclst.Clear()
            Dim tblAll As New OleDbConnection
            Dim tblList, tblcolumns, tblLst As New DataTable
            ' HDR=YES makes the provider treat the first row as column names, so the schema names
            ' line up with the headers read above.
            tblAll = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            tblAll.Open()
            tabname = Cbo_MB_PriSht.SelectedItem.ToString
            ' The provider names a sheet table as the sheet name plus $, quoted when the name has
            ' a space, starts with a digit or symbol, or contains punctuation. For example, "Sales
            ' 2020" becomes "'Sales 2020$'" and "Data" becomes "Data$".
            If tabname.Contains(" ") Then
                tabname = "'" & tabname & "$'"
            ElseIf tabname.StartsWith("0") = True Or tabname.StartsWith("1") = True Or tabname.StartsWith("2") = True Or tabname.StartsWith("3") = True _
                        Or tabname.StartsWith("4") = True Or tabname.StartsWith("5") = True Or tabname.StartsWith("6") = True _
                        Or tabname.StartsWith("7") = True Or tabname.StartsWith("8") = True Or tabname.StartsWith("9") = True Then
                tabname = "'" & tabname & "$'"
            ElseIf tabname.StartsWith("@") = True Or tabname.StartsWith("!") = True Or tabname.StartsWith("#") = True _
                        Or tabname.StartsWith("$") = True Or tabname.StartsWith("%") = True Or tabname.StartsWith("^") = True _
                        Or tabname.StartsWith("&") = True Or tabname.StartsWith("*") = True Or tabname.StartsWith("`") = True Then
                tabname = "'" & tabname & "$'"
            ElseIf tabname.Contains("-") = True Or tabname.Contains(".") = True Or tabname.Contains(",") = True _
                         Or tabname.Contains("@") = True Or tabname.Contains("!") = True Or tabname.Contains("#") = True _
                         Or tabname.Contains("$") = True Or tabname.Contains("%") = True Or tabname.Contains("^") = True _
                         Or tabname.Contains("&") = True Or tabname.Contains("*") = True Or tabname.Contains("`") = True Then
                tabname = "'" & tabname & "$'"
            Else
                tabname = tabname & "$"
            End If
            tblList = tblAll.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' The third restriction filters the column schema to the one sheet table named by
            ' tabname.
            tblcolumns = tblAll.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            Dim TotalRows As Integer = tblcolumns.Rows.Count
            Dim j, k As Integer
            For k = 0 To tblcolumns.Rows.Count - 1 Step 1
                If tblList.Rows(j).Item("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim iDataType = tblcolumns.Rows(k).Item("DATA_TYPE")
                    ' Select Case True takes the first branch whose condition holds. Each kept
                    ' column goes into Mul_PriLst, one typed gCF list and gCFAllFields. A type
                    ' code that matches no branch leaves the column out of all three lists.
                    Select Case True
                        Case iDataType = 130 Or iDataType = 201 Or iDataType = 129 Or iDataType = 202   'String Type Fields
                            Mul_PriLst.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                            gCFStr.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                            gCFAllFields.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                        Case iDataType = 3 Or iDataType = 4 Or iDataType = 2 Or iDataType = 14 _
                                 Or iDataType = 5 Or iDataType = 131 Or iDataType = 16 Or iDataType = 21 _
                                 Or iDataType = 19 Or iDataType = 18 Or iDataType = 17 Or iDataType = 20 'Integer Fields
                            Mul_PriLst.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                            gCFNum.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                            gCFAllFields.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                        Case iDataType = 7 Or iDataType = 133 Or iDataType = 135 Or iDataType = 131   'Date Fields
                            Mul_PriLst.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                            gCFDate.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                            gCFAllFields.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                        Case iDataType = 6  'Money Type Fields
                            Mul_PriLst.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                            gCFMoney.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                            gCFAllFields.Add(tblcolumns.Rows(k).Item("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            tblAll.Close()
            Cbo_SecondaryFile.Items.Clear()
            ' Removing $ and ' turns provider table names back into display names. For example,
            ' "'Sales 2020$'" becomes "Sales 2020", so the primary sheet can be matched and
            ' removed on the next step.
            For cnt As Integer = 0 To AvailableSheets.Count - 1 Step 1
                Dim sheetstr As String = AvailableSheets(cnt)
                sheetstr = sheetstr.Replace("$", "")
                sheetstr = sheetstr.Replace("'", "")
                Cbo_SecondaryFile.Items.Add(sheetstr)
            Next
            ' The primary sheet is dropped so it cannot also be picked as a secondary sheet.
            Cbo_SecondaryFile.Items.Remove(Cbo_MB_PriSht.SelectedItem.ToString)
            Mul_lstSelFlds.Items.Clear()
            Chlb_MB_SecSht.Items.Clear()
            Call Fetch_Matching_Sheets_And_Load_in_CheckBox2()
            ' If the matching step leaves the secondary-sheet list empty, the user is told that no
            ' sheet can be appended.
            If Chlb_MB_SecSht.Items.Count = 0 Then
                MessageBox.Show("No Matching files available to Append", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Acts only when the selected workbook is also checked. Otherwise Mwb stays Nothing and the
    ''' handler returns before any workbook is opened.
    ''' </summary>
    Private Sub Chlb_MultipleWorkbook_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chlb_MultipleWorkbook.SelectedIndexChanged
        Ary_Mul_AppendFile.Clear()
        Dim Mwb As String = Nothing
        For i As Integer = 0 To Chlb_MultipleWorkbook.CheckedItems.Count - 1
            If Chlb_MultipleWorkbook.SelectedItem.ToString = Chlb_MultipleWorkbook.CheckedItems(i).ToString Then
                Mwb = Chlb_MultipleWorkbook.SelectedItem.ToString
            End If
        Next
        If Mwb Is Nothing Then Exit Sub
        Dim cursorI As Integer = Chlb_MultipleWorkbook.SelectedIndex

        ' After this point, each way out of the handler calls EndProgressBar.
        Call WINCER_PF.processThread.Show("Fetch matching sheets from " & Mwb.Replace(".xlsx", "") & "...Please Wait")
        Try
            Mul_PriFileFldOrder.Clear()
            EmptyGlobalVariables()
            Try
                For col As Object = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_MB_PriSht.SelectedItem.ToString).UsedRange.Columns.Count Step 1
                    If Globals.ThisAddIn.Application.Worksheets(Cbo_MB_PriSht.SelectedItem.ToString).Cells(1, col).value IsNot Nothing Then
                        Mul_PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_MB_PriSht.SelectedItem.ToString).Cells(1, col).value)
                    End If
                Next col
            Catch ex As Exception
                Call EndProgressBar()
            End Try
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Opening the workbook makes it the ActiveWorkbook, and the sheet loop below
                ' depends on that.
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & Mwb)
            Catch ex As Exception
                Call EndProgressBar()
                Exit Sub
            End Try
            Cbo_SecondaryFile.Items.Clear()
            ' Excel sheet indexes start at 1, so the loop runs from 1 to Count.
            For cnt As Integer = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                Dim sheetstr As String = Nothing
                sheetstr = (Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(cnt).Name)
                sheetstr = sheetstr.Replace("$", "")
                sheetstr = sheetstr.Replace("'", "")
                Cbo_SecondaryFile.Items.Add(sheetstr)
            Next
            Cbo_SecondaryFile.Items.Remove(Cbo_MB_PriSht.SelectedItem.ToString)
            Mul_lstSelFlds.Items.Clear()
            Call Fetch_Matching_Sheets_And_Load_in_CheckBox1()
            If AryValidation.Count = 0 Then
                Globals.ThisAddIn.Application.Workbooks(Mwb).Close()
                ' Mwb becomes "0", which converts to CheckState.Unchecked. The workbook the user
                ' just checked is therefore unticked after it has been closed by name.
                Mwb = 0
                Chlb_MultipleWorkbook.SetItemCheckState(cursorI, Mwb)
                Call EndProgressBar()
                MessageBox.Show("No Matching files available to Append", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Alerts are turned off again just before closing, so the close does not stop on a
            ' prompt.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Workbooks(Mwb).Close()
        Catch ex As Exception
            Call EndProgressBar()
        End Try
        Call EndProgressBar()
        ' CheckedChanged fires only when the value changes. Clearing the box and then setting it
        ' forces the select-all handler to run over the newly loaded sheets, even if the box was
        ' already checked.
        Chk_WrhSht_SelectAll.Checked = False
        Chk_WrhSht_SelectAll.Checked = True
    End Sub
End Class
