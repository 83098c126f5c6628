' Runs a dialog that sets up aging bands over the day difference between two chosen date columns
' and, on OK, produces a 3D aging stratification in Excel through the add-in's application object.
' The bands are shown in the dgIntervals1 grid and copied into the shared gLowerBound and
' gUpperBound lists. buttonFill1_Click generates the bands from the minimum, maximum and increment
' boxes, and the two radio buttons switch between generated read-only bands and hand-edited ones.
' buttonOK_Click checks the inputs and copies form values into the shared gRe* and ALgRe*
' variables. It then calls FrmResultsEarlyBinding, Load_to_Excel_Sheet, EmpCol, PivotTableMacro
' and AddToAuditLog in that order, and finally tidies the sheets. Option Compare Text makes the
' string comparisons written with = in this file case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Partial Public Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form

    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click

        ' When eLambda_Status is "True", the whole job goes to
        ' eLambda_3DStratifyAgingTwoFlds_Function and nothing below runs, not even the
        ' screen-updating changes.
        If eLambda_Status = "True" Then
            eLambda_3DStratifyAgingTwoFlds_Function()
            Exit Sub
        End If
        Try
            ' The empty Catch means a failure while deleting the saved template row does not stop
            ' the run.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try
        ' Screen updating and alerts stay off for the whole run. The lbl1 exit and the inner
        ' failure handler both switch them back on.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Cp holds the starting sheet's name so that sheet can be selected again later to remove
        ' the helper columns.
        Cp = Globals.ThisAddIn.Application.ActiveSheet.Name


        Try
            ' Because of Option Compare Text, "InvDate" and "invdate" count as the same field
            ' here. If either combo has no selection, SelectedItem is Nothing and the exception
            ' goes to the outer Catch, which jumps to lbl1.
            If Cbo_Pri_DateFld.SelectedItem.ToString() = Cbo_Sec_DateFld.SelectedItem.ToString() Then
                MessageBox.Show("Primary and Secondary fields are same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                System.Windows.Forms.Application.DoEvents()
                ' Invalid field or value input disposes the form. Interval errors further down
                ' instead set DialogResult None and leave the dialog open for correction.
                Me.Dispose()
                GoTo lbl1
            Else
                'check for Minimum Value in txt_T_MinVal Field     
                Dim errorString As String = WINCER_BLANK_CHECK_MODULO(Txt_TF_MinVal, 1, False)
                ' A Modulo of 1 means only the blank and whole-number checks apply: "30" passes,
                ' while "3.5" produces "Minumum Value should be a whole number".
                If errorString = "OK" Then  'txt_T_MinVal Validation completes

                Else
                    MessageBox.Show("Minumum Value " & errorString, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    System.Windows.Forms.Application.DoEvents()
                    Me.Dispose()
                    GoTo lbl1


                End If


                'check for Maximum Value in Txt_TF_MaxVal Field     
                Dim errorString1 As String = WINCER_BLANK_CHECK_MODULO(Txt_TF_MaxVal, 1, False)
                If errorString1 = "OK" Then  'Txt_TF_MaxVal Valdiation completes

                Else
                    MessageBox.Show("Max Value " & errorString1, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    System.Windows.Forms.Application.DoEvents()
                    Me.Dispose()
                    GoTo lbl1


                End If
                'chk variables before function call
                EmptyGlobalVariables()
                Dim agingfields As String = Nothing

                Try
                    ' Failures in Add_Column or in the save are ignored. The helper columns that
                    ' Add_Column may create are later found only by their header text.
                    Call Add_Column()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Catch ex As Exception

                End Try

                ' Compute_DateDiff is the field that the count and sum expressions below work on.
                ' It is also the header text the clean-up loop looks for when deleting columns.
                gReFirstFld = "Compute_DateDiff"
                ErrorProvider1.Clear()
                gReActualcond = Nothing
                Dim RowCnt As Integer
                ' RowCnt includes the grid's empty new-row line whenever AllowUserToAddRows is on,
                ' which is why the copy loop stops at RowCnt - 2.
                RowCnt = dgIntervals1.Rows.Count
                ' Clearing here discards any bounds that buttonFill1_Click added, so the grid
                ' cells are the only source of the bands used.
                gLowerBound.Clear()
                gUpperBound.Clear()
                Dim c As Integer
                c = dgIntervals1.RowCount

                ' An empty grid, or a single row with no lower bound, stops the run with an error
                ' on the grid. DialogResult None keeps the dialog open.
                If dgIntervals1.RowCount = 0 Then
                    tabCtrlAnalysisAging.SelectedIndex = 0
                    ErrorProvider1.SetError(dgIntervals1, "Please Provide Aging Intervals")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    DialogResult = System.Windows.Forms.DialogResult.None
                    GoTo lbl1

                ElseIf dgIntervals1.RowCount = 1 And dgIntervals1.Rows(0).Cells(0).Value = Nothing Then
                    tabCtrlAnalysisAging.SelectedIndex = 0
                    ErrorProvider1.SetError(dgIntervals1, "Please Provide Aging Intervals")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    DialogResult = System.Windows.Forms.DialogResult.None
                    GoTo lbl1

                Else

                End If

                Try


                    Dim Obj As FrmNavigate

                    Try


                        ' Both lists were emptied above, so this test passes and the grid is
                        ' always read.
                        If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then

                            'STORE INTERVALS LOWERBOUND AND UPPERBOUND INTO LIST
                            With dgIntervals1
                                Dim counter As Integer
                                ' For example, rows 0-29 and 30-59 plus the empty new row give
                                ' RowCnt 3, so counter runs 0 to 1 and copies two bands.
                                For counter = 0 To RowCnt - 2
                                    ' A non-numeric bound stops the run with an error on the grid and
                                    ' the bound lists cleared; DialogResult None leaves the dialog open.
                                    If IsNumeric(.Rows(counter).Cells(0).Value) Then
                                        gLowerBound.Add(.Rows(counter).Cells(0).Value)

                                    Else
                                        gLowerBound.Clear()
                                        gUpperBound.Clear()
                                        tabCtrlAnalysisAging.SelectedIndex = 0
                                        ErrorProvider1.SetError(dgIntervals1, "Please Provide Aging Intervals")
                                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                        DialogResult = System.Windows.Forms.DialogResult.None
                                        GoTo lbl1
                                    End If
                                    If IsNumeric(.Rows(counter).Cells(1).Value) Then
                                        gUpperBound.Add(.Rows(counter).Cells(1).Value)

                                    Else
                                        gLowerBound.Clear()
                                        gUpperBound.Clear()
                                        tabCtrlAnalysisAging.SelectedIndex = 0
                                        ErrorProvider1.SetError(dgIntervals1, "Please Provide Aging Intervals")
                                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                        DialogResult = System.Windows.Forms.DialogResult.None
                                        GoTo lbl1
                                    End If
                                Next
                            End With
                        End If

                    Catch ex As Exception

                    End Try

                    ' gReMaxVal1 receives the primary date field and gReMinVal1 the secondary one,
                    ' despite their names. The value-box texts go into gReMinVal, gReMaxVal and
                    ' gReIncrVal.
                    gReSecFld = "COUNT(*) AS [Count_Compute_DateDiff]"
                    gRePeriodType = "Sum(Compute_DateDiff) As [Sum_Compute_DateDiff]"
                    gReMaxVal1 = Cbo_Pri_DateFld.SelectedItem.ToString()
                    gReMinVal1 = Cbo_Sec_DateFld.SelectedItem.ToString()
                    gReMinVal = Txt_TF_MinVal.Text
                    gReMaxVal = Txt_TF_MaxVal.Text
                    gReIncrVal = Txt_TF_IncVal.Text
                    ' gReGroupBy is tested after AddGroupByFieldsPost(lstGrpSelFlds). When it is
                    ' Nothing, neither the "Group By" keyword nor the joining comma is set.
                    AddGroupByFieldsPost(lstGrpSelFlds)

                    If gReGroupBy = Nothing Then
                        gReGroupCmd = Nothing
                        gReComma = Nothing
                    Else
                        gReGroupCmd = "Group By"
                        gReComma = ","
                    End If

                    EmptyAuditLogVariables()
                    ' These ALgRe* copies of the run settings are kept next to the row count that
                    ' AddToAuditLog receives once results load.
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMaxVal = gReMaxVal
                    ALgReMinVal = gReMinVal
                    ALgReIncrVal = gReIncrVal
                    ALgRePeriodType = gRePeriodType
                    ALgReintFld = gReintFld

                    Try
                        For i As Integer = 0 To gLowerBound.Count - 1
                            ' For example, bounds 0, 30 and 60 join to "0,30,60," and TrimEnd then
                            ' removes the trailing comma.
                            ALgLowerBound = ALgLowerBound & gLowerBound(i) & ","
                        Next
                        ALgLowerBound = ALgLowerBound.TrimEnd(",")
                        For i As Integer = 0 To gUpperBound.Count - 1
                            AlgUpperBound = AlgUpperBound & gUpperBound(i) & ","
                        Next
                        AlgUpperBound = AlgUpperBound.TrimEnd(",")
                    Catch ex As Exception

                    End Try

                    ALgReCondtoDisp = gReCondtoDisp

                    ALgReActualcond = gReActualcond
                    ALgReActualFuncName = "3D_AgingStratify"
                    ALgRechkFunc = "3D_AgingStratify"
                    ' ALgReRngFrom records the primary date field and ALgReRngTo the secondary
                    ' one.
                    ALgReRngFrom = gReMaxVal1
                    ALgReRngTo = gReMinVal1
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    ' The dialog closes before the results are built, so the later message boxes
                    ' and the progress bar appear without it.
                    Me.Close()
                    GFName = "3D_AgingStratify"

                    ' The grid is cleared only when BG_TrendLine_Status is "Yes" and eCTemp is
                    ' anything other than "Yes".
                    If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                        Empty_Gridview_on_page_Load()
                    End If
                    Obj = New FrmNavigate()

                    STartProgressBar()
                    With Obj
                        ' The Boolean result picks the path. False shows WINCER_Err_Msg. True with
                        ' zero rows in cDs.Tables(0) shows "No Records Found". Otherwise the
                        ' loading, EmpCol and pivot steps run. Both failure paths jump to lbl1 and
                        ' skip the audit log and the clean-up.
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo lbl1
                            Else
                                Load_to_Excel_Sheet()
                                EmpCol()
                                PivotTableMacro()
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            GoTo lbl1
                        End If
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        EndProgressBar()
                        ExtensionMethods.ExtensionMethods.DoubleBuffered(Obj.DataGridView1, True)
                        .Dispose()
                    End With


                    Try
                        ' The run returns to the starting sheet Cp so the Compute_DateDiff helper
                        ' columns can be removed there.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(Cp).Select()

                        Dim Lst As String = Nothing

                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim LastCol As Integer = 100

                        ' Only the headers in columns 1 to 100 are checked. Walking right to left
                        ' means a deletion never shifts a column that is still to be checked: if
                        ' columns 5 and 6 both match, 6 goes first and 5 is still at index 5.
                        For i As Integer = LastCol To 1 Step -1
                            Lst = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value

                            Try
                                ' An empty header leaves Lst as Nothing, and the exception this
                                ' raises is swallowed, so that column is skipped. String.Contains
                                ' matches case-sensitively, whatever Option Compare Text says.
                                If Lst.Contains("Compute_DateDiff") Then

                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                                    Globals.ThisAddIn.Application.Selection.Delete()
                                End If
                            Catch ex As Exception

                            End Try

                        Next

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

                        Try

                            ' If SecondarySheetName cannot be selected, the error is ignored and
                            ' the date formatting below applies to whichever sheet is active.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(SecondarySheetName).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

                        Catch ex As Exception
                        End Try

                        Dim start_col As String = Nothing
                        Dim start_col1 As String = Nothing
                        Dim last_col As String = Nothing
                        Dim last_col1 As String = Nothing
                        Dim lastrow As Integer

                        ' UsedRange's row count equals the last used row number only when the used
                        ' range starts in row 1.
                        lastrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                        ' start_col followed by lastrow must form a cell address. For example, if
                        ' RngToConvert is "C2", REMOVEALPHA returns "C" and lastrow is 500, the
                        ' range becomes "C2:C500".
                        start_col = REMOVEALPHA(RngToConvert)
                        last_col = start_col & lastrow

                        Try
                            Globals.ThisAddIn.Application.Range(RngToConvert & ":" & last_col).Select()
                            ' Both date columns receive the m/d/yyyy number format. Each column is
                            ' wrapped in its own Try, so one failing does not skip the other.
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                        Catch ex As Exception
                        End Try


                        start_col1 = REMOVEALPHA(RngToConvert1)
                        last_col1 = start_col1 & lastrow

                        Try
                            Globals.ThisAddIn.Application.Range(RngToConvert1 & ":" & last_col1).Select()
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                        Catch ex As Exception
                        End Try

                    Catch ex As Exception

                    End Try

                    ' This save sits outside the clean-up Try, so a failure here reaches the Catch
                    ' below.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Catch ex As Exception
                    ' Any failure in the main work closes the form, stops the progress bar, shows
                    ' WINCER_Err_Msg, restores screen updating and alerts itself, and returns
                    ' without going through lbl1.
                    Close()
                    EndProgressBar()

                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Return
                End Try

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End If

        Catch ex As Exception
            ' This catches everything not handled inside, including an empty date combo selection,
            ' and still restores the Excel settings at lbl1.
            GoTo lbl1

        End Try

' lbl1 is the shared exit for every early stop and for the normal end, turning screen updating and
' alerts back on.
lbl1:
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
        ' This opens the StratifyAging3DReports.html topic inside the help file named by
        ' gReHelpFile.
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "StratifyAging3DReports.html")
    End Sub
    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        ' Cancel marks the saved template as unmodified and then restores the Excel settings that
        ' the OK handler may have turned off.
        SavedTemplate_ModifiedStatus = "False"

        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Txt_TF_IncVal_TextChanged(sender As Object, e As EventArgs) Handles Txt_TF_IncVal.TextChanged
        ' Any text that is not numeric clears the whole box. Values such as "1.5" or "-3" pass
        ' IsNumeric and are kept.
        If (IsNumeric(Txt_TF_IncVal.Text)) Then
        Else
            Txt_TF_IncVal.Text = ""
        End If
    End Sub
    Private Sub dgIntervals11_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgIntervals11.CellContentClick

        ' Text in dgIntervals1 that is not numeric is replaced with an empty string.
        If (IsNumeric(dgIntervals1.Text)) Then
        Else
            dgIntervals1.Text = ""
        End If
    End Sub
    Private Sub buttonFill1_Click(sender As Object, e As EventArgs) Handles buttonFill1.Click
        'check if maxvale is 0 or null

        Try
            ' The trimmed text is converted to a number for the comparison, so "0" or "-5" shows
            ' the message. Blank or non-numeric text throws, and the empty Catch lets the run
            ' continue to the next checks.
            If Trim(Txt_TF_MaxVal.Text) <= 0 Then
                MessageBox.Show("Please change the max interval to >1.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        'Check if increment value is provided or not
        If Txt_TF_IncVal.Text = Nothing Or Len(Txt_TF_IncVal.Text.Trim()) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else

            'Check if MaxVal is greater than 1095
            Try
                ' Text that does not convert to Integer throws, and the empty Catch skips the 1095
                ' test. For 2000, Yes puts "1095" in the box, while No clears it and stops.
                Dim maxVal As Integer = Txt_TF_MaxVal.Text
                If (maxVal > 1095) Then
                    Dim x As Object
                    x = MessageBox.Show("Aging can only be performed for intervals < 1095 days. " & vbCrLf & " Click ""Yes"" to load 1095 as by default." & vbCrLf & " Click ""No"" to assign your value.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If x = System.Windows.Forms.DialogResult.Yes Then
                        Txt_TF_MaxVal.Text = "1095"
                    ElseIf (x = System.Windows.Forms.DialogResult.No) Then
                        Txt_TF_MaxVal.Text = ""
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try

            Try

                Dim RowInd As Integer
                Dim thisrow As Integer
                Dim a As Integer
                Dim b As Integer
                thisrow = 0
                RowInd = 0
                ' Turning on AllowUserToAddRows gives the grid its trailing new-row line, which
                ' buttonOK_Click's RowCnt - 2 loop leaves out.
                dgIntervals1.AllowUserToAddRows = True
                dgIntervals1.Rows.Clear()


                ' These direct conversions throw on non-numeric text, which sends control to
                ' "Please set  Stratums" before any band is added. Val below reads only leading
                ' digits.
                Dim MinVal1 As Integer = Txt_TF_MinVal.Text
                Dim MaxVal1 As Integer = Txt_TF_MaxVal.Text


                Dim MinVal As Integer = Val(Txt_TF_MinVal.Text)
                Dim MaxVal As Integer = Val(Txt_TF_MaxVal.Text)
                ' An increment of 0 leaves a fixed at MinVal, so the 50-band cap below is what
                ' ends the loop.
                Dim increment As Integer = Val(Txt_TF_IncVal.Text)

                ' For example, min 0, max 90 and increment 30 give a = 0, 30, 60 and 90. The bands
                ' are 0-29, 30-59, 60-89 and 90-119, and the last upper bound is then reset to 90.
                For a = MinVal To MaxVal Step increment
                    b = dgIntervals1.Rows.Add()
                    thisrow = b

                    RowInd = RowInd + 1
                    ' Adding a 51st band clears the grid and stops, so at most 50 bands are
                    ' kept.
                    If RowInd > 50 Then
                        dgIntervals1.Rows.Clear()
                        MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    With dgIntervals1
                        ' a is an Integer, so its text never holds a "." and the whole number
                        ' itself is stored as the lower bound.
                        .Rows(thisrow).Cells(0).Value = IIf(InStr(a, ".") > 0, Format(a, "###################0.00"), a)
                        gLowerBound.Add(.Rows(thisrow).Cells(0).Value)
                        ' Each upper bound is a + increment - 1, so bands don't overlap: with a =
                        ' 30 and increment 30 the band ends at 59.
                        .Rows(thisrow).Cells(1).Value = IIf(InStr(a + Val(Txt_TF_IncVal.Text) - 1, ".") > 0, Format(a + Val(Txt_TF_IncVal.Text) - 1, "###################0.00"), a + Val(Txt_TF_IncVal.Text) - 1)
                        gUpperBound.Add(.Rows(thisrow).Cells(1).Value)


                    End With
                Next

                ' The last band's upper bound is set to the maximum, in both the grid and
                ' gUpperBound, so the final band always ends at the maximum whether the step
                ' overshoots or falls short.
                dgIntervals1.Rows(thisrow).Cells(1).Value = MaxVal1

                Dim i As Integer

                i = gUpperBound.Count - 1

                gUpperBound.Item(i) = MaxVal1


            Catch ex As Exception
                MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If
    End Sub

    Private Sub buttonClear1_Click(sender As Object, e As EventArgs) Handles buttonClear1.Click
        ' Only the grid is emptied here. buttonOK_Click clears the bound lists itself and reads
        ' them again from the grid.
        Me.dgIntervals1.Rows.Clear()
    End Sub

    Private Sub radioAutoFill1_CheckedChanged(sender As Object, e As EventArgs) Handles radioAutoFill1.CheckedChanged
        ' Auto-fill mode makes the grid read-only with no user-added rows and enables Fill and the
        ' three value boxes. Any existing bands are cleared.
        If radioAutoFill1.Checked = True Then
            buttonFill1.Enabled = True

            dgIntervals1.AllowUserToAddRows = False
            dgIntervals1.AllowUserToOrderColumns = False
            Txt_TF_IncVal.Enabled = True
            Txt_TF_MaxVal.Enabled = True
            Txt_TF_MinVal.Enabled = True
            dgIntervals1.Rows.Clear()
            dgIntervals1.ReadOnly = True
            Label15.Text = "STEP 3:"

        End If
    End Sub

    Private Sub radioFreeInterval1_CheckedChanged(sender As Object, e As EventArgs) Handles radioFreeInterval1.CheckedChanged
        ' Free-interval mode does the reverse: the grid becomes editable on keystroke and allows
        ' new rows, while Fill and the value boxes are disabled.
        If radioFreeInterval1.Checked = True Then
            dgIntervals1.Rows.Clear()

            buttonFill1.Enabled = False
            dgIntervals1.EditMode = DataGridViewEditMode.EditOnKeystroke
            dgIntervals1.AllowUserToAddRows = True
            dgIntervals1.AllowUserToOrderColumns = True
            Txt_TF_IncVal.Enabled = False
            Txt_TF_MaxVal.Enabled = False
            Txt_TF_MinVal.Enabled = False
            dgIntervals1.ReadOnly = False
            Label15.Text = "(CUSTOMIZE)"
        End If
    End Sub

    Private Sub dgIntervals1_CellParsing(ByVal sender As Object, ByVal e As DataGridViewCellParsingEventArgs) Handles dgIntervals11.CellParsing, dgIntervals1.CellParsing

        If Not IsNumeric(e.ToString) Then
            e.Value = Nothing
        End If

    End Sub


    Private Sub dgIntervals11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgIntervals11.KeyPress
        ' Text in dgIntervals1 that is not numeric is replaced with a single space.
        If IsNumeric(dgIntervals1.Text) Then

        Else
            dgIntervals1.Text = " "
        End If
    End Sub



    ''' <summary>
    ''' Checks an entry box: "OK" when it holds a whole number that is a multiple of Modulo (or is
    ''' blank and AllowBlank), otherwise the text that completes the caller's message, e.g.
    ''' "Minumum Value " &amp; "should not be blank".
    ''' </summary>
    Private Function WINCER_BLANK_CHECK_MODULO(ByVal Box As TextBox, ByVal Modulo As Integer, ByVal AllowBlank As Boolean) As String
        ' Surrounding spaces are trimmed first, so text made only of spaces counts as blank.
        Dim Text As String = Trim(Box.Text)
        If Text = "" Then
            Return If(AllowBlank, "OK", "should not be blank")
        End If
        Dim Number As Long
        ' Long.TryParse rejects decimals and separators, so "3.5", "1,000" and "12a" all give
        ' "should be a whole number".
        If Not Long.TryParse(Text, Number) Then
            Return "should be a whole number"
        End If
        ' A Modulo of 1 or less skips this test. For example, with Modulo 7, "30" fails because 30
        ' Mod 7 = 2.
        If Modulo > 1 AndAlso Number Mod Modulo <> 0 Then
            Return "should be a multiple of " & Modulo
        End If
        Return "OK"
    End Function
End Class
