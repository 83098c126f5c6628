' Entry points for the add-in's Excel commands. Nearly every one first calls LoadGlobalVariables,
' then reads the shared CheckVal flag and the shared field and sheet collections (AvailableSheets,
' gCFAllFields, gCFDate, gCFNum) before it opens a modal form that does the real work. The flag
' and collections must be loaded before they are tested, and CheckVal is reset to 0 before the
' form opens. Many commands then pass a label to eCAAT_UpdateMostUsedFunctions, and some turn
' Excel's ScreenUpdating and DisplayAlerts back on as they finish. Option Compare Text makes the
' string tests case-insensitive, so CompareNColumn_Status "twofiles" matches "TwoFiles".
Option Compare Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports WINCER_TextBox
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Diagnostics
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Word
Imports System.Drawing.Drawing2D
Imports WINCER_GRD
Imports System.Data
Imports ICSharpCode.SharpZipLib.Zip
Imports ExpandableGridView
Imports Microsoft.Office.Tools.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class GlobalFunctions
    ''' <summary>
    ''' Opens the multi-column sort form. A CheckVal of 1 leaves silently with no message, and any
    ''' exception is caught and discarded.
    ''' </summary>
    Public Shared Sub ByMultipleColumns()
        Try
            LoadGlobalVariables()
            ' CheckVal is read only after LoadGlobalVariables, so its value comes from this load
            ' and not from an earlier command.
            If CheckVal = 1 Then Exit Sub

            ' Resets the shared flag before the form opens, so the form and later commands start
            ' from 0.
            CheckVal = 0
            Dim Frm As Frm_SortBasedOnMultipleColumns = New Frm_SortBasedOnMultipleColumns()
            Frm.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the special filter form when CheckVal is not 1. The usage label is recorded on both
    ''' paths, so a blocked call still counts.
    ''' </summary>
    Public Shared Sub SpecialFilter()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                Dim Frm As Frm_SpecialFilter = New Frm_SpecialFilter()
                Frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Special Filter")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs a two-stage dialog. The first form's result, read from the shared
    ''' CompareNColumn_Status, decides which comparison form opens next. With one loaded sheet
    ''' (AvailableSheets.Count = 1) the user sees the "more than one file" message and the sub
    ''' exits.
    ''' </summary>
    Public Shared Sub Comparitive_CompareNColumn()
        Try
            LoadGlobalVariables()
            ' Runs before CheckVal is tested, so the demo-licence message can appear even when the
            ' worksheet-name message follows.
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then

                ' Closes any running progress bar before the modal message box appears.
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Exit Sub here leaves before the lines after the Try block, so ScreenUpdating
                    ' and DisplayAlerts are not touched on this path and no usage is recorded.
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim Frm2 As Frm_ExtractCompareNColumnMultiple = New Frm_ExtractCompareNColumnMultiple()
                Frm2.ShowDialog()

                ' Globals are reloaded after the first dialog closes, and only then is
                ' CompareNColumn_Status read.
                LoadGlobalVariables()

                ' Only "TwoFiles", "ThreeFiles" and "FourFiles" open a form. Any other value, such
                ' as an empty status after the first form is cancelled, opens nothing but still
                ' records usage.
                If CompareNColumn_Status = "TwoFiles" Then
                    Dim Frm As Frm_CompareNColumn = New Frm_CompareNColumn
                    Frm.ShowDialog()
                ElseIf CompareNColumn_Status = "ThreeFiles" Then
                    Dim Frm As Frm_CompareNColumnMultiple = New Frm_CompareNColumnMultiple

                    Frm.ShowDialog()
                ElseIf CompareNColumn_Status = "FourFiles" Then
                    Dim Frm As Frm_CompareNColumnFourFiles = New Frm_CompareNColumnFourFiles

                    Frm.ShowDialog()


                End If
            End If


            eCAAT_UpdateMostUsedFunctions("CompareNColumn")
        Catch ex As Exception

        End Try

        ' Runs after a normal finish or a caught exception, but not after either early Exit Sub
        ' inside the Try.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    ''' <summary>
    ''' Uses the same guards as the comparison command: CheckVal, more than one sheet, and at least
    ''' one field. The multi-sheet compare form opens only when all of them pass.
    ''' </summary>
    Public Shared Sub Compare_ByMultipleFiles()
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm As Frm_CompareMultipleSheets = New Frm_CompareMultipleSheets()
                Frm.ShowDialog()
            End If
            ' Also reached when CheckVal was 1, because the worksheet-name branch falls through to
            ' this line. The two Exit Sub guards skip it.
            eCAAT_UpdateMostUsedFunctions("Compare Multiple Files")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Needs both a date field and a numeric field. An empty gCFDate is tested first, so a sheet
    ''' with neither shows only the date message.
    ''' </summary>
    Public Shared Sub ThreeDReport_MIS()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm As Frm_MIS_3D = New Frm_MIS_3D()
                Frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("MIS-3D")
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Needs at least one numeric field before it opens the numeric stratify form.
    ''' </summary>
    Public Shared Sub ThreeDReport_StratifyNumeric()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim Frm As FrmStatifyNumeric = New FrmStatifyNumeric()
                Frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("3D Reports - Numeric Stratify")
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The only field check here is gCFNum, not a character-field list, so a sheet with text
    ''' columns but no numeric column is turned away.
    ''' </summary>
    Public Shared Sub ThreeDReport_StratifyCharacter()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim Frm As FrmStatifyCharacter = New FrmStatifyCharacter()
                Frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("3D Reports - Character Stratify")
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Like the single-field aging command, it checks only that a numeric field exists and leaves
    ''' field selection to FrmStratifyAgingTwoFlds.
    ''' </summary>
    Public Shared Sub ThreeDReport_StratifyAging()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim Frm As FrmStratifyAgingTwoFlds = New FrmStratifyAgingTwoFlds()
                Frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("3D Reports - Aging Two Fields Stratify")
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Opens FrmStratifyAging once a numeric field exists. The usage label differs from the
    ''' two-field variant so the two are counted apart.
    ''' </summary>
    Public Shared Sub ThreeDReport_Aging()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim Frm As FrmStratifyAging = New FrmStratifyAging()
                Frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("3D Reports - Aging Stratify")
        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub ForPivotColumns()


    End Sub

    ''' <summary>
    ''' Needs at least two sheets and at least one field before it opens the simple join form.
    ''' </summary>
    Public Shared Sub QuickJoin()
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm As Frm_SimpleJoin = New Frm_SimpleJoin
                Frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Quick Join")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Uses the same guards as QuickJoin but opens the two-file join-and-compute form.
    ''' </summary>
    Public Shared Sub JoinAndCompute()
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm As Frm_JoinAndCompute2Files = New Frm_JoinAndCompute2Files
                Frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Join And Compute")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Uses the same guards as JoinAndCompute and opens the multiple-file version.
    ''' </summary>
    Public Shared Sub JoinAndMultipleCompute()
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then

                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm As Frm_JoinAndComputeMultipleFiles = New Frm_JoinAndComputeMultipleFiles
                Frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Join And Compute Multiple")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Has no Try block, so exceptions from loading or from the form reach the caller. No usage is
    ''' recorded.
    ''' </summary>
    Public Shared Sub SendMails()
        ' Sets GFName before LoadGlobalVariables runs, so it is already set for anything that
        ' reads it during the load or in the form.
        GFName = "Send E-Mails"

        LoadGlobalVariables()
        If CheckVal = 1 Then

            Exit Sub
        End If
        CheckVal = 0
        Dim Frm As Frm_SendEmails = New Frm_SendEmails()
        Frm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Opens the sheet-sort form when at least one sheet is loaded. With zero sheets it shows the
    ''' message and returns.
    ''' </summary>
    Public Shared Sub SortByWorkSheetName()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            End If
            CheckVal = 0
            If AvailableSheets.Count > 0 Then
                Dim Frm As Frm_SortWorkShtAlphabetic = New Frm_SortWorkShtAlphabetic()
                Frm.ShowDialog()
            Else
                MessageBox.Show("More than one sheet is available to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Like SendMails: GFName is set first, there is no exception handling, and no usage is
    ''' recorded.
    ''' </summary>
    Public Shared Sub ImportFolderLevel()
        GFName = "Import Folder Levels"

        LoadGlobalVariables()
        If CheckVal = 1 Then

            Exit Sub
        End If
        CheckVal = 0
        Dim Frm As Frm_ImportFolderLevels = New Frm_ImportFolderLevels()
        Frm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Skips the CheckVal test, so the split form opens whatever the flag holds after loading.
    ''' </summary>
    Public Shared Sub Mnu_SplitAsMultipleWorkbooks()
        Try
            ' The wait message goes up before LoadGlobalVariables, so the user sees it while the
            ' worksheets are gathered.
            WINCER_PF.processThread.Show("Fetching Worksheets from Active Workbook...Please Wait")
            LoadGlobalVariables()

            Dim Frm As Frm_SplitWB2Worksheets = New Frm_SplitWB2Worksheets
            Frm.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Split as Multiple Workbooks")
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads globals and opens the combine form with no flag or sheet-count checks, then records
    ''' usage.
    ''' </summary>
    Public Shared Sub Mnu_CombineMultipleWorkbooks()
        Try
            LoadGlobalVariables()

            Dim Frm As Frm_CombineWorkbooks = New Frm_CombineWorkbooks
            Frm.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Combine Multiple Workbooks")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the snapshot form without calling LoadGlobalVariables, so the shared collections are
    ''' not refreshed first.
    ''' </summary>
    Public Shared Sub SnapShots()
        Try
            Dim Frm As Frm_SnapShot = New Frm_SnapShot
            Frm.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' GFName is set outside the Try, and the form opens only when CheckVal is not 1.
    ''' </summary>
    Public Shared Sub FreezeUnFreezePanes()
        GFName = "Freeze/Unfreeze"

        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            End If
            CheckVal = 0
            Dim Frm As Frm_FreezeAndUnFreeze = New Frm_FreezeAndUnFreeze
            Frm.ShowDialog()
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Opens its form without loading globals or testing CheckVal.
    ''' </summary>
    Public Shared Sub OpenWorkbookWithSpecificTab()
        Try

            Dim Frm As Frm_OpenWBWithSpecificTab = New Frm_OpenWBWithSpecificTab()
            Frm.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens Frm_RemoveAllMacro after the usual load and flag test. No usage is recorded.
    ''' </summary>
    Public Shared Sub RemoveAllMacros()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            End If
            CheckVal = 0
            Dim Frm As Frm_RemoveAllMacro = New Frm_RemoveAllMacro

            Frm.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Opens the protect/unprotect form after the usual load and flag test.
    ''' </summary>
    Public Shared Sub ProtectWorksheets()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            End If
            CheckVal = 0
            Dim Frm As Frm_ProtectUnProtectWorksheets = New Frm_ProtectUnProtectWorksheets()
            Frm.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Asks for confirmation and, on Yes, refreshes every data connection and pivot cache in the
    ''' active workbook through Workbook.RefreshAll. It uses no form and does not call
    ''' LoadGlobalVariables.
    ''' </summary>
    Public Shared Sub RefreshPivotTables()

        Dim result = MessageBox.Show("This Function refresh all the pivot tables in the current workbook. " + vbNewLine + " Click ""Yes"" to Refresh." + vbNewLine + " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If result = DialogResult.Yes Then
            STartProgressBar()
            ' Alerts and screen redraws are turned off during the refresh and turned back on
            ' below.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' An exception from RefreshAll is caught here, so the selection reset, the progress
            ' bar close and the restore of both Excel settings still run.
            Try
                Globals.ThisAddIn.Application.ActiveWorkbook.RefreshAll

            Catch ex As Exception

            End Try

            ' Moves the selection on the active sheet to A1 after the refresh.
            Globals.ThisAddIn.Application.Range("A1").Select
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        ElseIf result = DialogResult.No Then
            ' Only Yes and No can come from a YesNo box. No simply returns, and nothing was
            ' changed before this point.
            Exit Sub

        End If


    End Sub

    ''' <summary>
    ''' Opens the simultaneous-text form after the usual load and flag test.
    ''' </summary>
    Public Shared Sub EnterTextSimultaneously()


        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            End If
            CheckVal = 0

            Dim Frm As Frm_TextAsSimultaneously = New Frm_TextAsSimultaneously
            Frm.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Opens the circular-reference form after the usual load and flag test.
    ''' </summary>
    Public Shared Sub CircularReference()


        Try

            LoadGlobalVariables()

            If CheckVal = 1 Then
                Exit Sub
            End If
            CheckVal = 0


            Dim Frm As Frm_CircularReference = New Frm_CircularReference()

            Frm.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then unhides every row and column on the active sheet through Excel's
    ''' selection.
    ''' </summary>
    Public Shared Sub UnHideAllRowsAndColumns()

        Dim result = MessageBox.Show("This Function Unhide all rows and columns in the active sheet. " + vbNewLine + " Click ""Yes"" to Unhide all rows and columns." + vbNewLine + " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If result = DialogResult.Yes Then

            STartProgressBar()

            ' This method has no Catch, so an exception here propagates; the Finally block below
            ' still restores the settings.
            Try
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' Selecting every cell first is required, because the next two lines act on
                ' Selection, and EntireRow and EntireColumn then cover the whole sheet.
                Globals.ThisAddIn.Application.Cells.Select
                Globals.ThisAddIn.Application.Selection.EntireRow.Hidden = False
                Globals.ThisAddIn.Application.Selection.EntireColumn.Hidden = False
                ' Leaves the sheet with just A1 selected instead of the whole grid.
                Globals.ThisAddIn.Application.Range("A1").select
            Finally
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try

        ElseIf result = DialogResult.No Then
            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Only checks that a date field exists. With no date field it warns and exits before the
    ''' settings restore. Otherwise it opens no form and only turns ScreenUpdating and DisplayAlerts
    ''' back on.
    ''' </summary>
    Public Shared Sub RemoveTimeDate()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        ' Reached when CheckVal is 1, when date fields exist, or after a caught exception.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Opens Frm_FormatTextFile when CheckVal is not 1, then always turns both Excel settings back
    ''' on, since nothing in the Try exits early.
    ''' </summary>
    Public Shared Sub MergeMultipleCells()
        Try

            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                Dim Frm As Frm_FormatTextFile = New Frm_FormatTextFile
                Frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    ''' <summary>
    ''' Opens the font-style row segregation form when CheckVal is not 1.
    ''' </summary>
    Public Shared Sub SegregateCell()

        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                Dim Frm As Frm_SeggregateRowsFontStyle = New Frm_SeggregateRowsFontStyle
                Frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try

        ' Runs on every path, because this method has no Exit Sub.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    ''' <summary>
    ''' Opens the image/PDF export form once the flag test passes and at least one field is loaded.
    ''' </summary>
    Public Shared Sub RangeToImg()

        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            End If
            CheckVal = 0
            ' An empty gCFAllFields stops the export with a message before the form is created.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim Frm As Frm_Image_PDF = New Frm_Image_PDF()
            Frm.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

End Class
