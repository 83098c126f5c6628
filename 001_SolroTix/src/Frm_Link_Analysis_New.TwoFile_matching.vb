' Option Compare Text makes string comparisons here ignore case, so LA_Matched = "matched" still
' selects the Matched branch. The form sets a mode marker for two-, three- or more-than-three-file
' link analysis, shows the matching option group and opens the file-selection dialog for that
' mode. On OK it runs that mode's matching routine unless Svr_sCAAT_Active is set.
' TwoFile_matching cleans shared field strings, validates the output options and the new-workbook
' name, sets shared report values, closes the form and calls AddDataToAccess. Excel alerts and
' screen updating are switched off during the work and turned back on at the end of cmdOK_Click
' whether or not an exception occurred.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Wired to Click, not CheckedChanged, so the selection dialog opens again on every click while
    ''' this option is checked. The "Two" marker and the result-options group are what the two-file
    ''' path uses.
    ''' </summary>
    Private Sub Rb_TwoFiles_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_TwoFiles.Click
        If Rb_TwoFiles.Checked = True Then
            LA_TwoFiles_Flds = "Two"
            Grp_LinkAnalysis_3WayMatching.Visible = False
            Grp_LinkAnalysis_Gr.Visible = False
            Grp_Result_Options.Visible = True
            Dim Fn As New Frm_LinkAnalysis_SelectFiles
            Fn.ShowDialog()

        End If

    End Sub


    ''' <summary>
    ''' Three-file mode shows only the 3-way matching group and sets the "Three" marker before
    ''' opening the same selection dialog modally.
    ''' </summary>
    Private Sub Rb_ThreeFiles_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ThreeFiles.Click
        If Rb_ThreeFiles.Checked = True Then
            LA_TwoFiles_Flds = "Three"
            Grp_LinkAnalysis_Gr.Visible = False
            Grp_Result_Options.Visible = False
            Grp_LinkAnalysis_3WayMatching.Visible = True


            Dim Fn As New Frm_LinkAnalysis_SelectFiles
            Fn.ShowDialog()


        End If
    End Sub

    ''' <summary>
    ''' More-than-three mode shows only the Gr group and sets the "GrThree" marker before opening
    ''' the same modal selection dialog.
    ''' </summary>
    Private Sub Rb_GreaterThenThree_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_GreaterThenThree.Click
        If Rb_GreaterThenThree.Checked = True Then
            LA_TwoFiles_Flds = "GrThree"
            Grp_LinkAnalysis_3WayMatching.Visible = False
            Grp_Result_Options.Visible = False
            Grp_LinkAnalysis_Gr.Visible = True

            Dim Fn As New Frm_LinkAnalysis_SelectFiles
            Fn.ShowDialog()
        End If
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Try
            If Rb_TwoFiles.Checked = True Then
                ' Both select-all boxes are ticked before the matching runs, so that work happens
                ' with these boxes checked.
                Chk_SF_2_PriFld_SelectAll.Checked = True
                Chk_SF_2_SecFld_SelectAll.Checked = True
                ' Appends one closing parenthesis to Cond1 for each item in GetCount. For example,
                ' three items add ")))".
                For Tt = 0 To (GetCount.Count - 1)
                    Cond1 = Cond1 & ")"
                Next
                ' When Svr_sCAAT_Active is true the matching is skipped, but the workbook
                ' activation below still runs.
                If Svr_sCAAT_Active = False Then
                    TwoFile_matching()
                End If
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' Cp is activated first, so if the new workbook named in Txt_TempName is not open,
                ' the swallowed exception leaves Cp as the active workbook.
                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                Try
                    If Rb_NewWorkbook.Checked = True Then
                        Globals.ThisAddIn.Application.Workbooks(Txt_TempName.Text).Activate()
                    Else
                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                    End If
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True

            ElseIf Rb_ThreeFiles.Checked = True Then

                If Svr_sCAAT_Active = False Then
                    ThreeFile_Matching()
                End If
            ElseIf Rb_GreaterThenThree.Checked = True Then

                If Svr_sCAAT_Active = False Then
                    GreaterThreeFile_Matching()
                End If
            End If
        Catch ex As Exception

        End Try
        ' Runs after the outer Try, so Excel's alerts and screen updating are restored even when
        ' any branch above threw.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    Private Sub Frm_Link_Analysis_New_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Both branches assign the same tip text.
        If eCAAT_BI_SelectState = True Then

            QuickTip = "Multiple Join"
        Else
            QuickTip = "Multiple Join"
        End If
        ' Clears the mode markers and displayed-field value so that nothing from an earlier use of
        ' the form carries into this one.
        LA_TwoFiles_Flds = Nothing
        LA_ThreeFiles_Flds = Nothing
        LA_MoreThree_Flds = Nothing
        SecFldToDisplay = Nothing
        Cbo_Summary.Items.Clear()

        Cbo_AnalysisField.Items.Clear()
        Dim i As Integer
        ' The analysis-field list gets the string fields followed by the date fields. The summary
        ' list gets the numeric fields followed by the money fields.
        For i = 0 To gCFStr.Count - 1
            Cbo_AnalysisField.Items.Add(gCFStr(i))
        Next
        For i = 0 To gCFDate.Count - 1
            Cbo_AnalysisField.Items.Add(gCFDate(i))
        Next
        For i = 0 To gCFNum.Count - 1
            Cbo_Summary.Items.Add(gCFNum(i))
        Next
        For k = 0 To gCFMoney.Count - 1
            Cbo_Summary.Items.Add(gCFMoney(k))
        Next
        Try
            ' Setting SelectedIndex to 0 on an empty list throws, so each list is set on its own.
            Cbo_Summary.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Try
            ' Kept in its own Try for the same reason, so an empty analysis-field list cannot stop
            ' the summary selection.
            Cbo_AnalysisField.SelectedIndex = 0

        Catch ex As Exception
        End Try
        ' Removes the second tab page on every load. This throws if the control has fewer than two
        ' pages.
        TabControl1.TabPages.RemoveAt(1)
    End Sub


    Private Sub Rb_Summary_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Summary.CheckedChanged
        ' GroupBox3 is shown only while the Summary option is checked.
        If Rb_Summary.Checked = True Then
            GroupBox3.Visible = True
        Else
            GroupBox3.Visible = False
        End If
    End Sub
    Private Sub Rb_NewWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        ' The workbook-name box, its label and the path controls are shown only while the
        ' new-workbook option is checked, since only that path reads them.
        If Rb_NewWorkbook.Checked = True Then
            Txt_TempName.Visible = True
            Label3.Visible = True

            Txt_Selectedpath.Visible = True
            Btn_Selectpath.Visible = True
        Else
            Txt_TempName.Visible = False
            Label3.Visible = False
            Txt_Selectedpath.Visible = False
            Btn_Selectpath.Visible = False
        End If

    End Sub
    Private Sub TwoFile_matching()

        Try
            ' TrimEnd with one character strips every trailing copy of it, applied in the order
            ' space, D, N, A, space. For example, "Value AND" becomes "Value AN", then "Value A",
            ' then "Value ", then "Value". "Field DATA" becomes "Field DAT". A Nothing string
            ' throws, and the Catch leaves it as Nothing.
            LA_TwoFiles = LA_TwoFiles.TrimEnd(" ")
            LA_TwoFiles = LA_TwoFiles.TrimEnd("D")
            LA_TwoFiles = LA_TwoFiles.TrimEnd("N")
            LA_TwoFiles = LA_TwoFiles.TrimEnd("A")
            LA_TwoFiles = LA_TwoFiles.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            ' The same trailing-character trim is applied to the second shared field string.
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd(" ")
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd("D")
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd("N")
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd("A")
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd(" ")

        Catch ex As Exception

        End Try
        Try
            ' The same trim is applied to AItem.
            AItem = AItem.TrimEnd(" ")
            AItem = AItem.TrimEnd("D")
            AItem = AItem.TrimEnd("N")
            AItem = AItem.TrimEnd("A")
            AItem = AItem.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            ' If none of the nine output checkboxes is ticked, the method leaves before the
            ' progress bar starts or any Excel setting changes.
            If Chk_FullyMatched.Checked = False And Chk_NotMatched1.Checked = False And Chk_PartiallyMatched1.Checked = False And Chk_Consolidated.Checked = False And Chk_Only_In_Primary.Checked = False And Chk_Only_In_Secondary.Checked = False And Chk_Avl_Pri_NotIn_Sec.Checked = False And Chk_Avl_Sec_NotIn_Pri.Checked = False And Chk_All_In_PrimarySecondary.Checked = False Then
                MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' An empty name only flags the text box. The Else below holds all the remaining work, so
        ' nothing else runs in that case.
        If Rb_NewWorkbook.Checked = True And Txt_TempName.Text = "" Then
            ErrorProvider1.SetError(Txt_TempName, "please Enter WorkBook Name to Create")
        Else
            If Rb_NewWorkbook.Checked = True And Txt_TempName.Text <> Nothing Then
                ' The target path is the selected folder, a backslash, the name and ".xlsx". For
                ' example, folder "Out" with name "Report" gives "Out\Report.xlsx". If that file
                ' already exists, the method exits before any work starts.
                Dim f As String = Txt_Selectedpath.Text & "\"
                Dim p As String = Txt_TempName.Text & ".xlsx"
                If IO.File.Exists(f & p) Then
                    ErrorProvider1.SetError(Txt_TempName, "FileName already Exist in specified Location")

                    Exit Sub

                End If

            End If
            ' The progress bar starts only after every validation has passed.
            StartProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            gReActualcond = Nothing
            ' Choosing Summary forces the columnar layout on and records that in ColumnNarStatus.
            If Rb_Summary.Checked = True And Rb_Columnar.Checked = False Then
                Rb_Columnar.Checked = True
                ColumnNarStatus = True
            End If
            ' LA_Matched must be "UnMatched" or "Matched" for any report work to run.
            If LA_Matched = "UnMatched" Then
                Try
                    Try
                        ' If neither Details nor Summary is checked, gRePeriodType keeps whatever
                        ' value it already held.
                        If Rb_Details.Checked = True Then
                            gRePeriodType = "Details"
                        Else
                            If Rb_Summary.Checked = True Then
                                gRePeriodType = "Summary"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    gReintFld = Nothing
                    ' The report table number is taken from the current file number, and the
                    ' interval field is cleared for this run.
                    gReTblNo = gCurrentFileNo
                    Try
                        Dim p1, p2 As String
                        p1 = Nothing
                        p2 = Nothing
                        p1 = gReFirstFld.Replace("[", "")
                        p1 = p1.Replace("]", "")
                        p2 = gReSecFld.Replace("[", "")
                        p2 = p2.Replace("]", "")
                    Catch ex As Exception
                    End Try

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    ' The form closes before AddDataToAccess runs. The rest of this method still
                    ' executes after Close returns.
                    Close()

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    ' GFName is set just before the call to AddDataToAccess.
                    GFName = "Link Analysis Two"
                    AddDataToAccess()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Catch ex As Exception
                    ' On any failure the form is closed, the progress bar ended, the cursor and
                    ' Excel settings restored, and the exception message shown.
                    Close()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True


            ElseIf LA_Matched = "Matched" Then
                Try
                    ' The Matched branch repeats the same steps as UnMatched: period type, table
                    ' number, close, then AddDataToAccess under the same name.
                    Try
                        If Rb_Details.Checked = True Then
                            gRePeriodType = "Details"
                        Else
                            If Rb_Summary.Checked = True Then
                                gRePeriodType = "Summary"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    gReintFld = Nothing
                    gReTblNo = gCurrentFileNo
                    Try
                        Dim p1, p2 As String
                        p1 = Nothing
                        p2 = Nothing
                        p1 = gReFirstFld.Replace("[", "")
                        p1 = p1.Replace("]", "")
                        p2 = gReSecFld.Replace("[", "")
                        p2 = p2.Replace("]", "")
                    Catch ex As Exception
                    End Try

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    Close()

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    GFName = "Link Analysis Two"
                    AddDataToAccess()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                Catch ex As Exception
                    ' Failure handling matches the UnMatched branch: close, end the progress bar,
                    ' restore Excel, then report the message.
                    Close()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = True

                Globals.ThisAddIn.Application.ScreenUpdating = True

            End If

            ' Restores alerts and screen updating even when LA_Matched matched neither branch.
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.ScreenUpdating = True

        End If


    End Sub

End Class
