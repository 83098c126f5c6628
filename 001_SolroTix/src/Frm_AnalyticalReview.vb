' Collects the settings for an analytical review that compares two numeric columns, publishes them
' to shared global variables and their audit-log copies, then runs the comparison and sends the
' result to a grid form or to Excel sheets. Load fills the column pickers from gCFMoney, gCFNum,
' gCFOrderFields and gCFStr, and picking a latest-value column rebuilds the comparative list from
' the remaining columns. The OK button runs the review once for the current data, or, when
' eLambda_Status is "True", hands over to a batch routine that repeats it for each queued
' worksheet found in each queued workbook. Excel output can copy the result sheets into a newly
' saved workbook, remove helper sheets from the source workbook and add sparklines. Option Compare
' Text makes the = and <> string tests here case-insensitive, but it does not affect the Contains
' calls.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.IO
Imports WINCER_PF.processThread
Imports WINCER_PF.CommonTasks
Imports SolroTix.ExtensionMethods


Public Class Frm_AnalyticalReview
    ''' <summary>
    ''' Name given to the workbook written by a New_WB export; the single-run path uses it again to
    ''' re-activate that workbook after the helper sheets are deleted.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active when the review was set up; it is refreshed on OK and,
    ''' in batch mode, for each queued workbook, and helper sheets are deleted from this workbook.
    ''' </summary>
    Dim Cp As String = Nothing

    ''' <summary>
    ''' Money columns followed by numeric columns, in that order; both value drop-downs are filled
    ''' from this list, so index 0 of the latest-value list is the first money column when one
    ''' exists.
    ''' </summary>
    Dim store_Values As New ArrayList

    Private Sub Frm_AnalyticalReview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Captured here, but both OK paths read the active workbook name again before they use it.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Checking the radio button here raises Rb_ExcelSheet_CheckedChanged, so in batch mode the
        ' workbook-location dialog opens while the form is still loading.
        If eLambda_Status = "True" Then


            Rb_ExcelSheet.Checked = True
        End If
        If eCAAT_BI_SelectState = True Then


            QuickTip = "Analytical Review"
        Else


            QuickTip = "Analytical Review"
        End If

        store_Values.Clear()

        Try
            ' If either source collection is Nothing, or there are no columns at all so that
            ' SelectedIndex = 0 below is out of range, control falls to the catch and only the
            ' message is shown.
            For ew = 0 To gCFMoney.Count - 1
                store_Values.Add(gCFMoney(ew))
            Next
            For iii = 0 To gCFNum.Count - 1
                store_Values.Add(gCFNum(iii))
            Next
            For kk = 0 To store_Values.Count - 1


                cmb_LatestValues.Items.Add(store_Values(kk))
            Next
            ' Setting the index raises cmb_LatestValues_SelectedIndexChanged, which builds the
            ' comparative list from the remaining columns before Load goes on.
            cmb_LatestValues.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show("No numeric columns available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        'Make available selected fields from GR/RM results to arraylist in ourform
        Try
            ' Failures here are ignored and leave the field list empty; OK then refuses to run
            ' because no field is checked.
            For Mew = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(Mew).ToString)
            Next
            ' Checking the box raises its CheckedChanged handler, which checks every listed field,
            ' so all fields start selected.
            Chk_LstSelFldSelAll.Checked = True


        Catch ex As Exception
        End Try


        Try
            ' Index 0 is a placeholder prompt; after it come only the ordered fields that also
            ' occur in gCFStr, kept in gCFOrderFields order.
            Cbo_SparkLineFld.Items.Clear()
            Cbo_SparkLineFld.Items.Add("--Please select character field--")
            For kk = 0 To gCFOrderFields.Count - 1
                If gCFStr.Contains(gCFOrderFields(kk).ToString) Then
                    Cbo_SparkLineFld.Items.Add(gCFOrderFields(kk))
                End If
            Next
            Cbo_SparkLineFld.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Offers every stored column except the one picked as latest value, so the two fields of a
    ''' review are never the same column. Example: with store_Values {Sales_LY, Sales_TY, Qty} and
    ''' Sales_TY picked, the comparative list becomes {Sales_LY, Qty} and Sales_LY is preselected.
    ''' </summary>
    Private Sub cmb_LatestValues_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_LatestValues.SelectedIndexChanged
        Try
            cmb_ComparitiveValues.Items.Clear()
            For nu = 0 To store_Values.Count - 1


                ' An Object compared with a string is a late-bound text comparison under Option
                ' Compare Text, so a column whose name differs only in letter case is also left
                ' out.
                If store_Values(nu) = cmb_LatestValues.SelectedItem.ToString Then
                Else
                    cmb_ComparitiveValues.Items.Add(store_Values(nu))

                End If
            Next
            ' With a single numeric column the comparative list is empty, so this index is out of
            ' range and the catch reports it and closes the form.
            cmb_ComparitiveValues.SelectedIndex = 0
        Catch ex As Exception


            MessageBox.Show("Cannot perform this operation as there is only one numeric column available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()

            Exit Sub

        End Try

    End Sub


    Private Sub btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ok.Click

        Try

        Catch ex As Exception

        End Try
        ' Batch mode repeats the same preparation for each queued worksheet, so the two paths must
        ' be kept in step when either changes.
        If eLambda_Status = "True" Then
            eLambda_AnalyticalReview_Function()
        Else
            ' Runs before any shared review value is assigned below, so whatever it resets cannot
            ' overwrite this run's choices.
            EmptyGlobalVariables()
            Try
                Dim rechkFunc As String, retypofFunc As String, FirstFld As String, SecFld As String

                Dim RowLen As Integer, intFld As String

                Try
                    gRESelFld_ToDis = New ArrayList()
                    ' Checked fields are kept in list order in gRESelFld_ToDis, the shared list of
                    ' fields to display.
                    For B = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(B) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(B).ToString)
                        End If
                    Next
                    ' With no field checked the run is refused: setting DialogResult to None
                    ' cancels any close a dialog-result button would trigger, and the second tab
                    ' is brought forward so the user can tick fields.
                    If gRESelFld_ToDis.Count = 0 Then
                        MessageBox.Show("Please Select at least oany one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = DialogResult.None
                        TabControl1.SelectedIndex = 1
                        Exit Sub

                    End If
                Catch ex As Exception

                End Try
                If Rb_ExcelSheet.Checked = True Then
                    ' A new workbook needs both a save folder and a file name before anything
                    ' runs; other Excel destinations are not checked here.
                    If ExcelSheetLoc_NewWB = "New_WB" Then
                        If ExcelSheetLoc_WBLocation = Nothing Then
                            MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        If ExcelSheetLoc_WBName = Nothing Then
                            MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                End If
                Try
                    ' When an existing saved template is being re-run, it is marked modified and
                    ' its selected row is removed before the new settings are gathered; any error
                    ' there is ignored.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                rechkFunc = Nothing
                ' Both drop-downs need a selection; if either is empty, ToString on Nothing throws
                ' and the outer catch shows the check-your-inputs message and closes the form.
                FirstFld = cmb_LatestValues.SelectedItem.ToString
                SecFld = cmb_ComparitiveValues.SelectedItem.ToString
                gReFirstFld = FirstFld
                gReSecFld = SecFld

                ' If none of the three options is checked, gReIncrVal keeps whatever value it
                ' already had.
                If Rb_Both.Checked = True Then ' for viewing all Records"
                    gReIncrVal = "Both"
                ElseIf Rb_Difference.Checked = True Then ' Viewing only Differences "
                    gReIncrVal = "Difference"
                ElseIf Rb_NoDifference.Checked = True Then
                    gReIncrVal = "No Difference"
                End If

                ''''''''''' Condtion for checking Condition OR range, SO BUILD all 4 conditions ALL, Range and Condition AND Range
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then '   checks condition and ALL 'We Build 1
                    ' With All and an empty condition, neither a displayed condition nor a WHERE
                    ' clause is set, so every record is read. If neither All nor Range is checked,
                    ' both values keep their earlier contents.
                    gReCondtoDisp = Nothing     'No Condition to Display

                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then '  checks condition ExPRESSION getting entered
                    gReCondtoDisp = Trim(txtCondition.Text) 'Display Condition in Textbox

                    ' Example: the condition "Amount > 0" gives " WHERE Amount > 0".
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then '    ' checks output to print 'we build 3
                    ''''''''''''''condition without join
                    gReCondtoDisp = Trim(txtCondition.Text) 'Display Condition in Textbox

                    ' The From and To text is inserted as typed, so both must be valid values in
                    ' the query. Example: From 10 and To 20 give " WHERE  sc_no BETWEEN 10 AND
                    ' 20".
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then '  condition with join getting enterd
                    gReCondtoDisp = Trim(txtCondition.Text) 'Display Condition in Textbox

                    ' Example: the condition "Amount > 0" with From 10 and To 20 gives " WHERE
                    ' Amount > 0 AND  sc_no BETWEEN 10 AND 20".
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                End If
                ''''''''''' Condtion for checking Condition OR range, SO BUILD all 4 conditions ALL, Range and Condition AND Range

                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                GFName = "AnalyticalReview"


                ' The form is closed before the run, yet the steps below still read its controls,
                ' such as Rb_ExcelSheet and Chk_Sparklines.
                Me.Close()

                ' Each shared review value is copied to its audit-log counterpart. The minimum,
                ' maximum, period type, range and int-field values are not set by this form and
                ' are copied as they stand.
                EmptyAuditLogVariables()
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName

                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld

                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal

                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType

                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld

                Dim Con As New FrmNavigate

                STartProgressBar()
                With Con
                    ' The query runs here only when this flag is False; otherwise the result form
                    ' is shown without any query or export in this method.
                    If Svr_sCAAT_Active = False Then '((sCAAT Desktop is Active
                        ' A False result means the query failed and WINCER_Err_Msg holds the
                        ' reason; True means cDs.Tables(0) holds the result rows.
                        If FrmResultsEarlyBinding() = True Then
                            ' An empty result ends the run before any export or audit-log entry.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


                                Exit Sub
                            End If
                            If Rb_ExcelSheet.Checked = True Then


                                ' After LoadClassify and ExportToExcel, the code treats
                                ' AryClassifyFld as the result sheets to copy and AryClassifyDel
                                ' as the sheets to delete from the source workbook, so both lists
                                ' are cleared first. Alerts stay off so the sheet deletions do not
                                ' prompt.
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                .LoadClassify()
                                .ExportToExcel()
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Dim lCD As String = ExcelSheetLoc_WBLocation
                                        NewFileName = ExcelSheetLoc_WBName
                                        Dim recZ As Integer = 0
                                        recZ = AryClassifyFld.Count
                                        ' Only one or two result sheets are handled.
                                        ' Sheets(array).Copy with no destination makes a new
                                        ' workbook that holds the copies and activates it, and
                                        ' SaveAs writes that workbook.
                                        Select Case recZ
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            Case 2

                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                        End Select
                                        ChDir(lCD)

                                        ' The folder and the name are joined directly, so the
                                        ' folder must end with a path separator. The file is
                                        ' written in the Open XML workbook format.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(lCD & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                    End If
                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' A failed copy or save skips deleting the helper sheets from
                                    ' the source, but sparklines and the Excel settings below are
                                    ' still handled.
                                    GoTo SkipDelete
                                End Try

                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        ' The helper sheets are deleted from the source workbook,
                                        ' then the new workbook is made active again so the
                                        ' sparklines land on its sheet; errors are ignored.
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                        For ia = 0 To AryClassifyDel.Count - 1
                                            Dim ShNmD As String = Nothing

                                            ShNmD = AryClassifyDel(ia).ToString
                                            Globals.ThisAddIn.Application.DisplayAlerts = False

                                            Globals.ThisAddIn.Application.Sheets(ShNmD).Delete()
                                        Next

                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                    End If
                                Catch ex As Exception

                                End Try
SkipDelete:
                                Try
                                    ' The box is disabled when No Difference is chosen, so a tick
                                    ' left on it is ignored then. Add_SparkLine acts on whichever
                                    ' sheet is active at this point.
                                    If Chk_Sparklines.Checked = True AndAlso Chk_Sparklines.Enabled = True Then


                                        Add_SparkLine()
                                    End If
                                Catch ex As Exception

                                End Try
                                ' The Excel path ends here: no result form is shown and no
                                ' audit-log entry is written.
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If


                        Else


                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub

                        End If

                        ' Only the result-form path records the run, with the number of result
                        ' rows.
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                    End If
                    ' DoubleBuffered comes from the imported extension methods; the result form is
                    ' shown modally and disposed once it closes.
                    .DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()

                End With
            Catch ex As Exception
                ' Any other failure in the run ends with a generic message; the progress bar is
                ' closed first.
                EndProgressBar()
                MessageBox.Show("Cannot perform this operation. Please check your inputs", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        End If


    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ' Cancelling clears the template modified flag and turns Excel alerts and screen updating
        ' back on, in case an earlier run left them off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' Help is offered only when the flag is False, and the help file depends on
        ' eCAAT_BI_SelectState; both files open at the same topic.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AnalyticalReview.html") 'Optional topic in the help file to display.
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AnalyticalReview.html") 'Optional topic in the help file to display.
            End If
        End If
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Me.Lst_SelInputFld)
        Else
            UnSelectAll(Me.Lst_SelInputFld)
        End If
    End Sub
    ''' <summary>
    ''' txtCondition is overwritten with gSoAPAnalyticalFilter after the filter dialog closes,
    ''' however it was closed.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim Frm As New FrmAnaliticalFilter

        Frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        Frm.Dispose()
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' The location dialog opens each time this option becomes checked, including when Load or
        ' the sparkline box checks it in code. The OK paths then read the ExcelSheetLoc_ values
        ' for their new-workbook checks.
        If Rb_ExcelSheet.Checked = True Then
            Dim Frm15 As New Frm_ExcelSheet_Location
            Frm15.ShowDialog()
            Frm15.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub


    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form when its dialog closes.
        Using tip As New Frm_TipOftheDay
            tip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Repeats the single-run setup without the saved-template step, then runs the review for every
    ''' queued worksheet name found in each queued workbook, one workbook at a time. No result form
    ''' is shown, no audit-log entry is written and no sparklines are added; output happens only
    ''' when Rb_ExcelSheet is checked. A failing query ends the whole batch, while an empty result
    ''' or a failed export only skips that sheet.
    ''' </summary>
    Private Sub eLambda_AnalyticalReview_Function()
        EmptyGlobalVariables()

        Try
            Dim rechkFunc As String, retypofFunc As String, FirstFld As String, SecFld As String

            Dim RowLen As Integer, intFld As String

            Try
                gRESelFld_ToDis = New ArrayList()
                For B = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(B) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(B).ToString)
                    End If
                Next
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please Select at least oany one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    TabControl1.SelectedIndex = 1
                    Exit Sub

                End If
            Catch ex As Exception

            End Try
            If Rb_ExcelSheet.Checked = True Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            rechkFunc = Nothing
            FirstFld = cmb_LatestValues.SelectedItem.ToString
            SecFld = cmb_ComparitiveValues.SelectedItem.ToString
            gReFirstFld = FirstFld
            gReSecFld = SecFld

            If Rb_Both.Checked = True Then ' for viewing all Records"
                gReIncrVal = "Both"
            ElseIf Rb_Difference.Checked = True Then ' Viewing only Differences "
                gReIncrVal = "Difference"
            ElseIf Rb_NoDifference.Checked = True Then
                gReIncrVal = "No Difference"
            End If

            ''''''''''' Condtion for checking Condition OR range, SO BUILD all 4 conditions ALL, Range and Condition AND Range
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then '   checks condition and ALL 'We Build 1
                gReCondtoDisp = Nothing     'No Condition to Display

                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then '  checks condition ExPRESSION getting entered
                gReCondtoDisp = Trim(txtCondition.Text) 'Display Condition in Textbox

                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then '    ' checks output to print 'we build 3
                ''''''''''''''condition without join
                gReCondtoDisp = Trim(txtCondition.Text) 'Display Condition in Textbox

                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then '  condition with join getting enterd
                gReCondtoDisp = Trim(txtCondition.Text) 'Display Condition in Textbox

                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

            End If
            ''''''''''' Condtion for checking Condition OR range, SO BUILD all 4 conditions ALL, Range and Condition AND Range

            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            GFName = "AnalyticalReview"


            Me.Close()

            EmptyAuditLogVariables()
            ALgRechkFunc = GFName
            ALgRetypofFunc = GFName

            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld

            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal

            ALgReIncrVal = gReIncrVal
            ALgRePeriodType = gRePeriodType

            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReintFld = gReintFld
            ' Workbooks are processed in queue order, and NMP + 1 becomes the workbook number in
            ' the exported file names.
            For NMP = 0 To eLambda_WorkbookNames.Count - 1
                Dim WorkBookName As String = eLambda_WorkbookNames(NMP).ToString
                Try

                    ' If activation fails, the workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(WorkBookName).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' s and Cp are refreshed for each workbook so the later steps refer to the
                ' workbook just activated.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                Dim eListWorkBook As New ArrayList
                ' If listing the sheets fails, the list stays short or empty and the missing
                ' queued names are skipped.
                Try
                    For Each x In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        eListWorkBook.Add(x.Name)

                    Next
                Catch ex As Exception

                End Try

                For B = 0 To eLambda_WorksheetNames.Count - 1
                    Dim eLambda_WorksheetNamesM As String = eLambda_WorksheetNames(B).ToString
                    ' ArrayList.Contains uses Equals, so sheet names must match exactly, including
                    ' letter case, despite Option Compare Text.
                    If (eListWorkBook.Contains(eLambda_WorksheetNamesM)) Then
                        WINCER_PF.processThread.Show("Loading " & Chr(34) & eLambda_WorksheetNamesM & Chr(34) & " Results...Please Wait")

                        ' The queued name with "$" appended is placed in the shared tabname before
                        ' the query runs; for example, "Sales" becomes "Sales$".
                        tabname = eLambda_WorksheetNamesM & "$"
                        Dim Con As New FrmNavigate

                        STartProgressBar()
                        With Con
                            If Svr_sCAAT_Active = False Then '((sCAAT Desktop is Active
                                If FrmResultsEarlyBinding() = True Then
                                    ' An empty sheet result shows a message and moves on to the
                                    ' next queued sheet instead of ending the batch.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    Else

                                        If Rb_ExcelSheet.Checked = True Then


                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            .LoadClassify()
                                            .ExportToExcel()
                                            Try
                                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                                    Dim lCD As String = ExcelSheetLoc_WBLocation
                                                    ' Example: sheet "Sales" in the second queued
                                                    ' workbook with the name "Review" gives
                                                    ' "Sales_2_Review", so exports from different sheets
                                                    ' and workbooks do not share a file name.
                                                    NewFileName = eLambda_WorksheetNamesM & "_" & (NMP + 1) & "_" & ExcelSheetLoc_WBName
                                                    Dim recZ As Integer = 0
                                                    recZ = AryClassifyFld.Count
                                                    Select Case recZ
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                        Case 2

                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                                    End Select
                                                    ChDir(lCD)

                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(lCD & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                                End If
                                            Catch ex As Exception
                                                EndProgressBar()
                                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                ' On a failed export the source workbook is
                                                ' re-activated, and Continue For moves to the next
                                                ' queued sheet name, skipping both the helper-sheet
                                                ' deletion and the save for this one.
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                Continue For
                                            End Try

                                            Try
                                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                                    ' The helper sheets listed by the export are deleted
                                                    ' from the queued workbook; errors here are ignored.
                                                    For ia = 0 To AryClassifyDel.Count - 1
                                                        Dim ShNmD As String = Nothing

                                                        ShNmD = AryClassifyDel(ia).ToString
                                                        Globals.ThisAddIn.Application.DisplayAlerts = False

                                                        Globals.ThisAddIn.Application.Sheets(ShNmD).Delete()
                                                    Next
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If

                                Else


                                    ' A query failure stops the whole batch after turning Excel
                                    ' alerts and screen updating back on.
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub

                                End If


                            End If

                        End With
                    End If
                    EndProgressBar()
                    ' This saves the active workbook, the queued one: a New_WB export leaves it
                    ' active. It runs for every queued sheet name, including ones that were skipped.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' Each queued workbook is saved once more after all its sheet names have been
                ' tried.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Next
        Catch ex As Exception
            ' Close runs here and again below, and the Excel settings are also restored after the
            ' catch.
            MessageBox.Show("Cannot perform this operation. Please check your inputs", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
        End Try

        ' Reached after the batch or after the catch. The form was already closed before the loop,
        ' and the Excel settings switched off during the exports are restored.
        Close()
        EndProgressBar()


        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    ''' <summary>
    ''' The difference-based options allow sparklines; only No Difference disables the box.
    ''' </summary>
    Private Sub Rb_Both_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Both.CheckedChanged
        If Rb_Both.Checked = True Then
            Chk_Sparklines.Enabled = True
        End If
    End Sub

    Private Sub Rb_Difference_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Difference.CheckedChanged
        If Rb_Difference.Checked = True Then
            Chk_Sparklines.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Disabling the box leaves its tick as it was, which is why the OK path also checks Enabled.
    ''' </summary>
    Private Sub Rb_NoDifference_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NoDifference.CheckedChanged
        If Rb_NoDifference.Checked = True Then
            Chk_Sparklines.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sparklines require Excel output, so ticking the box selects Excel sheet output, which opens
    ''' the location dialog. Clearing the box unchecks that option in code without checking another
    ''' one.
    ''' </summary>
    Private Sub Chk_Sparklines_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Sparklines.CheckedChanged
        If Chk_Sparklines.Checked = True Then
            Rb_ExcelSheet.Checked = True
        Else

            Rb_ExcelSheet.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Adds one line sparkline per data row in column G, plotted from that row's columns C and D of
    ''' the active sheet. lastRow is the used range's row count, which equals the last row only when
    ''' the used range starts at row 1. Example: a header plus 50 data rows give lastRow 51 and a
    ''' group in G2:G51 fed from C2:D51.
    ''' </summary>
    Private Sub Add_SparkLine()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim lastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Globals.ThisAddIn.Application.ActiveSheet.Range("G1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sparkline"

        Globals.ThisAddIn.Application.ActiveSheet.Range("G2").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").ColumnWidth = 15.0
        ' The styling below goes through Selection, so this range must stay selected; Item(1) is
        ' then the group added to it.
        Globals.ThisAddIn.Application.ActiveSheet.Range("G2:G" & lastRow).Select()

        Globals.ThisAddIn.Application.ActiveSheet.Range("$G$2:$G$" & lastRow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C2:D" & lastRow)
        'Series color
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262
        'Negative Value Set Color
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0
        'Show Markers
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = 5
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262
        ' HighPoint
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = 5
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0
        'LowPoint
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = 5
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0
        'Firstpoint Color
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = 5
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419
        'Last Point
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = 5
        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419
        ' Moving the selection to A1 leaves the sparkline range no longer highlighted.
        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
    End Sub


End Class
