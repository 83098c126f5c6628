' Ribbon click handlers for the duplicate, collate and sampling commands, most following one
' sequence: a storage and instance guard, loading shared globals and cleaning column names,
' opening the matching modal dialog, recording usage, restoring Excel's display state and posting
' a usage event on a background task. State moves through shared globals that the guard and loader
' set and these handlers read (File_StoredInOneDrive, Multiple_InstanceStatus, CloseForm, CheckVal
' and the field lists), so those calls must run before the checks. Option Compare Text makes every
' string comparison here case-insensitive. The identify-duplicates handler also clears two
' specific whole-cell values from the chosen columns after its dialog closes.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Partial Public Class Ribbon1


    ''' <summary>
    ''' Opens the identify-duplicates dialog, then for the "WithBlank" choice clears the marker
    ''' values from each chosen column and returns to the sheet named in IdentifyDupShtName.
    ''' </summary>
    Private Sub Mnu_DuplicateIdentify_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_DuplicateIdentify.Click
        Try
            ' Sets File_StoredInOneDrive and Multiple_InstanceStatus, which are read right after;
            ' if the call throws, the empty Catch lets the command carry on as if neither flag
            ' were set.
            Verify_WhetherFileSavedInOneDrive()
            ' Because of Option Compare Text, "YES" or "yes" also stop the command here.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Dim sheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name

        Try

            ' The loader must run before the cleaner and before CloseForm, CheckVal and
            ' gCFAllFields are read, since those checks depend on what it sets.
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            ' Any Exit Sub in this block leaves the whole handler, so the column cleanup, sheet
            ' activation, display restore and usage event below are all skipped.
            If CloseForm = "True" Then
                Exit Sub
            End If
            ' CheckVal = 1 only ends the progress bar and skips the dialog; any other value, for
            ' example 2, is reset to 0 and the dialog is shown.
            If CheckVal = 1 Then
                EndProgressBar()

            Else
                CheckVal = 0
                EndProgressBar()
                ' With no fields at all the user gets a message and nothing else runs.
                If gCFAllFields.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmDataIdentifyDuplicates As New FrmDataIdentifyDuplicatesNew
                frmDataIdentifyDuplicates.ShowDialog()

            End If
            ' Usage is recorded even when CheckVal = 1 kept the dialog from opening.
            eCAAT_UpdateMostUsedFunctions("Duplicates - Identify Duplicates")

        Catch ex As Exception

        End Try

        Try

            ' Screen updating and alerts stay off through the Select and Replace calls below;
            ' ExcelDisplayAndScreenupdationTrueStatus turns them back on later in this handler.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Only "WithBlank" changes cells; Identify_BlankStatus and
            ' Identify_DuplicatesColumnName are read as left by the dialog.
            If Identify_BlankStatus = "WithBlank" Then

                For ii As Integer = 0 To Identify_DuplicatesColumnName.Count - 1
                    Dim selCol As String = Identify_DuplicatesColumnName(ii).ToString
                    ' gCFNum is tested first, so a name found in both lists takes the numeric
                    ' path; a name in neither list leaves its column untouched.
                    If gCFNum.Contains(selCol) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                        ' Finds the header in row 1 as a whole, case-insensitive match starting
                        ' after the active cell; if no header matches, Find returns Nothing, the
                        ' Select throws, and the Catch ends the loop so later columns are not
                        ' processed.
                        Globals.ThisAddIn.Application.Selection.Find(What:=selCol, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
                        Dim currCellVal As String
                        currCellVal = Globals.ThisAddIn.Application.Selection.Address
                        ' The address of the found header cell goes through REMOVEALPHA, and the
                        ' result is used as both ends of the Columns range below.
                        currCellVal = REMOVEALPHA(currCellVal)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns(currCellVal & ":" & currCellVal & "").Select
                        ' In numeric columns only cells whose whole content is 1020304050 are
                        ' emptied; cells that merely contain those digits are kept.
                        Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        ' Selecting A1 moves the active cell back before the next column's Find,
                        ' which searches after the active cell.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select

                    ElseIf gCFStr.Contains(selCol) Then

                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                        Globals.ThisAddIn.Application.Selection.Find(What:=selCol, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
                        Dim currCellVal As String
                        currCellVal = Globals.ThisAddIn.Application.Selection.Address
                        currCellVal = REMOVEALPHA(currCellVal)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(currCellVal & ":" & currCellVal & "").Select
                        ' In text columns only cells equal to eCE_DupIdent as a whole, in any
                        ' letter case, are emptied.
                        Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                    End If
                Next
            ElseIf Identify_BlankStatus = "WithOutBlank" Then

            End If
        Catch ex As Exception

        End Try

        Try
            ' If IdentifyDupShtName names no open sheet the error is ignored and the current sheet
            ' stays active.
            Globals.ThisAddIn.Application.Sheets(IdentifyDupShtName).Activate
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()


        Try
            ' The task is not awaited; the Try only covers starting it, so an error raised inside
            ' Add_MixPanel stays in the task and does not reach this handler.
            Dim currentTask As Task = Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_DuplicateIdentify.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Same guard, load and check sequence as the identify-duplicates command, but opens the
    ''' identify-uniques dialog and does no cell cleanup afterwards.
    ''' </summary>
    Private Sub Mnu_DuplicateUnique_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_DuplicateUnique.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            ' As elsewhere, CheckVal = 1 skips the dialog and any other value is reset to 0 before
            ' it opens.
            If CheckVal = 1 Then
                EndProgressBar()

            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmDataIdentifyUniques As New FrmDataIdentifyUniquesNew
                frmDataIdentifyUniques.ShowDialog()

            End If
            eCAAT_UpdateMostUsedFunctions("Duplicates - Identify Uniques")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim currentTask As Task = Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_DuplicateUnique.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Opens the remove-duplicates dialog through the same guard, load and field checks; an early
    ''' exit skips the display restore and the usage event.
    ''' </summary>
    Private Sub Mnu_DuplicateRemove_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_DuplicateRemove.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                If gCFAllFields.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmDataIdentifyUniques As New FrmDataRemoveDuplicatesNew

                frmDataIdentifyUniques.ShowDialog()

            End If
            eCAAT_UpdateMostUsedFunctions("Duplicates - Remove Duplicates")
        Catch ex As Exception

        End Try


        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim currentTask As Task = Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_DuplicateRemove.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Opens the same-same-similarity dialog after the usual guard, load and field checks.
    ''' </summary>
    Private Sub Mnu_SameSameSimilarity_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SameSameSimilarity.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()

            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmDataIdentifyUniques As New Frm_SameSameSimilarity
                frmDataIdentifyUniques.ShowDialog()

            End If

        Catch ex As Exception

        End Try
        ' Outside the Try, so usage is recorded even if the dialog threw, though not after an Exit
        ' Sub above.
        eCAAT_UpdateMostUsedFunctions("Duplicates - Same Same Different")
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim currentTask As Task = Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_SameSameSimilarity.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Opens the collate dialog; unlike the other commands it shows the dialog without checking
    ''' whether any field is available.
    ''' </summary>
    Private Sub Mnu_DataAggregation_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_DataAggregation.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' GFName is set before LoadGlobalVariables runs, so the loader and the dialog see
        ' "Collate" as the current function name.
        GFName = "Collate"

        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()

            Else
                CheckVal = 0
                EndProgressBar()
                Dim DataAggr As New Frm_Data_Aggregation1
                DataAggr.ShowDialog()

            End If
            eCAAT_UpdateMostUsedFunctions("Collate")

        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim currentTask As Task = Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_DataAggregation.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Opens the systematic sampling dialog through the usual guard, load and field checks, and
    ''' logs the event under the sampling group.
    ''' </summary>
    Private Sub Mnu_Systematic_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Systematic.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()

            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmSystematicSampling As New FrmSystematicSampling

                frmSystematicSampling.ShowDialog()

            End If
            eCAAT_UpdateMostUsedFunctions("Systematic")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim currentTask As Task = Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_Systematic.Label, Group_Sampling.Label, Mnu_By_Selection.Label))
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Opens the random sampling dialog through the same sequence, recording usage as "Random -
    ''' No.of Items".
    ''' </summary>
    Private Sub Mnu_Random_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Random.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()

            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmRandomSampling As New FrmRandomSampling

                frmRandomSampling.ShowDialog()

            End If
            eCAAT_UpdateMostUsedFunctions("Random - No.of Items")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim currentTask As Task = Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_Random.Label, Group_Sampling.Label, Mnu_By_Selection.Label))
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Runs only LoadGlobalVariables before branching: no storage guard, no column-name cleaning
    ''' and no CloseForm check, and the dialog branch does not call EndProgressBar.
    ''' </summary>
    Private Sub Mnu_StratifiedRandom_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_StratifiedRandom.Click

        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()

            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

                    Exit Sub
                End If
                Dim frmsatisfiedRandom As New FrmSatisfiedRandomSampling
                frmsatisfiedRandom.ShowDialog()

            End If
            eCAAT_UpdateMostUsedFunctions("Random -Profile -Stratified")
            ' These steps sit inside the outer Try, so an error from the dialog skips the display
            ' restore and the usage event.
            ExcelDisplayAndScreenupdationTrueStatus()

            Try
                Dim currentTask As Task = Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_StratifiedRandom.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
            Catch
            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the numeric stratified sampling dialog, requiring at least one numeric field rather
    ''' than any field, and runs outside a Try so errors from the loader reach the ribbon.
    ''' </summary>
    Private Sub Mnu_Sampl_SatNumericB_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_SatNumericB.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' IsitForSampling goes back to False after the dialog closes, or when no numeric field
        ' or anything else stops the command before it.
        IsitForSampling = True


        ' Nothing checks CheckVal here; once CloseForm passes, the progress bar is ended and the
        ' numeric field check follows.
        LoadGlobalVariables()
        RemovingSpecialCharctersFromColumnName()
        If CloseForm = "True" Then
            IsitForSampling = False
            Exit Sub
        End If

        EndProgressBar()

        ' With gCFNum empty the user is told no numeric field exists; the sampling flag is cleared
        ' before leaving.
        If gCFNum.Count = 0 Then
            System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            IsitForSampling = False
            Exit Sub
        Else

            Dim FrmsatisfiedNumeric As New frmsatisfiedRandomNumeric
            ' Setting Text before ShowDialog gives the dialog the caption "Numeric".
            FrmsatisfiedNumeric.Text = "Numeric"
            FrmsatisfiedNumeric.ShowDialog()
            IsitForSampling = False
        End If
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' Logged under the sampling group and the random-profile menu, the same pair used by
            ' the stratified random command.
            Dim currentTask As Task = Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_Sampl_SatNumericB.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch
        End Try

    End Sub


End Class
