' Runs the buttons of a form for combining workbooks and loads the fields of the active worksheet
' for appending. Fetch_ValidSheets first reads the header row of the active sheet through Excel
' into PriFileFldOrder. It then opens the workbook at path s through the ACE OLE DB provider and
' sorts the sheet's columns into text, numeric, date and money lists by OLE DB type code. It fills
' the field list and the secondary-sheet combo box and calls
' Fetch_Matching_Sheets_And_Load_in_CheckBox. Select-all is ticked only when matching sheets were
' found. Option Compare Text makes the = test on strings ignore case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_CombineWorkbooks
    Inherits Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Code after Me.Close still runs, so closing the form this way also turns Excel alerts and
        ' screen redraw back on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using objForm As New Frm_TipOftheDay
            objForm.ShowDialog()
        End Using
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The first product flag that is True picks the help file, and the default file is used
        ' when none is set.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "CombineMultipleWorkbooks.html")

        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "CombineMultipleWorkbooks.html")

        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "CombineMultipleWorkbooks.html")

        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "CombineMultipleWorkbooks.html")
        End If
    End Sub

    ''' <summary>
    ''' Checked sheet names are copied into Ary_SelectedWorkSheetName, and names already there are
    ''' skipped, so adding the same sheet twice keeps one entry.
    ''' </summary>
    Private Sub Btn_Add_Click(sender As Object, e As EventArgs) Handles Btn_Add.Click
        If Chk_SelectWorksheets.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one worksheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim str As String = Nothing
        For iColumncount As Integer = 0 To Chk_SelectWorksheets.CheckedItems.Count - 1
            str = Chk_SelectWorksheets.CheckedItems(iColumncount).ToString
            If Ary_SelectedWorkSheetName.Contains(str) Then Continue For Else Ary_SelectedWorkSheetName.Add(str)
        Next
        ' The checklist is emptied after adding, so it must be filled again before more sheets can
        ' be picked.
        Chk_SelectWorksheets.Items.Clear()
        Chk_SelectAll.Checked = False
        MessageBox.Show("Worksheets added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub Chk_WB_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_WB_SelectAll.CheckedChanged
        If Chk_WB_SelectAll.Checked = True Then
            For leftListCount As Integer = 0 To Chk_SelectWorkbook.Items.Count - 1
                Chk_SelectWorkbook.SetItemChecked(leftListCount, True)
            Next
        Else
            ' Ticking selects every workbook item, and unticking hands the clearing to
            ' UnSelectAll.
            UnSelectAll(Chk_SelectWorkbook)
        End If

    End Sub
    Private Sub Fetch_ValidSheets()
        Try
            ' Every list is cleared before filling, so repeated calls start fresh instead of
            ' piling up names.
            PriFileFldOrder.Clear()
            LoadGlobalVariables()
            EmptyGlobalVariables()
            gCFNum.Clear()
            gCFDate.Clear()
            gCFMoney.Clear()
            gCFStr.Clear()
            gCFAllFields.Clear()
            Dim WName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            Try
                ' The loop runs to the last used column: if the used range is C1:E10,
                ' Columns.Count is 3 and Column is 3, so columns 1 to 5 are read, and the empty
                ' cells before C are skipped.
                Dim Active_Sheet_Column_Count As Object = Globals.ThisAddIn.Application.Worksheets(ActiveWorkSheetName).UsedRange.Columns.Count

                For Column_FieldCount As Object = 1 To Active_Sheet_Column_Count + Globals.ThisAddIn.Application.Worksheets(ActiveWorkSheetName).UsedRange.Column - 1 Step 1
                    ' Blank header cells add nothing, and any error in this block is swallowed so
                    ' the schema step still runs.
                    If Not Globals.ThisAddIn.Application.Worksheets(ActiveWorkSheetName).Cells(1, Column_FieldCount).value Is Nothing Then
                        PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(ActiveWorkSheetName).Cells(1, Column_FieldCount).value)
                    End If
                Next
            Catch ex As Exception
            End Try

            'PriLst
            lstRelationAppendFiles.Items.Clear()
            PriLst.Clear()
            Seclst.Clear()

            Dim Sample_OledbConnection1 As New OleDbConnection
            Dim Dt_AllSchema1 As New DataTable
            Dim Dt_Column1 As New DataTable
            Dim Dt_PK1 As New DataTable

            ' HDR=YES makes the provider treat row 1 as column names, which the column schema
            ' below returns.
            Sample_OledbConnection1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Sample_OledbConnection1.Open()

            ' The sheet name becomes an OLE DB table name: names with a space, a leading digit or
            ' one of the listed symbols are quoted with a trailing $, so "Sales 2020" gives
            ' "'Sales 2020$'", while "Data" gives "Data$".
            tabname = ActiveWorkSheetName
            If tabname.Contains(" ") Then
                tabname = "'" + tabname + "$'"
            ElseIf tabname.StartsWith("0") Or tabname.StartsWith("1") Or tabname.StartsWith("2") Or tabname.StartsWith("3") Or tabname.StartsWith("4") Or tabname.StartsWith("5") Or tabname.StartsWith("6") Or tabname.StartsWith("7") Or tabname.StartsWith("8") Or tabname.StartsWith("9") Then
                tabname = "'" + tabname + "$'"
            ElseIf tabname.StartsWith("@") Or tabname.StartsWith("!") Or tabname.StartsWith("#") Or tabname.StartsWith("$") Or tabname.StartsWith("%") Or tabname.StartsWith("^") Or tabname.StartsWith("&") Or tabname.StartsWith("*") Or tabname.StartsWith("`") Then
                tabname = "'" + tabname + "$'"
            ElseIf tabname.Contains("-") Or tabname.Contains(".") Or tabname.Contains(",") Or tabname.Contains("@") Or tabname.Contains("!") Or tabname.Contains("#") Or tabname.Contains("$") Or tabname.Contains("%") Or tabname.Contains("^") Or tabname.Contains("&") Or tabname.Contains("*") Or tabname.Contains("`") Then
                tabname = "'" + tabname + "$'"
            Else
                tabname = tabname + "$"
            End If


            Dt_AllSchema1 = Sample_OledbConnection1.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' The column schema is limited to the one table named by tabname, so each row is one
            ' column of the active sheet.
            Dt_Column1 = Sample_OledbConnection1.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            Dim X As Integer = Dt_Column1.Rows.Count
            Dim j As Integer
            For seccolcnt1 As Integer = 0 To Dt_Column1.Rows.Count - 1
                ' The TABLE_TYPE test reads row j of the table list, and the loop does not advance
                ' j.
                If Dt_AllSchema1.Rows(j).Item("TABLE_TYPE").ToString = "TABLE" Then
                    Dim dtp As Object = Dt_Column1.Rows(seccolcnt1).Item("DATA_TYPE")
                    ' Text types are ADO codes 129, 130, 201 and 202. The branches are tested in
                    ' order, so code 131 matches the numeric branch and never reaches the date
                    ' one.
                    If If((dtp = 130) OrElse (dtp = 201) OrElse (dtp = 129), True, (dtp = 202)) Then
                        PriLst.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                        gCFStr.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                        gCFAllFields.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                    ElseIf If((dtp = 3) OrElse (dtp = 4) OrElse (dtp = 2) OrElse (dtp = 14) OrElse (dtp = 5) OrElse (dtp = 131) OrElse (dtp = 16) OrElse (dtp = 21) OrElse (dtp = 19) OrElse (dtp = 18) OrElse (dtp = 17), True, (dtp = 20)) Then
                        PriLst.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                        gCFNum.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                        gCFAllFields.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                    ElseIf If((dtp = 7) OrElse (dtp = 133) OrElse (dtp = 135), True, (dtp = 131)) Then
                        PriLst.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                        gCFDate.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                        gCFAllFields.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                    ElseIf dtp = 6 Then
                        PriLst.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                        gCFMoney.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                        gCFAllFields.Add(Dt_Column1.Rows(seccolcnt1).Item("COLUMN_NAME").ToString)
                    End If
                End If
            Next
            Sample_OledbConnection1.Close()

            For FldOrderCnt As Integer = 0 To PriLst.Count - 1
                lstRelationAppendFiles.Items.Add(PriLst(FldOrderCnt))
            Next

            cboAppendSecondaryFile.Items.Clear()
            ' Sheet names lose their $ and quote marks so they match the names shown to the user,
            ' and the active sheet is then removed because it is the primary sheet.
            For abc As Integer = 0 To AvailableSheets.Count - 1
                Dim wrkName As String = AvailableSheets(abc)
                wrkName = wrkName.Replace("$", "")
                wrkName = wrkName.Replace("'", "")
                cboAppendSecondaryFile.Items.Add(wrkName)
            Next
            cboAppendSecondaryFile.Items.Remove(ActiveWorkSheetName)

            ChkLB_AppendFiles.Items.Clear()
            lstSelFlds.Items.Clear()

            ' This call runs after the append checklist and selected-fields list are emptied, so
            ' it fills ChkLB_AppendFiles afresh.
            Fetch_Matching_Sheets_And_Load_in_CheckBox()

            If ChkLB_AppendFiles.Items.Count = 0 Then
                MessageBox.Show("No Matching files available to Append", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Leaving here, or after an error message, skips the select-all tick at the end.
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Chk_select_All.Checked = True
    End Sub

End Class
