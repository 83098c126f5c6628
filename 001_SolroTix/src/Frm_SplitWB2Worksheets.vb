' Splits the checked worksheets of the active Excel workbook into separate .xlsx files in a chosen
' folder, then tidies each new file. Load fills the checklist with sheet names. The OK handler
' walks the checked names, copies each sheet into its own workbook, saves it under a cleaned name,
' and runs three cleanup routines on the copy before saving and closing it. The field ActShtName
' carries the cleaned name to the two removal routines, which look the sheet up by it, so it must
' be set and the copy's sheet renamed before they run. Option Compare Text makes this file's = and
' <> string comparisons case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel
Imports PRISAREX_PF
Public Class Frm_SplitWB2Worksheets
    ''' <summary>
    ''' Cleaned name of the sheet being processed. It is set only when naming succeeds, so after a
    ''' naming error it still holds the previous sheet's name.
    ''' </summary>
    Dim ActShtName As String = Nothing
    Private Sub Frm_SplitWB2Worksheets_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The first true product flag wins, and only the BI flag gives a different QuickTip text.
        If eCAAT_BI_SelectState Then
            QuickTip = "Split WB2Worksheets"
        ElseIf eCAAT_TS_SelectState Then
            QuickTip = "Split as Multiple Workbooks"
        ElseIf eCAAT_Pro_SelectState Then
            QuickTip = "Split as Multiple Workbooks"
        Else
            QuickTip = "Split as Multiple Workbooks"
        End If
        Try
            Dim Wssheet
            ' The Worksheets collection excludes chart sheets, and the list follows the workbook's
            ' tab order.
            For Each Wssheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                Chk_SelectWorksheets.Items.Add(Wssheet.Name)
            Next

            ' Setting Checked raises CheckedChanged when the value changes, so the handler below
            ' passes the list to SelectAll.
            Chk_SelectAll.Checked = True

            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()
        End Try
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectWorksheets)
        Else
            UnSelectAll(Chk_SelectWorksheets)
        End If
    End Sub

    Private Sub btn_BrowseFolder_Click(sender As System.Object, e As System.EventArgs) Handles btn_BrowseFolder.Click
        ' The dialog result is ignored. On cancel, SelectedPath keeps its earlier value, and an
        ' empty path is then caught by the OK handler's check.
        FolderBrowserDialog1.ShowDialog()
        Txt_FolderPath.Text = FolderBrowserDialog1.SelectedPath.ToString()
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Both checks run before any workbook is touched.
        If Chk_SelectWorksheets.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one worksheets to split.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim ActWsNm, Folderpath As String
        If Txt_FolderPath.Text = "" Then
            MessageBox.Show("Please select the folder to save the workbooks.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Call STartProgressBar()
        Dim CopyWb As Excel.Workbook = Nothing
        Try

            Dim WBName, Orgworksheet As String
            WBName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Orgworksheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            Folderpath = Trim(Txt_FolderPath.Text)
            ' Ignoring case matches Windows file names, so sheets cleaning to "Sales" and "SALES"
            ' cannot save over each other.
            Dim usedNames As New System.Collections.Generic.HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For cnt = 0 To Chk_SelectWorksheets.CheckedItems.Count - 1
                Dim Actworksheet As String = Nothing
                Actworksheet = Chk_SelectWorksheets.CheckedItems(cnt).ToString()

                Try
                    ' Keeps only letters, digits and underscore, then prefixes an underscore when
                    ' a digit leads, so "1 Sales-Q1" becomes "_1SalesQ1". If nothing is left,
                    ' a numbered name is used, and a name already used in this run gets a suffix.
                    ActWsNm = Regex.Replace(Actworksheet, "[^A-Za-z0-9_]", "")
                    If ActWsNm = "" Then ActWsNm = "Sheet" & (cnt + 1)
                    Dim s1 = ActWsNm.Substring(0, 1)
                    If s1 = "0" Or s1 = "1" Or s1 = "2" Or s1 = "3" Or s1 = "4" Or s1 = "5" Or s1 = "6" Or s1 = "7" Or s1 = "8" Or s1 = "9" Then
                        ActWsNm = "_" & ActWsNm
                    End If
                    Dim baseNm As String = ActWsNm
                    Dim sfx As Integer = 1
                    ' Add returns False for a name already in the set, so two sheets that both
                    ' clean to "Sales" become "Sales" and "Sales_2".
                    Do While Not usedNames.Add(ActWsNm)
                        sfx += 1
                        ActWsNm = baseNm & "_" & sfx
                    Loop
                    ActShtName = ActWsNm
                Catch ex As Exception
                End Try
                processThread.Show("Spliting " & ActWsNm & " worksheet into workbook...Please Wait")

                ' Copy with no destination creates a new workbook holding only that sheet and
                ' makes it active, which is why CopyWb is read from ActiveWorkbook. Sheets in the
                ' source are addressed by their original names.
                Globals.ThisAddIn.Application.Sheets(Actworksheet & "").Select()
                Globals.ThisAddIn.Application.Sheets(Actworksheet & "").Copy()
                CopyWb = Globals.ThisAddIn.Application.ActiveWorkbook
                ' 51 is Excel's .xlsx format constant, matching the extension. With DisplayAlerts
                ' off, an existing file of the same name is replaced without a prompt.
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Folderpath & "\" & ActWsNm & ".xlsx", FileFormat:=51, CreateBackup:=False, AccessMode:=Excel.XlSaveAsAccessMode.xlNoChange)
                Try
                    ' Renaming the copied sheet to the cleaned name lets the removal routines find
                    ' it through ActShtName. If the rename fails, it is swallowed, and their
                    ' lookups then fail inside their own Try blocks.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Actworksheet).Activate()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Actworksheet).Name = ActWsNm
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                Catch ex As Exception
                End Try
                ' Order matters here. RemoveEmptyColumns deletes empty rows and RemoveEmptyRows
                ' deletes empty columns, so once both have run the data starts at A1, and
                ' HarmoniseColumnName's columns 1 to count line up with row 1.
                Try
                    RemoveEmptyColumns()
                Catch ex As Exception
                End Try
                Try
                    RemoveEmptyRows()
                Catch ex As Exception
                End Try
                Try
                    HarmoniseColumnName()
                Catch ex As Exception

                End Try
                ' Writes the cleanup into the file that SaveAs already named. Clearing CopyWb
                ' afterwards stops the Catch from closing it again.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Globals.ThisAddIn.Application.ActiveWindow.Close()
                CopyWb = Nothing

                ' Reactivating the source workbook by its window name makes the next pass's Sheets
                ' lookups hit the source rather than a copy.
                Globals.ThisAddIn.Application.Windows(WBName & "").Activate()
                Call EndProgressBar()
            Next

            Globals.ThisAddIn.Application.Sheets(Orgworksheet & "").Activate()
            EndProgressBar()
            Dim result As DialogResult = MessageBox.Show(Chk_SelectWorksheets.CheckedItems.Count & " workbooks created successfully. " + vbCrLf + " Click ""Yes"" to open the saved workbooks folder." + vbCrLf + " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If result = DialogResult.Yes Then
                ' Quoting keeps a folder path containing spaces as one argument.
                Process.Start("explorer.exe", """" & Folderpath & """")
            End If

        Catch ex As Exception
            EndProgressBar()
            ' Discards a copy whose processing failed, although its file may already exist from
            ' SaveAs.
            If CopyWb IsNot Nothing Then
                CopyWb.Close(SaveChanges:=False)
            End If
            MessageBox.Show("Unable to split the worksheets. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Call EndProgressBar()
        Me.Close()
        ' Restores the Excel settings turned off at the start of this handler.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()

        ' Restores the settings that the OK handler and the cleanup routines turn off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' Every branch opens the same topic page, and only the help file changes with the product
        ' flag.
        If eCAAT_BI_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SplitAsMultipleWorkbooks.html")
        ElseIf eCAAT_TS_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SplitAsMultipleWorkbooks.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "SplitAsMultipleWorkbooks.html")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SplitAsMultipleWorkbooks.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' This QuickTip is a local dialog, separate from the QuickTip assigned in Load. Using
        ' disposes it once it closes.
        Using QuickTip As New Frm_TipOftheDay
            QuickTip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Deletes every fully empty column of the sheet named by ActShtName, which must be in the
    ''' active workbook.
    ''' </summary>
    Private Sub RemoveEmptyRows()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

            Dim vLastRowNum As Long
            processThread.Show("Removing Empty Rows...Please Wait")
            Dim actShtNmstr As String
            actShtNmstr = ActShtName

            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(actShtNmstr).Activate()
            ' Despite the variable name, this bound is a column number, and it reaches the last
            ' used column wherever the used range starts.
            vLastRowNum = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(actShtNmstr).Activate()


            Dim vRange As String
            'Assign Used Range address to variable vRange
            vRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address

            Dim vRowNum As Long

            ' Walking right to left means a deletion shifts only columns already checked. For a
            ' used range C2:F10 the bound is 3 + 4 - 1 = 6, so columns 6 down to 1 are tested,
            ' including the empty A and B.
            For vRowNum = vLastRowNum To 1 Step -1
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(actShtNmstr).Activate()
                ' CountA counts every non-empty cell in the whole column, so zero means the column
                ' holds nothing at all.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(vRowNum)) = 0 Then

                    Globals.ThisAddIn.Application.ActiveSheet.Columns(vRowNum).EntireColumn.Delete
                End If
            Next
            Try
                ' Shows any filtered-out rows. With no AutoFilter on the sheet, this call fails,
                ' and the Catch skips the A1 select.
                Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select
            Catch ex As Exception
                Call EndProgressBar()
            End Try
        Catch ex As Exception
            Call EndProgressBar()
        End Try
        Call EndProgressBar()
    End Sub

    ''' <summary>
    ''' Deletes every fully empty row of the sheet named by ActShtName, which must be in the active
    ''' workbook.
    ''' </summary>
    Private Sub RemoveEmptyColumns()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            Dim vLastRowNum As Long
            'Code to remove empty Rows
            processThread.Show("Removing Empty Columns...Please Wait")
            Dim actShtNmstr As String
            actShtNmstr = ActShtName

            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(actShtNmstr).Activate()
            ' The bound reaches the last used row. For a used range B3:D7 it is 3 + 5 - 1 = 7, so
            ' rows 7 down to 1 are tested.
            vLastRowNum = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

            Dim vRowNum As Long

            ' Loop will run reverse, so delete all Cell(s) that contains no data Within Used Range
            For vRowNum = vLastRowNum To 1 Step -1
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(actShtNmstr).Activate()


                ' A row is deleted only when CountA finds no non-empty cell anywhere in it.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(vRowNum)) = 0 Then

                    Globals.ThisAddIn.Application.ActiveSheet.Rows(vRowNum).EntireRow.Delete
                End If
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select
        Catch ex As Exception
            Call EndProgressBar()
        End Try
        Call EndProgressBar()
    End Sub

    ''' <summary>
    ''' Strips every character other than letters, digits and underscore from row 1 of the active
    ''' sheet, so "Net Amount (%)" becomes "NetAmount".
    ''' </summary>
    Private Sub HarmoniseColumnName()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            processThread.Show("Harmonising Column Names...Please Wait")

            Dim vTotalColumn As Long
            Dim vFlagColumn As Long
            ' Counting starts at column A, which matches the used range once the empty leading
            ' columns have been deleted.
            vTotalColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            For vFlagColumn = 0 To vTotalColumn - 1
                Dim actColNm As String
                ' The cell value is converted to String, so a numeric header is handled as its
                ' text form.
                actColNm = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, vFlagColumn + 1).value

                ' In VB string comparison Nothing equals "", so both blank cells and empty-text
                ' headers are skipped.
                If actColNm <> Nothing Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, vFlagColumn + 1).value = Regex.Replace(actColNm, "[^A-Za-z0-9_]", "")
                End If
            Next
        Catch ex As Exception
            EndProgressBar()
        End Try
        Call EndProgressBar()
    End Sub

End Class
