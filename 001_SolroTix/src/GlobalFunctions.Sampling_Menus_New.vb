' Shared menu handlers for the sampling commands. Each one refreshes the field lists with
' LoadGlobalVariables, checks that the kinds of field it needs exist, and then opens one analysis
' form modally. Most handlers test CheckVal right after that refresh, and a value of 1 ends the
' command with a rename message instead of a form. Sampling_Status, or IsitForSampling for the
' stratified profile commands, is raised just before ShowDialog and lowered after the form closes,
' so it stays set only while the form is open. Most handlers end by passing a label to
' eCAAT_UpdateMostUsedFunctions.
Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Quadrant command. It needs at least one character field and one numeric field before it
    ''' opens Frm_PatternAnalysis1.
    ''' </summary>
    Public Shared Sub Mnu_Sampling_QuadrantAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            ' CheckVal is read only after LoadGlobalVariables has run, so the test sees the state
            ' of the worksheet that is loaded now.
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Any value other than 1 reaches this branch, and it is cleared to 0 before the
                ' form opens. The same clearing step repeats in every handler that makes the
                ' rename check.
                CheckVal = 0
                ' Each Exit Sub here leaves from inside the Try. That skips the usage call, and
                ' Sampling_Status is left untouched because it has not been raised yet.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The flag is raised only after every check has passed, so a rejected command
                ' never changes it.
                Sampling_Status = True
                Dim objfrmQuadrantAnalysis As New Frm_PatternAnalysis1()
                objfrmQuadrantAnalysis.ShowDialog()
            End If
            ' This line is reached both after the rename message and after the dialog closes, so
            ' usage is recorded even when only the message was shown.
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Random-Analysis - Quadrant")
        Catch ex As Exception
            ' The exception is swallowed without a message. The only cleanup is lowering the flag.
            Sampling_Status = False
        End Try
    End Sub
    ''' <summary>
    ''' Frequency count on a character field. It opens Temp_Frm_Classify with the by-character
    ''' selection switched on and records usage under "Classify".
    ''' </summary>
    Public Shared Sub Mnu_Sampl_TotCount()
        Try
            LoadGlobalVariables()
            ' Unlike most handlers here, the flag is raised before the rename check. The reset
            ' after End Try handles the rename and exception paths, but the Exit Sub below would
            ' skip it, so that path lowers the flag itself.
            Sampling_Status = True
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Sampling_Status = False
                    Exit Sub
                End If
                Dim objfrmFreqAnalysis As New Temp_Frm_Classify()
                ' Both settings must be in place before ShowDialog, because that call blocks until
                ' the form closes.
                objfrmFreqAnalysis.Sampling_BySelection_ByCharacter = True
                objfrmFreqAnalysis.Text = "TotCount"
                objfrmFreqAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Classify")
        Catch ex As Exception
            ' This handler shows the error text instead of swallowing it, then falls through to
            ' the reset after End Try.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Sampling_Status = False
    End Sub
    ''' <summary>
    ''' Numeric analysis. It accepts either plain numeric fields or money fields.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Analysis_Numeric()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                ' And evaluates both counts, and the command stops only when both lists are empty.
                ' For example, 0 numeric fields and 2 money fields still opens Frm_NumberAnalysis.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                End If
                Sampling_Status = True
                Dim objfrmFreqAnalysis As New Frm_NumberAnalysis
                objfrmFreqAnalysis.Text = "Numeric"
                objfrmFreqAnalysis.ShowDialog()
            End If
            Sampling_Status = False

            eCAAT_UpdateMostUsedFunctions("Numeric")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub
    ''' <summary>
    ''' Character analysis. It has the same shape as the numeric handler but needs only a character
    ''' field.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Analysis_Character()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Sampling_Status = True
                Dim objfrmFreqAnalysis As New Frm_CharacterAnalysis
                objfrmFreqAnalysis.Text = "Character"
                objfrmFreqAnalysis.ShowDialog()
            End If
            Sampling_Status = False

            eCAAT_UpdateMostUsedFunctions("Character")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub
    ''' <summary>
    ''' Statistics command. It calls LoadStatistics before LoadGlobalVariables, accepts a field of
    ''' any type, skips the rename check and records no usage.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Analysis_Statistics()
        Try
            LoadStatistics()
            LoadGlobalVariables()
            ' The flag is raised before the field check, so the empty-list exit lowers it itself;
            ' its Exit Sub would skip the reset after End Try.
            Sampling_Status = True
            If gCFAllFields.Count() = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Sampling_Status = False
                Exit Sub
            End If
            Dim objfrmFreqAnalysis As New Frm_AnalysisStatistics_Validate_New
            objfrmFreqAnalysis.Text = "Statistics"
            objfrmFreqAnalysis.ShowDialog()
        Catch ex As Exception
            ' Errors are displayed, and the flag is still lowered after End Try.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Sampling_Status = False
    End Sub
    ''' <summary>
    ''' Exception report. It needs at least one field of any type and opens Frm_ExceptionReport.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Analysis_Exception()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                End If
                Sampling_Status = True

                Dim objExReport As New Frm_ExceptionReport
                objExReport.Text = "Exceptions"
                objExReport.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Exceptions")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub
    ''' <summary>
    ''' Search by column or value. It needs at least one field of any type.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Criteria_Search()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                End If
                Sampling_Status = True
                Dim objSearchByValuesAndColums As New Frm_SearchByValuesAndColums
                ' The form gets its own Sampling property as well as the shared Sampling_Status
                ' flag.
                objSearchByValuesAndColums.Sampling = True
                objSearchByValuesAndColums.ShowDialog()
            End If
        Catch ex As Exception
            ' The reset after End Try also lowers the flag, so this assignment does not change the
            ' result.
            Sampling_Status = False
        End Try
        Sampling_Status = False

        ' This call sits outside the Try, so it runs after a caught exception too. The Exit Sub
        ' paths inside the Try skip it.
        eCAAT_UpdateMostUsedFunctions("By Column(s)/Value(s)")
    End Sub
    ''' <summary>
    ''' Dynamic query. It needs at least one field of any type and opens FrmQueryByValues.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Criteria_Query()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                End If
                Sampling_Status = True
                Dim objFrmQry As New FrmQueryByValues
                objFrmQry.Text = "Query"
                objFrmQry.ShowDialog()

            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Dynamic Query")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub
    ''' <summary>
    ''' List-to-find command. It needs at least one field of any type.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Criteria_ListOfValues()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                End If
                Sampling_Status = True
                Dim objFrmListToFind As New Frm_ListToFind
                objFrmListToFind.Text = "List of Values"
                ' The details/summary choice and Label22 are hidden before the dialog opens.
                ' ShowDialog blocks, so these changes must be made beforehand.
                objFrmListToFind.Rb_Details.Visible = False
                objFrmListToFind.Rb_Summary.Visible = False
                objFrmListToFind.Label22.Visible = False
                objFrmListToFind.ShowDialog()
            End If
            Sampling_Status = False
        Catch ex As Exception
            Sampling_Status = False
        End Try
        ' Usage is recorded after End Try, so it also runs after a caught exception, but not after
        ' the empty-field Exit Sub.
        eCAAT_UpdateMostUsedFunctions("List To Find")
    End Sub
    ''' <summary>
    ''' Duplicate identification. It needs at least one field of any type and opens
    ''' FrmDataIdentifyDuplicatesNew.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Criteria_Duplicates()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                End If
                Sampling_Status = True
                Dim objFrmDupNew As New FrmDataIdentifyDuplicatesNew
                objFrmDupNew.Text = "Duplicates"
                objFrmDupNew.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Duplicates - Identify Duplicates")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub
    Public Shared Sub Mnu_Sampl_Profile_Numeric()
        ' The three profile commands use IsitForSampling rather than Sampling_Status. They have no
        ' Catch, skip the rename check and record no usage, so any exception goes to the caller.
        IsitForSampling = True
        ' The Finally lowers IsitForSampling on every way out of the Try, including the Exit Sub
        ' taken when no numeric field exists.
        Try
            LoadGlobalVariables()
            If gCFNum.Count() = 0 Then
                MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else

            End If
            Dim objfrmsatisfiedRandomNumeric As New frmsatisfiedRandomNumeric()
            objfrmsatisfiedRandomNumeric.Text = "Numeric"
            objfrmsatisfiedRandomNumeric.ShowDialog()
        Finally
            IsitForSampling = False
        End Try
    End Sub

    ''' <summary>
    ''' Stratified sampling on a date field. The date field is required. A missing numeric field
    ''' only brings up a warning the user can dismiss with OK to continue.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Date()
        ' With no Try/Finally in this method, each early exit and the normal end lower
        ' IsitForSampling themselves.
        IsitForSampling = True
        LoadGlobalVariables()
        If gCFDate.Count = 0 Then
            MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            IsitForSampling = False
            Exit Sub
        ElseIf gCFNum.Count = 0 Then
            ' MessageBox.Show returns a DialogResult, which is stored as an Integer and compared
            ' with DialogResult.Cancel. Choosing OK falls through and opens the form with no
            ' numeric field.
            Dim res As Integer = MessageBox.Show("No Numeric Field Available.Click Ok to Continue the function", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            If res = DialogResult.Cancel Then
                IsitForSampling = False
                Exit Sub
            End If
        End If
        Dim objfrmsatisfiedRandomDate As New FrmStratifiedRandomDate()
        objfrmsatisfiedRandomDate.Text = "Date"
        objfrmsatisfiedRandomDate.ShowDialog()
        IsitForSampling = False
    End Sub

    ''' <summary>
    ''' Stratified sampling on a character field. It follows the same rules as the date command: a
    ''' character field is required, and a missing numeric field can be overridden with OK.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Character()
        IsitForSampling = True
        LoadGlobalVariables()
        If gCFStr.Count = 0 Then
            MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            IsitForSampling = False
            Exit Sub
        ElseIf gCFNum.Count = 0 Then
            ' Cancel stops here and lowers the flag. OK opens FrmStratifiedRandomCharacter even
            ' though gCFNum is empty.
            Dim res As Integer = MessageBox.Show("No Numeric Field Available.Click Ok to Continue the function", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            If res = DialogResult.Cancel Then
                IsitForSampling = False
                Exit Sub
            End If
        End If
        Dim objfrmsatisfiedRandomcharacter As New FrmStratifiedRandomCharacter()
        objfrmsatisfiedRandomcharacter.Text = "Character"
        objfrmsatisfiedRandomcharacter.ShowDialog()
        ' This is the normal-path reset, reached only after the dialog has closed.
        IsitForSampling = False
    End Sub

    ''' <summary>
    ''' Aging. It needs both a date field and a numeric field, and opens FrmAging_TwoFld without
    ''' setting a caption.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Aging()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                ' Date availability is checked before numeric, so when both lists are empty the
                ' user sees only the date message.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Sampling_Status = True
                Dim objfrmAging As New FrmAging_TwoFld
                objfrmAging.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Aging")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    ''' <summary>
    ''' Quadrant classification on data. It opens Frm_Data_PatternAnalysis1, a different form from
    ''' the one the Random-Analysis quadrant command opens, and records usage under "Quadrants".
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Classification_Quadrants()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Sampling_Status = True
                Dim objfrmQuadrantAnalysisdata As New Frm_Data_PatternAnalysis1
                objfrmQuadrantAnalysisdata.ShowDialog()
            End If
            Sampling_Status = False

            eCAAT_UpdateMostUsedFunctions("Quadrants")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub
    ''' <summary>
    ''' Percentile classification. It needs a character field and a numeric field.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Classification_Percentiles()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Pertype is shared state the opened form can read. It is set to 1 here and to 0
                ' by the classifier percentile command, and it is assigned before the form is
                ' created so it is already in place when the form is constructed.
                Pertype = 1
                Sampling_Status = True
                Dim objfrmPercntileanalysis As New Frm_PercentileAnalysisData
                objfrmPercntileanalysis.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Percentiles")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub
    ''' <summary>
    ''' Cluster classification. It needs a character field and a numeric field, and opens
    ''' Frm_Cluster.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Classification_Clusters()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Sampling_Status = True
                Dim objfrmCluster As New Frm_Cluster
                objfrmCluster.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Cluster")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub
    ''' <summary>
    ''' Pattern classification. It needs a character field and a numeric field, and opens
    ''' Frm_Pattern.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Classification_Patterns()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Sampling_Status = True
                Dim objfrmPattern As New Frm_Pattern

                objfrmPattern.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Pattern")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub
    ''' <summary>
    ''' Classifier percentile analysis. It opens Frm_PercAnalysis rather than
    ''' Frm_PercentileAnalysisData.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Classifier_Percentile()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Pertype is set to 0 before the form is created, which separates this path from
                ' the percentile classification command that sets it to 1.
                Pertype = 0
                Sampling_Status = True
                Dim ObjPercfrm As New Frm_PercAnalysis
                ObjPercfrm.Text = "Percentile"
                ObjPercfrm.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Percentile Analysis")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    ''' <summary>
    ''' Classifier cluster analysis. It opens Frm_ClusterAnalysis and records usage under "Cluster
    ''' Analysis", which is separate from the "Cluster" label.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Classifier_Cluster()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Sampling_Status = True
                Dim objfrmClusterAnalysis As New Frm_ClusterAnalysis
                objfrmClusterAnalysis.Text = "Cluster"
                objfrmClusterAnalysis.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Cluster Analysis")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    ''' <summary>
    ''' Classifier pattern analysis. It opens Frm_Analysis_Pattern and records usage under "Pattern
    ''' Analysis", which is separate from the "Pattern" label.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_Classifier_Pattern()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Sampling_Status = True
                Dim objfrmPatternanalysis As New Frm_Analysis_Pattern
                objfrmPatternanalysis.Text = "Pattern"
                objfrmPatternanalysis.ShowDialog()
            End If
            ' Reached after the rename message or after the dialog closes. Exceptions instead go
            ' to the Catch, which lowers the flag but skips the usage record.
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Pattern Analysis")
        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

End Class
