' Lets the user pick the source workbook (the active one or a file chosen on disk) and list its
' worksheets, then open the condition dialog, whose result is read back from
' GlobalVariable1.gSoAPAnalyticalFilter into txtCondition. It also handles select-all of fields
' and help topics, and checks the active sheet's layout. The browse handler records in
' BrowsedWorkbook only a workbook it opened itself, so that CloseBrowsedWorkbook can close it
' without saving before the next browse. Excel's DisplayAlerts and ScreenUpdating are switched off
' around these workbook operations.
Partial Public Class Frm_ExtractColumns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The workbook the last browse opened, or Nothing when the chosen file was open already. It is
    ''' closed when another file is browsed or the current workbook is chosen again.
    ''' </summary>
    Dim BrowsedWorkbook As Object = Nothing

    ''' <summary>
    ''' Close(False) discards unsaved changes. Errors are swallowed so that a workbook the user
    ''' already closed does not stop the next browse.
    ''' </summary>
    Private Sub CloseBrowsedWorkbook()
        Try
            If BrowsedWorkbook IsNot Nothing Then BrowsedWorkbook.Close(False)
        Catch ex As Exception
        End Try
        ' Cleared even when Close threw, so the same workbook is never closed twice.
        BrowsedWorkbook = Nothing
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        If rb_SelectWorkbook.Checked = True Then
            ' An empty path or no chosen sheet ends the click before Excel is touched.
            If txt_WorkbookPath.Text = "" OrElse cb_SelectWorksheet.SelectedItem Is Nothing Then Exit Sub
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' The chosen file is opened and its sheet activated before LoadGlobalVariables runs.
            Globals.ThisAddIn.Application.Workbooks.Open(txt_WorkbookPath.Text)
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(cb_SelectWorksheet.SelectedItem.ToString()).Activate()
            GlobalVariable1.LoadGlobalVariables()
            Dim fcc As New Frm_ExtractCol_Condition
            fcc.ShowDialog()
            ' The modal dialog has returned by now, so the filter it left is copied before the
            ' form is disposed.
            txtCondition.Text = GlobalVariable1.gSoAPAnalyticalFilter
            fcc.Dispose()
            ' Closes whichever workbook is active, which is the one opened above while activation
            ' stays on it.
            Globals.ThisAddIn.Application.ActiveWorkbook.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Else
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Expects a worksheet to be selected; with SelectedItem Nothing, ToString throws.
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(cb_SelectWorksheet.SelectedItem.ToString()).Activate()
            GlobalVariable1.LoadGlobalVariables()
            Dim fc As New Frm_ExtractCol_Condition
            fc.ShowDialog()
            txtCondition.Text = GlobalVariable1.gSoAPAnalyticalFilter
            fc.Dispose()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If

    End Sub

    ''' <summary>
    ''' Net effect: only GrpBoxConditionDummy ends visible, because Grp_Range is shown and then
    ''' hidden again below.
    ''' </summary>
    Private Sub rb_Condition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Condition.CheckedChanged
        If rb_Condition.Checked = True Then
            GrpBoxConditionDummy.Visible = True
            Grp_Range.Visible = True
            Grp_DateField.Visible = False
            Grp_Numeric.Visible = False
            cb_SelectCriteriaField.Visible = False
            Label4.Visible = False
            Grp_Range.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only shows the path box and browse button; this handler hides nothing when the option is
    ''' unchecked.
    ''' </summary>
    Private Sub rb_SelectWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SelectWorkbook.CheckedChanged
        If rb_SelectWorkbook.Checked = True Then
            txt_WorkbookPath.Visible = True
            btn_BrowseWorkbook.Visible = True
        End If
    End Sub

    Private Sub btn_BrowseWorkbook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_BrowseWorkbook.Click
        ' Limits the dialog to .xls, .xlsx and .xlsm files.
        OpenFileDialog1.Filter = "Excel Files|*.xls;*.xlsx;*.xlsm"
        If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            GlobalVariable1.STartProgressBar()
            Me.cb_SelectWorksheet.Items.Clear()
            Dim filname As String = OpenFileDialog1.FileName
            Me.txt_WorkbookPath.Text = filname
            pathname = filname
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                CloseBrowsedWorkbook()
                Dim wasOpen As Boolean = False
                ' Example: if the chosen file is already open in Excel, wasOpen becomes True and
                ' BrowsedWorkbook stays Nothing, so the next browse leaves the user's workbook
                ' open.
                For Each wbk As Object In Globals.ThisAddIn.Application.Workbooks
                    If wbk.FullName = filname Then wasOpen = True
                Next
                Dim wb As Object = Globals.ThisAddIn.Application.Workbooks.Open(filname)
                If Not wasOpen Then BrowsedWorkbook = wb
                ' ShtName receives the workbook's file name, not a sheet name.
                ShtName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Worksheets excludes chart sheets, so only worksheets are offered.
                For Each ws As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    Me.cb_SelectWorksheet.Items.Add(ws.Name)
                Next
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' If no worksheet was listed, index 0 throws ArgumentOutOfRangeException and the
                ' Catch reports it.
                cb_SelectWorksheet.SelectedIndex = 0
            Catch ex As Exception
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            GlobalVariable1.EndProgressBar()
            cb_SelectWorksheet.SelectedIndex = 0
        Else
            ' Cancelling the dialog switches the source back to the current workbook.
            rb_CurrentWorkbook.Checked = True
        End If
        ' Runs on both OK and Cancel; after a successful browse it follows the call above.
        GlobalVariable1.EndProgressBar()
    End Sub

    Private Sub Chk_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
        Try
            If Chk_SelectAll.Checked = True Then
                Me.lb_OrderFields.Items.Clear()
                ' CheckedItems(i) lines up with Items(i) only because SelectAll has just checked
                ' every item. If fewer are checked, the index throws and the empty Catch ends the
                ' loop with partial lists.
                GlobalVariable1.SelectAll(chkl_SelectFields)
                For i As Integer = 0 To Me.chkl_SelectFields.Items.Count - 1
                    lb_OrderFields.Items.Add(chkl_SelectFields.Items(i).ToString)
                    GlobalVariable1.ExtractFlds.Add(chkl_SelectFields.CheckedItems(i))
                Next
            ElseIf Chk_SelectAll.Checked = False Then
                Me.lb_OrderFields.Items.Clear()
                GlobalVariable1.UnSelectAll(chkl_SelectFields)
                For i As Integer = 0 To Me.chkl_SelectFields.Items.Count - 1
                    lb_OrderFields.Items.Remove(chkl_SelectFields.Items(i).ToString)
                    ' Clearing on each pass has the same result as clearing once.
                    GlobalVariable1.ExtractFlds.Clear()
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Help.Click
        ' The product flags are tested in order Pro, BI, TS and then the default. Pro and the
        ' default use topic ExtractColumns.html, while BI and TS use ExtractColumn.html.
        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "ExtractColumns.html")
        ElseIf GlobalVariable1.eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "ExtractColumn.html")
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "ExtractColumn.html")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "ExtractColumns.html")
        End If
    End Sub

    ''' <summary>
    ''' Returns True at the first failed layout check and False only when all of them pass. The
    ''' checks are: a sheet name of letters, digits and underscores; no merged cells; a plain header
    ''' row; no near-empty columns; no empty rows; and no pictures or drawing objects. Each of the
    ''' last four checks sits in its own Try, so a COM error skips that check.
    ''' </summary>
    Protected Function ValidateSheetIsNotHarmonised() As Boolean
        ValidateSheetIsNotHarmonised = False
        Dim vstrWorkSheetName As String = Nothing
        vstrWorkSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Dim re = New System.Text.RegularExpressions.Regex("^[a-zA-Z0-9_]*$")
        If re.IsMatch(vstrWorkSheetName) = True Then
        Else
            ValidateSheetIsNotHarmonised = True
            Exit Function
        End If

        For Each cell As Object In Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            If cell.MergeCells = True Then
                ValidateSheetIsNotHarmonised = True
                Exit Function
            End If
        Next

        ' Range("1:1") walks every cell of row 1, not only the used ones. Blank cells give
        ' Nothing, which becomes an empty string that the * pattern accepts.
        For Each cell As Object In Globals.ThisAddIn.Application.ActiveSheet.Range("1:1")
            Dim result As String = Nothing
            result = Nothing
            ' Numbers are converted to text here, so a header of 2023 passes while 1.5 fails on
            ' the dot.
            result = cell.Value
            If result Is Nothing Then result = String.Empty
            Dim r = New System.Text.RegularExpressions.Regex("^[a-zA-Z0-9_]*$")
            If r.IsMatch(result) = True Then
            Else
                ValidateSheetIsNotHarmonised = True
                Exit Function
            End If
        Next

        Try
            Dim lastCol As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim usedAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
            For col As Long = lastCol To 1 Step -1
                ' Columns are counted from column A up to the used range's column count. A column
                ' holding only a header has CountA 1 and fails the sheet.
                If ((Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(col)) = 0) Or (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(col)) = 1)) Then
                    ValidateSheetIsNotHarmonised = True
                    Exit Function
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            Dim lastRow As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            For row As Long = lastRow To 1 Step -1
                ' Rows are counted from row 1 up to the used range's row count; any fully blank
                ' row fails.
                If (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(row)) = 0) Then
                    ValidateSheetIsNotHarmonised = True
                    Exit Function
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            If Globals.ThisAddIn.Application.ActiveSheet.Pictures.Count > 0 Then
                ValidateSheetIsNotHarmonised = True
                Exit Function
            End If
        Catch ex As Exception
        End Try

        Try
            If Globals.ThisAddIn.Application.ActiveSheet.DrawingObjects.Count > 0 Then
                ValidateSheetIsNotHarmonised = True
                Exit Function
            End If
        Catch ex As Exception
        End Try

        ' Reaching this line means every check passed, so the result is still False.
        ValidateSheetIsNotHarmonised = ValidateSheetIsNotHarmonised
    End Function

End Class
