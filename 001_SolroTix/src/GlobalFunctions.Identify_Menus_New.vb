' Menu entry points that open the duplicate, gap, outlier, formatting, validation, sequence,
' comparison and sampling dialogs. Each handler calls LoadGlobalVariables before any check, then
' reads shared state right after it: the CheckVal flag and the field lists gCFAllFields, gCFNum,
' gCFMoney, gCFDate and gCFStr. That call must therefore stay ahead of the checks. Forms are shown
' modally, so a handler blocks until the user closes the dialog and only then reaches
' eCAAT_UpdateMostUsedFunctions with its usage label. The sampling handlers also raise the shared
' Sampling_Status flag just before their dialog and lower it afterwards, on both the normal and
' the exception path.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Every menu handler below follows this pattern. It loads the sheet's field lists and skips
    ''' the dialog when CheckVal is 1. It refuses with a message when the needed list is empty, and
    ''' otherwise shows the form modally and records usage. Exit Sub on an empty list leaves the
    ''' whole Sub, so nothing is recorded then. Most handlers swallow errors without any message
    ''' to the user.
    ''' </summary>
    Public Shared Sub Mnu_DuplicateUnique_Click_New()
        Try


            LoadGlobalVariables()
            ' When CheckVal is 1 the empty branch opens nothing, yet control still falls through
            ' to the usage call below, so the feature is counted although no dialog was shown.
            If CheckVal = 1 Then
            Else
                ' Any value other than 1 is set to 0 here, so a CheckVal of 2 on entry leaves this
                ' handler as 0.
                CheckVal = 0
                ' The single-line If runs both MessageBox.Show and Exit Sub only when the list is
                ' empty; with one or more fields both are skipped and the form opens.
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim D_Form As FrmDataIdentifyUniquesNew = New FrmDataIdentifyUniquesNew
                D_Form.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Duplicates - Identify Uniques")
        Catch ex As Exception
            ' Unlike most handlers in this class, this one shows the exception text instead of
            ' swallowing it; an exception from the dialog also skips the usage call above.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Shared Sub Mnu_DuplicateRemove_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim D_Form As FrmDataRemoveDuplicatesNew = New FrmDataRemoveDuplicatesNew
                D_Form.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Duplicates - Remove Duplicates")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_SameSameSimilarity_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim FrmSameSameSimilarity As Frm_SameSameSimilarity = New Frm_SameSameSimilarity
                FrmSameSameSimilarity.ShowDialog()
            End If

        Catch ex As Exception

        End Try
        ' Because this call sits after End Try, it runs even when the dialog throws and the empty
        ' Catch swallows the exception; only the Exit Sub on an empty list skips it.
        eCAAT_UpdateMostUsedFunctions("Duplicates - Same Same Different")
    End Sub

    Public Shared Sub Mnu_IdentifyDuplicatesRows_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' No field-list check comes before this form, so it opens even when the sheet has
                ' no fields.
                Dim DuplicatesInSameRowForm As FrmDuplicatesInSameRow = New FrmDuplicatesInSameRow
                DuplicatesInSameRowForm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Duplicates - In Same Row")
        Catch ex As Exception

        End Try
    End Sub


    Public Shared Sub Mnu_GapsNumericB_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Only gCFNum counts here, so a sheet with five text fields and no numeric ones
                ' still gets the refusal message.
                If gCFNum.Count = 0 Then MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim GAPSFormNum As FrmGAPSNumeric = New FrmGAPSNumeric
                GAPSFormNum.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Gaps - Numeric")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_GapsDateB_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Date gaps need at least one entry in gCFDate; fields of other types do not
                ' satisfy this check.
                If gCFDate.Count = 0 Then MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim GAPSFormDate As FrmGAPSDate = New FrmGAPSDate
                GAPSFormDate.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Gaps - Date")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_GapsCharacterB_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim GAPSFormchar As FrmGAPSCharacter = New FrmGAPSCharacter
                GAPSFormchar.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Gaps - Character")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_OutMask_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim OutMaskForm As Frm_Mask = New Frm_Mask
                OutMaskForm.ShowDialog()
            End If

        Catch ex As Exception

        End Try
        ' As in Mnu_SameSameSimilarity_Click_New, this call sits after End Try, so it is reached
        ' after a swallowed exception as well as on CheckVal = 1.
        eCAAT_UpdateMostUsedFunctions("Outliers - By Mask")
    End Sub

    Public Shared Sub Mnu_OutofBounds_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim OutOfForm As FrmOutofValues = New FrmOutofValues
                OutOfForm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Outliers - By Bounds")
    End Sub

    Public Shared Sub Mnu_Outliers_Click_New()
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' The And operator evaluates both counts, and the handler refuses only when both
                ' lists are empty; gCFNum.Count = 0 with gCFMoney.Count = 2 still opens the form.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim OutForm As FrmAnalysisOutLiers = New FrmAnalysisOutLiers
                OutForm.ShowDialog()
            End If
            ' This call is inside the Try, so an exception from the form skips it, unlike the Mask
            ' and Bounds handlers above.
            eCAAT_UpdateMostUsedFunctions("Outliers - By Numbers")
        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub Mnu_FormattingCharacter_Click_New()
        ' UndoFileLocation is cleared before the Try and before any check, so it ends up Nothing
        ' even when the handler refuses for lack of fields or CheckVal is 1.
        UndoFileLocation = Nothing
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Fields available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim FmtDateForm As Frm_FormattingCharacters = New Frm_FormattingCharacters
                FmtDateForm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        ' Being outside the Try, the Format usage is recorded after a swallowed exception too.
        eCAAT_UpdateMostUsedFunctions("Format")
    End Sub

    Public Shared Sub Mnu_MandatoryData()
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
                ' Here CheckVal = 1 is not silent: the progress bar is ended and the user is asked
                ' to rename the worksheet. The usage call below still runs after this branch.
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim FrmValidateMandatoryData As Frm_Validate_MandatoryData = New Frm_Validate_MandatoryData
                FrmValidateMandatoryData.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Validate Mandatory Data")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_TrailingSpacesNRows()
        GFName = "Identify TrailingSpacesNRows"
        ' This handler has no Try, so an exception from LoadGlobalVariables, the form or the usage
        ' call goes to the caller instead of being swallowed.
        LoadGlobalVariables()
        If CheckVal = 1 Then
        Else
            CheckVal = 0
            ' No empty-list check guards this form, unlike most handlers here.
            Dim specificchar As Frm_IdentifySpecificCharacter = New Frm_IdentifySpecificCharacter
            specificchar.ShowDialog()
        End If
        eCAAT_UpdateMostUsedFunctions("TrailingSpacesNRows")


    End Sub

    Public Shared Sub Mnu_DateDiffB_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' The date-difference form needs at least one gCFDate entry, and its usage is
                ' recorded under the label Date Sequence.
                If gCFDate.Count = 0 Then MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim DateReconForm As FrmDateDifference = New FrmDateDifference
                DateReconForm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Date Sequence")
        Catch ex As Exception

        End Try
    End Sub


    Public Shared Sub Mnu_SequenceB_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Only gCFNum is consulted, so a sheet whose numbers appear only in gCFMoney is
                ' refused here, while the outliers handlers would accept it.
                If gCFNum.Count = 0 Then MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim SeqForm As FrmSequence = New FrmSequence
                SeqForm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Numeric Sequence")
        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub Mnu_IdentifyChanges_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                ' DemoLic_ValidationMsg runs after the field check and outside the inner Try. An
                ' exception from it lands in the silent outer Catch and skips the usage call.
                DemoLic_ValidationMsg()
                ' The inner Try reports a failure in the form and skips the usage line that
                ' follows it.
                Try
                    Dim IdentifyChangesForm As FrmIdentifyChanges = New FrmIdentifyChanges
                    IdentifyChangesForm.ShowDialog()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                ' Usage is recorded inside the Else branch, so a CheckVal of 1 records nothing
                ' here, unlike most handlers in this class.
                eCAAT_UpdateMostUsedFunctions("Identify Changes")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_CompareSheet_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                ' As in Mnu_IdentifyChanges_Click_New, this call is outside the inner Try, so an
                ' exception from it reaches the outer Catch below.
                DemoLic_ValidationMsg()
                ' This is the same inner Try as in Mnu_IdentifyChanges_Click_New. Here usage is
                ' recorded after the outer End Try, so it also runs on CheckVal = 1.
                Try
                    Dim CompareSheetForm As Frm_CompareSheets_Changes = New Frm_CompareSheets_Changes
                    CompareSheetForm.ShowDialog()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            End If

        Catch ex As Exception
            ' This outer Catch reports the message and exits. Any failure in the Try, including
            ' LoadGlobalVariables or DemoLic_ValidationMsg, therefore leaves the usage unrecorded.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' This call is outside both Try blocks, so it also runs when CheckVal is 1.
        eCAAT_UpdateMostUsedFunctions("Compare Sheet")
    End Sub

    Public Shared Sub Mnu_Systematic_Click_New()

        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim SysForm As FrmSystematicSampling = New FrmSystematicSampling
                SysForm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Systematic")
        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub Mnu_Random_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

                Dim RdmForm As FrmRandomSampling = New FrmRandomSampling
                RdmForm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Random - No.of Items")
        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub Mnu_StratifiedRandom_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Dim Rdm As FrmSatisfiedRandomSampling = New FrmSatisfiedRandomSampling
                Rdm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Random -Profile -Stratified")
        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub Mnu_Sampling_QuickSummarise_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                ' Sampling_Status is raised only on the dialog path, after the empty-list check,
                ' so the Exit Sub path leaves the flag as it was on entry.
                Sampling_Status = True
                Dim SummaryForm As FrmSummarize = New FrmSummarize
                SummaryForm.ShowDialog()
            End If
            ' The flag is lowered both after the CheckVal = 1 branch and after the dialog closes.
            ' The Catch repeats the reset because an exception from the form skips this line.
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Random -Profile - Summarized")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    Public Shared Sub Mnu_Sampling_Classify_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' The checks run in order: with no character and no numeric fields, only the
                ' character message appears and gCFNum is never examined.
                If gCFStr.Count = 0 Then MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                If gCFNum.Count = 0 Then MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Sampling_Status = True
                Dim ClassifyForm As FormAnalysisClassify = New FormAnalysisClassify
                ClassifyForm.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Random -Profile - Classified")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    Public Shared Sub Mnu_Sampling_AgingSummary_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Two separate guards apply, date first and then numeric; a sheet with dates but
                ' no numeric field is refused by the second one.
                If gCFDate.Count = 0 Then MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                If gCFNum.Count = 0 Then MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Sampling_Status = True
                Dim agingForm As FrmAging = New FrmAging
                agingForm.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Random -Profile - Aging")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    Public Shared Sub Mnu_Sampling_MIS_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0

                If gCFDate.Count = 0 Then MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                If gCFNum.Count = 0 Then MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Sampling_Status = True
                Dim MisForm As FrmMIS_Sampling = New FrmMIS_Sampling
                MisForm.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Random -Profile - MIS")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    Public Shared Sub Mnu_Sampling_Number_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Sampling_Status = True
                ' This is the same FrmAnalysisOutLiers form that Mnu_Outliers_Click_New opens, but
                ' here Sampling_Status is True while it is shown and the usage label differs.
                Dim OutForm As FrmAnalysisOutLiers = New FrmAnalysisOutLiers
                OutForm.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Random-Analysis - Outliers")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    Public Shared Sub Mnu_Sampling_ParetoAnalysis_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Pareto accepts any field type and refuses only when gCFAllFields is completely
                ' empty.
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Sampling_Status = True
                Dim ParetoForm As Frm_ParatoAnalysis = New Frm_ParatoAnalysis
                ParetoForm.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Random-Analysis -Pareto Analysis")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    Public Shared Sub Mnu_Sampling_ABCAnalysis_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Sampling_Status = True
                Dim ABCForm As Frm_ABCAnalysis = New Frm_ABCAnalysis
                ABCForm.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Random-Analysis - ABC")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    Public Shared Sub Mnu_Sampling_ABCDAnalysis_Click_New()
        Try


            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Frm_PatternAnalysis serves the ABCD entry and needs both a character field and a
                ' numeric field, with the character list checked first.
                If gCFStr.Count = 0 Then MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                If gCFNum.Count = 0 Then MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                Sampling_Status = True
                Dim PATTERNForm As Frm_PatternAnalysis = New Frm_PatternAnalysis
                PATTERNForm.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Random-Analysis - ABCD")
        Catch ex As Exception
            ' As in every sampling handler here, the Catch lowers Sampling_Status without any
            ' message, so a failing form shows the user no error.
            Sampling_Status = False
        End Try
    End Sub
End Class
