' Ribbon click handlers for an Excel add-in, most of which follow one shape: a guard that stops
' when GlobalVariable1 reports a OneDrive-stored file or multiple instances, loading of shared
' state through GlobalVariable1.LoadGlobalVariables, a modal form, a most-used-functions entry,
' restored screen updating and a usage event posted on a background task. Shared state lives in
' GlobalVariable1 (CheckVal, gCFStr, the undo file fields) and in CloseForm, which the column-name
' cleanup call leaves behind for the handler to test. Other members copy visible cells to a new
' sheet, route favourite buttons by label, write resource data to disk, delete rows blank in
' column A, duplicate the active sheet, activate a sheet and open a patch download form. Option
' Compare Text makes every string comparison below case-insensitive, including the "Yes" guards
' and the label dispatch.
Option Compare Text
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports System.Net
Imports System.IO
Imports System.Windows.Forms
Imports excel = Microsoft.Office.Interop.Excel
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports PRISAREX_PF

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Copies only the visible cells of the active sheet's used range, so rows hidden by a filter
    ''' are left out, and pastes them into a new sheet placed right after the source.
    ''' </summary>
    Private Sub Mnu_ExtractVisibleCells_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_ExtractVisibleCells.Click
        Try
            ' Errors from the guard are swallowed, so if the check throws, the handler carries on
            ' as if neither flag were "Yes".
            Verify_WhetherFileSavedInOneDrive()
            If GlobalVariable1.File_StoredInOneDrive = "Yes" Or GlobalVariable1.Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' Display and screen updating go off here and come back on before the usage call, even
        ' when the copy or paste fails, because both of those sit in swallowed Try blocks.
        GlobalFunctions.ExcelDisplayAndScreenupdationFalseStatus()
        Try
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeVisible).Copy()

            Dim WName As String = Globals.ThisAddIn.Application.ActiveSheet.Name

            Dim WNamebefore As String = WName.Replace("$", "")

            Dim WNameAfter As String = WNamebefore
            WNameAfter = WNameAfter + "_EC"
            ' 31 characters is Excel's sheet-name limit; for example "Sales$" becomes "Sales_EC",
            ' a 28-character name still fits at 31, and a 29-character name would reach 32 and
            ' fall back to the fixed name.
            If WNameAfter.Length > 31 Then
                WNameAfter = "ExtractVisibleCells"
            End If
            ' The name finally applied is whatever ListOfSheetNames returns for the candidate.
            WNameAfter = GlobalVariable1.ListOfSheetNames(WNameAfter)

            Try
                ' Adding with only the After argument inserts the sheet directly after the source
                ' and activates it, so each following ActiveSheet call refers to the new sheet,
                ' and Paste lands at its selected cell.
                Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                Globals.ThisAddIn.Application.ActiveSheet.name = WNameAfter
                ' Clearing CutCopyMode removes the copy marquee from the source sheet.
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                ' With only A1 selected, AutoFilter applies to the surrounding pasted block,
                ' giving the new sheet a header filter.
                Globals.ThisAddIn.Application.Selection.AutoFilter()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        ' Usage is recorded even if the extraction failed, since errors above are swallowed.
        GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Extract Visible Cells")
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Task.Run does not wait, so this Try only catches errors raised while scheduling; an
            ' exception inside Add_MixPanel stays on the returned task.
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_ExtractVisibleCells.Label, Group_Curate.Label, Mnu_Transform.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Dispatches by the sender's label text through late-bound member access; a label matching
    ''' none of the branches does nothing, and any error from the called action is swallowed.
    ''' </summary>
    Private Sub Favourite_Click(sender As Object, e As RibbonControlEventArgs)
        Dim tag As String
        Dim label As String
        tag = sender.tag
        label = sender.label
        Try
            If label = "Classify" Then

                GlobalFunctions.Mnu_Classify_Click()

            ElseIf label = "MIS" Then
                GlobalFunctions.Mnu_MisB_Click()
            ElseIf label = "Aging" Then
                GlobalFunctions.Mnu_Aging_Click()
            ElseIf label = "Outliers" Then
                GlobalFunctions.Mnu_Outliers_Click()
            ElseIf label = "Count" Then
                GlobalFunctions.Mnu_Count_Click()
            ElseIf label = "Top Last X Records" Then
                GlobalFunctions.Mnu_TopToLastXRecords_Click()
            ElseIf label = "Identify Duplicates" Then
                GlobalFunctions.Mnu_DuplicateIdentify_Click()
            ElseIf label = "Identify Uniques" Then
                GlobalFunctions.Mnu_DuplicateUnique_Click()
            ElseIf label = "Remove Duplicates" Then
                GlobalFunctions.Mnu_DuplicateRemove_Click()
            ElseIf label = "Dynamic Filter" Then
                GlobalFunctions.Mnu_DynamicFilter_Click()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The object must be a Byte array, or the cast throws to the caller; passing True to
    ''' WriteAllBytes appends to an existing file instead of replacing it.
    ''' </summary>
    Private Sub SavefromResources(filepath As String, file As Object)
        Dim btes As Byte() = DirectCast(file, Byte())
        My.Computer.FileSystem.WriteAllBytes(filepath, btes, True)
    End Sub
    ''' <summary>
    ''' Converts the object with CStr and, like the byte version, appends to any existing file
    ''' rather than overwriting it.
    ''' </summary>
    Public Shared Sub SavefromResources_BatFile(filepath As String, file As Object)
        Dim btes As String = CStr(file)
        My.Computer.FileSystem.WriteAllText(filepath, btes, True)
    End Sub
    ''' <summary>
    ''' Uses the used range's row count n as the last row and keeps row 1 as the header.
    ''' </summary>
    Sub RemoveBlankRows()
        Dim sh As excel.Worksheet
        Dim iRowNum As Long
        sh = Globals.ThisAddIn.Application.ActiveSheet
        With sh
            iRowNum = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            'if the first cell Is blank (empty), autofiter won't work
            If iRowNum > 1 And Globals.ThisAddIn.Application.WorksheetFunction.CountBlank(.Range("A1:A" & CStr(iRowNum))) > 0 Then
                ' The first call turns the filter on and the "=" criterion shows only blank cells
                ' in column A; for example, with n = 10 and A4 and A7 empty, rows 1, 4 and 7 stay
                ' visible, deleting rows 2:10 removes only the visible rows 4 and 7, and the last
                ' call turns the filter off.
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A" & CStr(iRowNum)).AutoFilter()
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A" & CStr(iRowNum)).AutoFilter(Field:=1, Criteria1:="=")
                Globals.ThisAddIn.Application.ActiveSheet.Rows("2:" & CStr(iRowNum)).Delete()
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A" & CStr(iRowNum)).AutoFilter()
            End If
        End With
        sh = Nothing
    End Sub
    ''' <summary>
    ''' The copy is made by sheet name in objExcel's active workbook and placed after the original,
    ''' then that workbook is saved with alerts off so no prompt interrupts the save.
    ''' </summary>
    Private Sub Duplicate_Visible_Sheet_Click(sender As Object, e As RibbonControlEventArgs)
        ' Duplicate the active sheet after itself.
        Dim WSName As Object = Globals.ThisAddIn.Application.ActiveSheet.name

        GlobalVariable1.objExcel.ActiveWorkbook.Sheets(WSName).Copy(after:=GlobalVariable1.objExcel.ActiveWorkbook.Sheets(WSName))

        Globals.ThisAddIn.Application.DisplayAlerts = False
        GlobalVariable1.objExcel.activeworkbook.save()
        Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    ''' <summary>
    ''' After the guard, CheckVal = 1 from LoadGlobalVariables means stop: the progress bar is
    ''' closed and no form opens. Otherwise CheckVal is reset to 0 before Frm_FormatDate is shown
    ''' modally.
    ''' </summary>
    Private Sub List_Files_And_Folders_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            Verify_WhetherFileSavedInOneDrive()
            If GlobalVariable1.File_StoredInOneDrive = "Yes" Or GlobalVariable1.Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            GlobalVariable1.LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
                GlobalVariable1.EndProgressBar()
                Exit Try
            Else
                GlobalVariable1.CheckVal = 0
                GlobalVariable1.EndProgressBar()
                Using objFrmFormatDate As New Frm_FormatDate
                    objFrmFormatDate.ShowDialog()
                End Using
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The tag carries a workbook name and the label a sheet name; if the workbook is not open or
    ''' the sheet is missing, the lookup throws and the click silently does nothing.
    ''' </summary>
    Private Sub Button_Click(sender As Object, e As RibbonControlEventArgs)
        Dim fileName As String
        Dim sheetName As String
        fileName = sender.tag
        sheetName = sender.label
        Try
            Globals.ThisAddIn.Application.Workbooks(fileName).Worksheets(sheetName).activate

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the patch address from GlobalVariable1.LatestVersion and hands it to a new mainForm
    ''' shown without waiting, so the download itself is left to that form.
    ''' </summary>
    Private Sub BalloonClicked()
        Client = New WebClient()

        'eCAAT_Setup_Patch_7.0.exe, eCAAT_Setup_Patch_7.1.exe ........

        Dim Patchname As String
        Patchname = "eCAAT_Setup_Patch_" & GlobalVariable1.LatestVersion & ".exe"

        ' Downuri is shared on Web_update, so this base address stays set for any other code that
        ' reads it.
        Web_update.Downuri = "https://downloads.example/setups/"

        'file name get
        Dim Downuril As String
        Downuril = Web_update.Downuri & Patchname

        Dim mainFormObj As mainForm = New mainForm
        With mainFormObj
            .txtFileName.Text = Downuril
            .Show()
        End With

    End Sub

    ''' <summary>
    ''' The order matters: LoadGlobalVariables runs before RemovingSpecialCharctersFromColumnName,
    ''' which can set CloseForm to "True" to abort before any form opens.
    ''' </summary>
    Private Sub Mnu_IdentifyDuplicatesRows_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_DuplicatesInSameRow.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If GlobalVariable1.File_StoredInOneDrive = "Yes" Or GlobalVariable1.Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Try
            Else
                ' On CheckVal = 1, Exit Try skips both the form and the most-used entry, but
                ' screen updating is still restored after the Try.
                If GlobalVariable1.CheckVal = 1 Then
                    GlobalVariable1.EndProgressBar()
                    Exit Try
                Else
                    GlobalVariable1.CheckVal = 0
                    GlobalVariable1.EndProgressBar()
                    Using ObjFrmDsR As New FrmDuplicatesInSameRow
                        ObjFrmDsR.ShowDialog()
                    End Using

                End If
                GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Duplicates - In Same Row")
            End If
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_DuplicatesInSameRow.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Mnu_PurifyExcel_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_PurifyExcel.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If GlobalVariable1.File_StoredInOneDrive = "Yes" Or GlobalVariable1.Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' Both undo fields are cleared first, so a failed backup leaves them Nothing instead of
        ' pointing at an earlier workbook's copy.
        GlobalVariable1.UndoFileLocation = Nothing
        GlobalVariable1.UndoFileName = Nothing
        Try
            Dim Reportpath As String = Nothing
            Reportpath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            GlobalVariable1.UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The lookahead splits only at the last dot, so "Q1.sales.xlsx" gives "Q1.sales" and
            ' "xlsx"; a name with no dot gives one element, and indexing element 1 then throws,
            ' skipping the backup with UndoFileLocation still Nothing.
            Dim Undofile() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            ' Hour, minute and second are not zero-padded: "Book1.xlsx" at 14:05:09 gives
            ' "Book1_undo" & yyyyMMdd & "_14_5_9".
            Undofile(0) = Undofile(0) & "_undo" & Now.ToString("yyyyMMdd") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

            ' File.Delete does not throw when the file is absent, but it does throw when the
            ' UndoFiles folder is missing, which also skips the backup.
            System.IO.File.Delete(Reportpath & "\" & Undofile(0) & "." & Undofile(1))

            GlobalVariable1.UndoFileLocation = Reportpath & "\" & Undofile(0) & "." & Undofile(1) & ""
            ' SaveCopyAs writes the backup without changing the open workbook's path or saved
            ' state.
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(GlobalVariable1.UndoFileLocation)
        Catch ex As Exception

        End Try
        ' Unlike the other handlers, this path never checks CheckVal, so the harmonise form opens
        ' whether or not the backup succeeded.
        GlobalVariable1.LoadGlobalVariables()
        Try
            Dim objFrm_HarmoniseWorksheet As New Frm_HarmoniseWorksheet
            objFrm_HarmoniseWorksheet.ShowDialog()
        Catch ex As Exception

        End Try
        GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Harmonise Sheet")
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_PurifyExcel.Label, Group_Curate.Label, Mnu_Transform.Label))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Mnu_TipOfTheDay_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_TipOfTheDay.Click
        Using ObjFrm_TipOftheDay As New Frm_TipOftheDay
            ObjFrm_TipOftheDay.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Follows the same CloseForm and CheckVal checks as the same-row duplicate handler, and also
    ''' needs at least one entry in gCFStr before Frm_PANValidation opens.
    ''' </summary>
    Private Sub Mnu_PANValidation_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_PANValidation.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If GlobalVariable1.File_StoredInOneDrive = "Yes" Or GlobalVariable1.Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Try
            Else
                If GlobalVariable1.CheckVal = 1 Then
                    GlobalVariable1.EndProgressBar()
                    Exit Try
                Else
                    GlobalVariable1.CheckVal = 0
                    GlobalVariable1.EndProgressBar()
                    If GlobalVariable1.gCFStr.Count = 0 Then
                        MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Exit Sub returns before the usage tracking at the end of this handler, so
                        ' the screen updating is restored here.
                        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                        Exit Sub
                    Else
                        Using ObjFrmPANValidation As New Frm_PANValidation
                            ObjFrmPANValidation.ShowDialog()
                        End Using
                    End If

                End If

                GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Vallidate Patterns")
            End If
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The "Validate -" prefix separates this event from other uses of the same menu label
            ' in the usage data.
            Task.Run(Function() GlobalFunctions.Add_MixPanel("Validate -" + Mnu_PANValidation.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Follows the PAN validation flow step for step, including the gCFStr check, but opens
    ''' Frm_ValidateGSTIN and records its own usage label.
    ''' </summary>
    Private Sub Mnu_ValidateGSTIN_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_ValidateGSTIN.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If GlobalVariable1.File_StoredInOneDrive = "Yes" Or GlobalVariable1.Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Try
            Else
                If GlobalVariable1.CheckVal = 1 Then
                    GlobalVariable1.EndProgressBar()
                    Exit Try
                Else
                    GlobalVariable1.CheckVal = 0
                    GlobalVariable1.EndProgressBar()
                    If GlobalVariable1.gCFStr.Count = 0 Then
                        MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' As in PAN validation, this return skips the tracking below, so the screen
                        ' updating is restored here.
                        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                        Exit Sub
                    Else
                        Using objFrmValidateGSTIN As New Frm_ValidateGSTIN
                            objFrmValidateGSTIN.ShowDialog()
                        End Using
                    End If

                End If
                GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Vallidate GSTIN")
            End If
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel("Validate -" + Mnu_ValidateGSTIN.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception

        End Try
    End Sub
End Class
