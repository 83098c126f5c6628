' Menu launchers for the compare, compute, sampling, analysis and file-combining tools. Nearly all
' of them follow the same path: call LoadGlobalVariables, test the shared CheckVal flag, make sure
' the field lists the tool needs (gCFNum, gCFDate, gCFStr, gCFMoney, gCFAllFields) or
' AvailableSheets are not empty, then open the tool's form modally. LoadGlobalVariables runs
' before any of those lists is read, so it must stay the first step. A missing field type produces
' an information message and a Return from inside the Try, which also skips the usage record.
' Otherwise eCAAT_UpdateMostUsedFunctions is called with the tool's label once the form closes,
' and any exception is shown in an error box.
Imports System.IO
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32

Imports WINCER_GRD
Imports WINCER_PF
Imports WINCER_Tab.CustomTabControl
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Opens the strata form only when a numeric field is loaded. When CheckVal is 1, the progress
    ''' bar is ended before a message asks for a worksheet name without special characters, and no
    ''' form opens.
    ''' </summary>
    Public Shared Sub Compare_Mnu_ByStrata()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Resets the flag to 0 on this path, so any value other than 1 is left at 0 for
                ' the next launcher.
                CheckVal = 0
                ' An empty numeric list stops here. Because the Return is inside the Try, the
                ' usage record at the end is skipped too.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim Frm_StrataAnalysis As New Frm_StrataAnalysis
                ' ShowDialog blocks until the user closes the form, so the usage record below is
                ' written only after the tool has finished.
                Frm_StrataAnalysis.ShowDialog()
            End If
            ' This sits after End If, so it runs both after the dialog and in the CheckVal = 1
            ' branch. A rejected worksheet name still counts as a use of Strata Analysis.
            eCAAT_UpdateMostUsedFunctions("Strata Analysis")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Needs both a date field and a numeric field. The date test comes first, so a sheet with
    ''' neither gets only the date message before returning.
    ''' </summary>
    Public Shared Sub Compare_Mnu_ByPeriod()
        Try
            LoadGlobalVariables()
            ' Same invalid-name handling as the strata launcher: the progress bar ends, the
            ' message shows, no form opens and the usage record still runs.
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                Dim Frm_ByPeriodAnalysis As New Frm_ByPeriodAnalysis
                Frm_ByPeriodAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Period")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same two checks as the period launcher, in the same order. Here CheckVal = 1 falls into an
    ''' empty branch with no message and no EndProgressBar call, and "Aging" is still recorded.
    ''' </summary>
    Public Shared Sub Mnu_AgingAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim aging As New Frm_AgingAnalysis
                aging.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Aging")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Ends the progress bar in both branches. On the normal path it ends before the field checks,
    ''' so the bar is closed even when a missing date or numeric field stops the launch.
    ''' </summary>
    Public Shared Sub Mnu_MonthlyAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                ' Opens the monthly form only after both the date check and the numeric check have
                ' passed.
                Dim Month As New Frm_MonthlyAnalysis
                Month.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Monthly")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same launch path as the aging launcher: CheckVal = 1 is silent, then a date field and a
    ''' numeric field are required, in that order.
    ''' </summary>
    Public Shared Sub Mnu_DayOfWeekAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim day_of_week As New Frm_DayofWeek_Analysis
                day_of_week.ShowDialog()
            End If
            ' Recorded after the dialog closes, and also when the flag branch was taken, but not
            ' after either early Return.
            eCAAT_UpdateMostUsedFunctions("Day Of Week")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same date-then-numeric gate as the other period tools. Only the form it opens and the usage
    ''' label differ.
    ''' </summary>
    Public Shared Sub Mnu_QuarterlyAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim Frm_QuarterlyAnalysis As New Frm_QuarterlyAnalysis
                Frm_QuarterlyAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Quarterly")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Needs only a numeric field. A CheckVal of 1 gives no message, and control still leaves the
    ''' Try normally and reaches the usage record after End Try.
    ''' </summary>
    Public Shared Sub Mnu_MVF_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                ' A date field is not required here, unlike the monthly, quarterly and aging
                ' tools.
                Dim MVF As New Frm_MVF
                MVF.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' This sits outside the Try; an exception or a Return from the field check skips it.
        eCAAT_UpdateMostUsedFunctions("Max. Variance Factor")

    End Sub
    ''' <summary>
    ''' Same shape as the variance factor launcher: a numeric-only gate, and a Catch that returns so
    ''' an error leaves no usage record.
    ''' </summary>
    Public Shared Sub Mnu_RSF_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim RSF As New Frm_RSF
                RSF.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' Outside the Try, as in the variance factor launcher; an exception or a Return from the
        ' field check skips it.
        eCAAT_UpdateMostUsedFunctions("Relative Size Factor")

    End Sub
    ''' <summary>
    ''' Sampling launcher that requires a date field and then a numeric field before opening
    ''' FrmMIS_Sampling. A silent CheckVal = 1 still records "MIS".
    ''' </summary>
    Public Shared Sub Mnu_MisB_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                Dim MIS As New FrmMIS_Sampling
                MIS.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("MIS")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Requires at least one character field. The numeric and date lists are not consulted.
    ''' CheckVal = 1 shows the worksheet-name message after ending the progress bar.
    ''' </summary>
    Public Shared Sub Mnu_Compute_Compare()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' Opened only when gCFStr has entries. The form closes before "Compute & Compare"
                ' is recorded.
                Dim comp As New Frm_Compute_Compare
                comp.ShowDialog()

            End If
            eCAAT_UpdateMostUsedFunctions("Compute & Compare")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate as the compute-and-compare launcher, a character field and the worksheet-name
    ''' message, but it opens the operator-based form and records its own label.
    ''' </summary>
    Public Shared Sub Mnu_Compute_Validate()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                Dim ComputeAndCompare As New Frm_ComputeAndCompareWithOperators
                ComputeAndCompare.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Compute & Validate")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Accepts any field type: only gCFAllFields must be non-empty. As in the monthly launcher,
    ''' EndProgressBar runs in both branches and before the field check.
    ''' </summary>
    Public Shared Sub Mnu_Compute4Conditions()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim Frmcompute As New Frm_Compute4Conditions
                Frmcompute.ShowDialog()
            End If
            ' Runs after the dialog and on the CheckVal = 1 path, but an empty field list returns
            ' before reaching it.
            eCAAT_UpdateMostUsedFunctions("Compute4Conditions")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Either numeric or money fields are enough to open the number analysis form.
    ''' </summary>
    Public Shared Sub Mnu_NumberAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' VB's And evaluates both counts and is True only when both lists are empty. For
                ' example, with 0 numeric and 3 money fields, True And False gives False, so the
                ' form opens. With 0 and 0 the message shows and the launch ends.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim number As New Frm_NumberAnalysis
                number.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Numeric")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Requires a character field. A CheckVal of 1 skips the check silently and still records
    ''' "Character".
    ''' </summary>
    Public Shared Sub Mnu_CharacterAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim character As New Frm_CharacterAnalysis
                character.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Character")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Shared Sub Mnu_ExceptionalReport_Click_New()
        ' Cleared before the Try and before the flag test. Every launch of the exception report,
        ' even one stopped by CheckVal, a missing field or an exception, therefore starts with
        ' UndoFileLocation set to Nothing.
        UndoFileLocation = Nothing
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Any field type satisfies the exception report. Only a sheet with no fields at
                ' all stops it.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim Frm_ExceptionReport As New Frm_ExceptionReport
                Frm_ExceptionReport.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Exceptions")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Gated only on gCFAllFields. Like the variance factor and relative size launchers, its Catch
    ''' returns, so a failure leaves no usage record.
    ''' </summary>
    Public Shared Sub Mnu_ListToFind_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim LIST As New Frm_ListToFind
                LIST.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' Outside the Try; an exception or a Return from the field check skips it.
        eCAAT_UpdateMostUsedFunctions("List To Find")

    End Sub
    ''' <summary>
    ''' Uses the same numeric-or-money rule as number analysis, so money fields alone are enough to
    ''' open the checker.
    ''' </summary>
    Public Shared Sub Mnu_NumberChecker_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' True only when both lists are empty. One numeric field and no money field gives
                ' False And True = False, and the form opens.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim number As New Frm_NumberChecker
                number.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Verify Numbers")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Any field type is enough for the dynamic query form. Only an empty gCFAllFields stops it.
    ''' </summary>
    Public Shared Sub Mnu_QueryByValues_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim list As New FrmQueryByValues
                list.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Dynamic Query")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Benford's Law accepts numeric or money fields under the same both-empty test as number
    ''' analysis.
    ''' </summary>
    Public Shared Sub Mnu_BenfordsLaw_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim number As New FrmBenfordsLaw
                number.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Benford's Law")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only gCFNum is tested here, so a sheet with money fields but no numeric fields is refused,
    ''' unlike the number analysis and Benford launchers.
    ''' </summary>
    Public Shared Sub Mnu_TrendAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim number As New FrmTrendAnalysis
                number.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Trend Analysis")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Numeric-only gate like the trend launcher. A date field is not checked before FrmTimeSeries
    ''' opens.
    ''' </summary>
    Public Shared Sub Mnu_TimeSeries_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim series As New FrmTimeSeries
                series.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Time Series")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Correlation needs two numeric fields, so there are two separate checks with different
    ''' messages.
    ''' </summary>
    Public Shared Sub Mnu_Correlation_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                ' Catches exactly one numeric field: a count of 1 passes the zero test and fails
                ' here, while 2 or more open the form. With 0, only the first message appears
                ' because its Return comes first.
                If gCFNum.Count < 2 Then
                    MessageBox.Show("Atleast two Numeric Fields required to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim frmCorrelation As New frmCorrelation
                frmCorrelation.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Correlation")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Joining needs more than one sheet and at least one field. The sheet test runs first.
    ''' </summary>
    Public Shared Sub Mnu_JoinFiles_Click_new()
        Try
            LoadGlobalVariables()
            ' Called on every path right after loading and before the flag test. No result from it
            ' is tested in this method.
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' With Count 1 the message shows and nothing opens. With 2 or more, the field
                ' check follows.
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim join As New FrmJoinFiles1
                join.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Join Files")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only the flag gates this launcher. No field or sheet count is tested before Frm_3WayMatching
    ''' opens.
    ''' </summary>
    Public Shared Sub Mnu_3WayMatching_Click_New()
        Try
            LoadGlobalVariables()
            ' Called in the same position as in the join launcher, right after loading and before
            ' the flag test.
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Dim FrmWayMatching As New Frm_3WayMatching
                FrmWayMatching.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("3-way Matching")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Shared Sub Mnu_Appand_Click_New()
        Try
            ' Clearing the list before loading means the count tested below cannot include entries
            ' left over from before this call.
            gCFAllFields.Clear()
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Any field type will do. An empty list after the reload stops the append form
                ' from opening.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim ff As New Frm_AppendFiles
                ff.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Append Files")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Two checks in order: some field must exist, then a numeric one. A sheet with only character
    ''' fields gets the numeric message.
    ''' </summary>
    Public Shared Sub Mnu_Consolidate_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim consolidate As New Frm_Consolidate
                consolidate.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Consolidate")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The Collate tool has no field check. Only the flag decides whether Frm_Data_Aggregation1
    ''' opens.
    ''' </summary>
    Public Shared Sub Mnu_DataAggregation_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Dim da As New Frm_Data_Aggregation1
                da.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after the Try in every case: after the form, on the flag path and after an error,
        ' because this Catch has no Return. Excel's screen updating and alerts are therefore
        ' switched back on whenever this launcher ends.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        ' Also outside the Try, so "Collate" is recorded even when the form threw and the error
        ' box was shown.
        eCAAT_UpdateMostUsedFunctions("Collate")
    End Sub

End Class
