' Event handlers for a form in an Excel add-in that combines workbooks: most toggle which option
' controls are visible or enabled, and checking Consolidate prepares and consolidates the active
' workbook. That handler selects each sheet in turn and runs RemoveEmptyColumns and
' HarmoniseColumnName on it. It can then cut one chosen row from the starting sheet, call
' LoadGlobalVariables and open a modal consolidation dialog, and after the dialog closes put the
' row back and save. The Excel application's DisplayAlerts and ScreenUpdating flags are shared
' state, switched off during the work and restored at the end.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Releases the COM reference held in obj, then forces a garbage collection in Finally so the
    ''' collection runs even if the release throws.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes each row of the active sheet, from the used range's row count down to 1, whose
    ''' CountA is zero, then saves the workbook without prompts.
    ''' </summary>
    Private Sub EmpRow()
        Dim ActRow As Long
        Try
            Call StartPrB()
            ActRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            ' The loop runs bottom-up so a deletion only shifts rows that were already checked;
            ' with rows 3 and 4 blank, row 4 goes first and row 3 stays at index 3.
            For xx = ActRow To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(xx)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(xx).entirerow.delete
                End If
            Next
            ' Alerts are off only around Save, and the Catch turns them back on so a failure does
            ' not leave Excel silent.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Call EndPrb()
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Call EndPrb()
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Consolidate is offered only while Append is checked. Unchecking Append clears Consolidate
    ''' first, which fires its handler with Checked False, so that handler only resets the two
    ''' application flags.
    ''' </summary>
    Private Sub Chk_AppendFiles_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AppendFiles.CheckedChanged
        If Chk_AppendFiles.Checked = True Then
            Chk_Consolidate.Visible = True

        ElseIf Chk_AppendFiles.Checked = False Then
            Chk_Consolidate.Checked = False
            Chk_Consolidate.Visible = False
        End If
    End Sub

    Private Sub Chk_Consolidate_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Consolidate.CheckedChanged
        Try
            If Chk_Consolidate.Checked = True Then
                Dim ShName As String
                ' The starting sheet's name is kept because the sheet loop changes the active
                ' sheet, and the row removal and restore target this sheet by name.
                ShName = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim IgnoredRow As Object = Nothing
                ' Any exception ends the sheet loop silently, and the handler carries on with the
                ' row step and the dialog.
                Try
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    For x = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                        Dim sheetname As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(x).Name.ToString
                        ' Selecting by name makes each sheet active in turn while the two
                        ' argument-less helpers run.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname).Select()
                        Call RemoveEmptyColumns()
                        Call HarmoniseColumnName()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Next
                Catch ex As Exception
                End Try
                If Chk_IgnoreNoOfRows.Checked = True Then
                    ' A non-numeric entry makes CInt throw, which the outer Catch reports. For an
                    ' entry of 3 the range text is "3:3", so only row 3 is cut.
                    Dim Row As Integer = CInt(Txt_IgnoreNoOfRows.Text)
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ShName).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(CStr(Row) & ":" & CStr(Row) & "").Select()
                    ' The whole row's values are kept here so they can be written back after the
                    ' dialog closes.
                    IgnoredRow = Globals.ThisAddIn.Application.Selection.Value
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                End If
                LoadGlobalVariables()
                Dim FrmCombine As New Frm_AppendFiles_Consolidate
                ' ShowDialog blocks until the consolidation form closes, so the restore below runs
                ' only after it has finished.
                FrmCombine.ShowDialog()
                FrmCombine.Dispose()
                Try
                    ' The same row number is reinserted so the rows below return to their
                    ' positions. The new row takes formatting from the row above and gets back
                    ' the values the deleted row held.
                    If Chk_IgnoreNoOfRows.Checked = True Then
                        Dim Row As Integer = CInt(Txt_IgnoreNoOfRows.Text)
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ShName).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(CStr(Row) & ":" & CStr(Row) & "").Select()
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:=
                                    Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                        ' Writes the saved values into the reinserted row. The workbook is saved
                        ' here only when a row was ignored.
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(Row).Value = IgnoredRow
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    End If
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message)
                End Try
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            ' Runs on every exit path, including an unchecked Consolidate and errors, so Excel
            ' never keeps alerts or screen updating off.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

    Private Sub Chk_select_All_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_select_All.CheckedChanged
        If Chk_select_All.Checked = True Then
            ' Checks or unchecks every entry of the file list at once.
            SelectAll(ChkLB_AppendFiles)
        ElseIf Chk_select_All.Checked = False Then
            UnSelectAll(ChkLB_AppendFiles)
        End If
    End Sub

    ''' <summary>
    ''' This handler and the next mirror each other, so exactly one of GroupBox1 and
    ''' Grp_ForAllWorkSheets is visible.
    ''' </summary>
    Private Sub Rb_AllWorkSheets_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_AllWorkSheets.CheckedChanged
        If Rb_AllWorkSheets.Checked = True Then
            GroupBox1.Visible = False
            Grp_ForAllWorkSheets.Visible = True

        ElseIf Rb_AllWorkSheets.Checked = False Then
            GroupBox1.Visible = True
            Grp_ForAllWorkSheets.Visible = False
        End If
    End Sub

    Private Sub Rb_SelectedWorkSheets_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SelectedWorkSheets.CheckedChanged
        If Rb_SelectedWorkSheets.Checked = True Then
            GroupBox1.Visible = True
            Grp_ForAllWorkSheets.Visible = False

        ElseIf Rb_SelectedWorkSheets.Checked = False Then
            GroupBox1.Visible = False
            Grp_ForAllWorkSheets.Visible = True
        End If
    End Sub

    Private Sub Chk_IgnoreNoOfRows_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_IgnoreNoOfRows.CheckedChanged
        If Chk_IgnoreNoOfRows.Checked = True Then
            ' The box is editable only while the option is checked, and the Consolidate handler
            ' reads its text as a row number.
            Txt_IgnoreNoOfRows.Enabled = True

        ElseIf Chk_IgnoreNoOfRows.Checked = False Then
            Txt_IgnoreNoOfRows.Enabled = False
        End If
    End Sub
End Class
