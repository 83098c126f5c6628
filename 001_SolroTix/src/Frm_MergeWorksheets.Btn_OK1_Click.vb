' Lists the active workbook's worksheets in a checked list, then copies the whole contents of each
' checked sheet into its own new sheet of a fresh workbook saved as .xlsx. Load fills
' GlobalVariable1.AvailableSheets and the list box in the same order, so the OK handler can map a
' checked list index straight back to a raw sheet name. The OK handler turns off Excel alerts and
' screen updating and turns them back on at each exit. While it runs, a progress bar shows and a
' timer is armed. Once copying is done, empty sheets are deleted from the new workbook, which is
' then saved.
Imports Microsoft.Office.Interop
Partial Public Class Frm_MergeWorksheets
    Inherits System.Windows.Forms.Form

    Private Sub Frm_MergeWorksheets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GlobalVariable1.eCAAT_TS_SelectState Then
            GlobalVariable1.QuickTip = "Merge Sheets"
        Else
            GlobalVariable1.QuickTip = "Merge Sheets"
        End If
        Try
            Dim ws As Object

            ' A fresh list on each load keeps its indexes matched one-to-one with the list box
            ' items added below.
            GlobalVariable1.AvailableSheets = New ArrayList

            For Each ws In Globals.ThisAddIn.Application.Worksheets
                GlobalVariable1.AvailableSheets.Add(ws.Name)
            Next
            Dim i As Integer
            For i = 0 To (GlobalVariable1.AvailableSheets.Count - 1)
                Dim temp As String = CStr(GlobalVariable1.AvailableSheets.Item(i).ToString)
                ' Only the displayed text loses single quotes and trailing "$" characters. The OK
                ' handler addresses sheets by the raw names kept in AvailableSheets, so a sheet
                ' shown as "Sales" is still looked up as "Sales$".
                temp = temp.Replace("'", "")
                temp = temp.TrimEnd("$")
                Me.lstAvlSheets.Items.Add(temp)
            Next
            ' Every sheet starts out checked.
            ChkSelectAll.Checked = True
            GlobalVariable1.SelectAll(Me.lstAvlSheets)
        Catch ex As Exception

        End Try
        ' An unsaved workbook has an empty path here; the OK handler then falls back to Excel's
        ' default file path.
        Me.Txt_ExistingLocation.Text = Globals.ThisAddIn.Application.ActiveWorkbook.Path

        Me.Txt_TempName.Text = "eCAAT_MergeSheets"
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If GlobalVariable1.eCAAT_TS_SelectState Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "Organise.html#IDH_Mergesheet")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "Organise.html#IDH_Mergesheet")
        End If
    End Sub
    Private Sub tmTick(sender As Object, e As EventArgs)
        ' Stopping first makes each Start produce at most one Enter keystroke.
        tm.Stop()
        SendKeys.Send("{ENTER}")
    End Sub
    Private Sub Btn_OK1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        GlobalVariable1.STartProgressBar()
        Try
            Dim SelectedSheets As New ArrayList 'array to store the selected sheets
            Dim BlankSheets As New ArrayList
            Dim i As Integer
            For i = 0 To (Me.lstAvlSheets.Items.Count - 1)
                ' Index i is valid in AvailableSheets because Load added items to both lists in
                ' the same order.
                If Me.lstAvlSheets.GetItemChecked(i) Then
                    SelectedSheets.Add(GlobalVariable1.AvailableSheets.Item(i).ToString) 'storing selected items to the array
                End If
            Next i
            ' Exit Sub skips the Close at the end of the handler, so the form stays open and the
            ' user can tick a sheet and try again.
            If SelectedSheets.Count = 0 Then
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                MessageBox.Show("Please select at least one worksheet to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                Dim NewFolderName, NewFilename As String

                NewFolderName = Globals.ThisAddIn.Application.ActiveWorkbook.Path
                ' Folder precedence runs as follows: a typed location when the new-workbook option
                ' is checked, then the active workbook's folder, then Excel's default path.
                If NewFolderName = "" Then NewFolderName = Globals.ThisAddIn.Application.DefaultFilePath
                If Rb_NewWorkbook.Checked AndAlso Trim(Txt_ExistingLocation.Text) <> "" Then NewFolderName = Trim(Txt_ExistingLocation.Text)
                NewFolderName = NewFolderName & "\"

                ' The timestamp parts are not zero-padded, so day 5 of month 3 gives "_5_3_" in
                ' the name.
                NewFilename = "eCAAT_MergeSh_" & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" &
                               Now.Hour & "_" & Now.Minute & "_" & Now.Second & ".xlsx"
                ' A user specified location is saved under the folder and name entered.
                If Rb_NewWorkbook.Checked AndAlso Trim(Txt_TempName.Text) <> "" Then NewFilename = Trim(Txt_TempName.Text) & ".xlsx"
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Workbooks.Add()
                ' The workbook is saved before copying so that it can later be found by file name
                ' through Workbooks.Item(NewFilename).
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(NewFolderName & NewFilename)
                Globals.ThisAddIn.Application.Workbooks.Item(GlobalVariable1.WBName).Activate()
                GlobalVariable1.EndProgressBar()
                ' After 10000 ms tmTick sends one Enter keystroke to whatever window has focus, unless
                ' the run has ended first and stopped the timer.
                tm.Interval = 10000
                AddHandler tm.Tick, AddressOf Me.tmTick
                tm.Start()
                GlobalVariable1.STartProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False

                For k = 0 To SelectedSheets.Count - 1 '' copy each worksheet
                    ' Each pass starts by reactivating the source, because the previous pass left
                    ' the new workbook active.
                    Globals.ThisAddIn.Application.Workbooks.Item(GlobalVariable1.WBName).Activate()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SelectedSheets.Item(k)).Select()

                    ' Selecting all cells copies the entire sheet, not just its used range,
                    ' through the clipboard.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SelectedSheets.Item(k)).Cells.Select()
                    Globals.ThisAddIn.Application.Selection.copy()

                    Globals.ThisAddIn.Application.Workbooks.Item(NewFilename).Activate()
                    ' New sheets are appended after the last one, so they follow the order in
                    ' which the sheets were checked.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count))

                    Try
                        ' Renaming fails if the name clashes with a sheet already in the new
                        ' workbook. The code then tries the "_OpSh" suffix, and if that also
                        ' fails, Excel's default name stays.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = SelectedSheets.Item(k)
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = SelectedSheets.Item(k) & "_OpSh"
                        Catch ex2 As Exception

                        End Try
                    End Try
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Next
                Globals.ThisAddIn.Application.Workbooks.Item(NewFilename).Activate()
                Try
                    ' Any sheet with no non-blank cells is removed. This covers the blank sheets
                    ' the new workbook started with and any source sheet that was empty. An error
                    ' stops the scan but not the save.
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(ws.UsedRange) = 0 Then
                            ws.Delete()
                        End If
                    Next
                Catch ex As Exception
                    GlobalVariable1.EndProgressBar()
                End Try
                ' Saves to the path and name set by the earlier SaveAs.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                GlobalVariable1.EndProgressBar()

                MessageBox.Show("Successfully merged the selected sheets to new workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
        ' Reached after success or a caught error. It disarms the timer and detaches the handler
        ' so the next run does not attach a second one.
        tm.Stop()
        RemoveHandler tm.Tick, AddressOf Me.tmTick
        GlobalVariable1.EndProgressBar()
        Close()
    End Sub

End Class
