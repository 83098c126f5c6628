' Runs an authentication check between a primary and a secondary file, in one of two nearly
' identical branches chosen by the active tab: SelectFile or MulWorkBook. Each branch validates
' the field lists and turns them into SQL fragments held in shared globals: primary columns
' aliased p_, secondary columns aliased s_, and AND-joined match conditions. It copies those
' globals into the audit-log variables and closes the dialog. It then walks every workbook in
' eLambda_WorkbookNames and every sheet in eLambda_WorksheetNames, either recording a template
' entry or running FrmResultsEarlyBinding and exporting through FrmNavigate. Option Compare Text
' makes the = and <> string tests here (tab names, Cp, eCTemp) case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class Frm_AuthenticationCheck
    Inherits System.Windows.Forms.Form

    Private Sub eLambda_AuthenticationCheck_Function()
        Try

            ' Tab names are matched case-insensitively. When neither tab name matches, the method
            ' goes straight to restoring alerts and screen updating.
            If CType(tabCtrlAppend, TabControl).SelectedTab.Name = "SelectFile" Then
                ' Shared state is reset first, so values from an earlier run cannot leak into the
                ' strings built below.
                Call EmptyGlobalVariables()
                gReActualcond = Nothing
                Try

                    ' These four are built by appending, so they must start as Nothing. Nothing &
                    ' text yields just the text, so the first append needs no special case.
                    gRePeriodType = Nothing
                    gReIncrVal = Nothing
                    gReMaxVal = Nothing
                    gReMinVal = Nothing

                    ' An empty secondary-file choice returns without any message. Setting
                    ' DialogResult to None keeps a modal dialog open so the user can correct the
                    ' input.
                    If CboAuthSecFile.Text = vbNullString Then
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    ' These checks require a selected item in each character field list and at
                    ' least one entry in both matching lists. Every list joined below therefore
                    ' contributes something, except the numeric field lists, which may be empty.
                    If lstAuthPriFlds.SelectedItem = Nothing Then
                        MessageBox.Show("Please select the Primary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthSecFlds.SelectedItem = Nothing Then
                        MessageBox.Show("Please select the secondary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthMatchingFlds.Items.Count = 0 Then
                        MessageBox.Show("Please select the Matching character Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If lstAuthMatchingNumFlds.Items.Count = 0 Then
                        MessageBox.Show("Please select the Matching Numeric Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    gReintFld = Nothing
                    ' The integer field and the two file names are taken from the combo text as it
                    ' stands, typed or selected.
                    gReintFld = CboInteger.Text

                    gReRngFrom = CboAuthPriFile.Text
                    gReRngTo = CboAuthSecFile.Text

                    ' Builds the primary select list. For example, fields Id and Amt give "pf.[Id]
                    ' as [p_Id],pf.[Amt] as [p_Amt]" once the trailing comma is trimmed. The p_
                    ' prefix keeps same-named primary and secondary columns apart in one result.
                    For i = 0 To lstAuthPriFlds.Items.Count - 1
                        gReMinVal = gReMinVal & "pf." & "[" & lstAuthPriFlds.Items(i) & "] as [p_" & lstAuthPriFlds.Items(i) & "]" & ","
                    Next
                    For z = 0 To lstAuthNumPriFlds.Items.Count - 1
                        gReMinVal = gReMinVal & "pf." & "[" & lstAuthNumPriFlds.Items(z) & "] as [p_" & lstAuthNumPriFlds.Items(z) & "]" & ","
                    Next
                    gReMinVal = gReMinVal.TrimEnd(",")
                    ' The secondary list has the same shape, using the sf. alias and the s_
                    ' prefix.
                    For o = 0 To lstAuthSecFlds.Items.Count - 1
                        gReMaxVal = gReMaxVal & "sf." & "[" & lstAuthSecFlds.Items(o) & "] as [s_" & lstAuthSecFlds.Items(o) & "]" & ","
                    Next
                    For t = 0 To lstAuthSecNumFlds.Items.Count - 1
                        gReMaxVal = gReMaxVal & "sf." & "[" & lstAuthSecNumFlds.Items(t) & "] as [s_" & lstAuthSecNumFlds.Items(t) & "]" & ","
                    Next
                    gReMaxVal = gReMaxVal.TrimEnd(",")

                    ' gReIncrVal is the whole select list. Both halves are non-empty here, because
                    ' each side passed the selected-field check above.
                    gReIncrVal = gReMinVal & "," & gReMaxVal

                    ' Each matching entry is used verbatim as a condition and followed by " AND ".
                    ' For example, one entry C gives "C AND ".
                    For l = 0 To lstAuthMatchingFlds.Items.Count - 1
                        gRePeriodType = gRePeriodType & lstAuthMatchingFlds.Items(l) & " AND "
                    Next
                    For fg = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                        gRePeriodType = gRePeriodType & lstAuthMatchingNumFlds.Items(fg) & " AND "
                    Next
                    ' Strips the last " AND " one character at a time. "C AND " becomes "C AND",
                    ' then "C AN", then "C A", then "C ", leaving a single trailing space.
                    ' String.TrimEnd compares characters exactly, so Option Compare Text does not
                    ' apply, and each call removes every trailing copy of its character.
                    gRePeriodType = gRePeriodType.TrimEnd(" ")
                    gRePeriodType = gRePeriodType.TrimEnd("D")
                    gRePeriodType = gRePeriodType.TrimEnd("N")
                    gRePeriodType = gRePeriodType.TrimEnd("A")

                    Dim strPri, strSec As String
                    strPri = CboAuthPriFile.SelectedItem.ToString
                    strSec = CboAuthSecFile.SelectedItem.ToString

                    ' Table names inside the conditions are rewritten to the pf and sf aliases
                    ' used in the select lists. This uses tabname and setabname as they stand at
                    ' this point, before the sheet loop below reassigns tabname.
                    gRePeriodType = gRePeriodType.Replace("[" & tabname & "]", "[pf]")
                    gRePeriodType = gRePeriodType.Replace("[" & setabname & "]", "[sf]")
                    ' Condition words from the list text become SQL operators: Equals becomes =,
                    ' and both Starts with and Ends with become Like.
                    gRePeriodType = gRePeriodType.Replace(" Equals ", " = ")
                    gRePeriodType = gRePeriodType.Replace(" Like ", " Like ")
                    gRePeriodType = gRePeriodType.Replace(" Starts with ", " Like ")
                    gRePeriodType = gRePeriodType.Replace(" Ends with ", " Like ")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    ' The dialog closes here, but the method keeps running. Progress, messages and
                    ' exports appear after the form is gone.
                    Me.Close()
                    GFName = "AuthenticationCheck"
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    ' The audit-log copies are cleared and then filled from the finished globals,
                    ' so the log holds exactly the strings built above.
                    EmptyAuditLogVariables()
                    ALgRechkFunc = GFName
                    ALgRetypofFunc = GFName

                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld

                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgRePeriodType = gRePeriodType
                    ' The condition recorded for display is the secondary table name, setabname.
                    ALgReCondtoDisp = setabname

                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReintFld = gReintFld

                    ' Each listed workbook is opened from eLambda_Filepath unless its name equals
                    ' Cp, which is used as it is. Workbooks.Open makes the opened file the active
                    ' workbook, and the sheet scan below reads ActiveWorkbook.
                    For e = 0 To eLambda_WorkbookNames.Count - 1
                        Dim file_fullpath As String = eLambda_WorkbookNames.Item(e).ToString

                        If file_fullpath = Cp Then Else Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & file_fullpath)
                        ' The Finally below closes the workbook this pass opened, even when Exit
                        ' Sub or an exception leaves the sheet loop.
                        Try

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                        ' Collects the active workbook's sheet names. A failure here is swallowed,
                        ' leaving a partial or empty list, so the affected sheets are simply
                        ' skipped below.
                        Dim sheetnamelist As New ArrayList
                        Try
                            For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                sheetnamelist.Add(sheet.Name)
                            Next
                        Catch ex As Exception

                        End Try

                        ' Every requested sheet name is tried against every workbook. The progress
                        ' text is shown before the existence check, so it also appears for names
                        ' this workbook lacks.
                        For k = 0 To eLambda_WorksheetNames.Count - 1
                            Dim sheet_Filepath As String = eLambda_WorksheetNames.Item(k).ToString
                            Call WINCER_PF.processThread.Show("Loading """ & sheet_Filepath & """ Results...Please Wait")

                            ' ArrayList.Contains uses Equals, so this test is case-sensitive even
                            ' under Option Compare Text.
                            If sheetnamelist.Contains(sheet_Filepath) Then Else Continue For

                            ' Sheet name plus $ is the form in which the OLE DB Excel provider
                            ' exposes a worksheet as a table.
                            tabname = sheet_Filepath & "$"
                            ' In template mode the check is only recorded through
                            ' AddTo_TemplateLog, and no query is run for this sheet.
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Relate- Authentication Check"
                                Call AddTo_TemplateLog(1)
                            Else
                                ' A new FrmNavigate is created for each sheet to classify and
                                ' export the results. STartProgressBar is matched by an
                                ' EndProgressBar on every path that follows.
                                Dim obj As New FrmNavigate()
                                STartProgressBar()

                                With obj
                                    ' On failure, Exit Sub stops all remaining sheets and
                                    ' workbooks.
                                    If FrmResultsEarlyBinding() = True Then
                                        ' An empty first result table only shows a message. The
                                        ' loop still continues with the next sheet.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Rows are exported only when the Excel-sheet output
                                            ' option is chosen. Otherwise the query runs and
                                            ' nothing is written.
                                            If Rb_ExcelSheet.Checked = True Then
                                                ' Alerts and screen updating stay off during export.
                                                ' They are turned back on when the method reaches
                                                ' its end or a later query fails.
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                                obj.LoadClassify()
                                                obj.ExportToExcel()
                                            End If
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Exit Sub
                                    End If
                                End With
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                EndProgressBar()
                            End If
                        Next
                        Finally
                        ' The workbook is looked up by the same name that was used to open it. The
                        ' Cp workbook is never closed here.
                        If file_fullpath <> Cp Then Globals.ThisAddIn.Application.Workbooks(file_fullpath).Close()
                        End Try
                    Next

                Catch ex As Exception
                    ' Any exception while building or running the check closes the dialog, resets
                    ' the cursor and progress bar, and shows WINCER_Err_Msg.
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End Try
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ElseIf CType(tabCtrlAppend, TabControl).SelectedTab.Name = "MulWorkBook" Then
                ' Same flow as the SelectFile branch, reading the controls whose names end in 1.
                Call EmptyGlobalVariables()
                gReActualcond = Nothing
                Try

                    gRePeriodType = Nothing
                    gReIncrVal = Nothing
                    gReMaxVal = Nothing
                    gReMinVal = Nothing

                    ' Same validation as the first branch: a silent return on an empty secondary
                    ' file, and a message for each missing selection.
                    If CboAuthSecFile1.Text = vbNullString Then
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthPriFlds1.SelectedItem = Nothing Then
                        MessageBox.Show("Please select the Primary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthSecFlds1.SelectedItem = Nothing Then
                        MessageBox.Show("Please select the secondary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthMatchingFlds1.Items.Count = 0 Then
                        MessageBox.Show("Please select the Matching character Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If lstAuthMatchingNumFlds1.Items.Count = 0 Then
                        MessageBox.Show("Please select the Matching Numeric Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    gReintFld = Nothing
                    gReintFld = CboInteger1.Text

                    gReRngFrom = CboAuthPriFile1.Text
                    gReRngTo = CboAuthSecFile1.Text

                    ' Select lists are built as in the first branch. For example, a single primary
                    ' field Id gives "pf.[Id] as [p_Id]".
                    For i = 0 To lstAuthPriFlds1.Items.Count - 1
                        gReMinVal = gReMinVal & "pf." & "[" & lstAuthPriFlds1.Items(i) & "] as [p_" & lstAuthPriFlds1.Items(i) & "]" & ","
                    Next
                    For z = 0 To lstAuthNumPriFlds1.Items.Count - 1
                        gReMinVal = gReMinVal & "pf." & "[" & lstAuthNumPriFlds1.Items(z) & "] as [p_" & lstAuthNumPriFlds1.Items(z) & "]" & ","
                    Next
                    gReMinVal = gReMinVal.TrimEnd(",")
                    For o = 0 To lstAuthSecFlds1.Items.Count - 1
                        gReMaxVal = gReMaxVal & "sf." & "[" & lstAuthSecFlds1.Items(o) & "] as [s_" & lstAuthSecFlds1.Items(o) & "]" & ","
                    Next
                    For t = 0 To lstAuthSecNumFlds1.Items.Count - 1
                        gReMaxVal = gReMaxVal & "sf." & "[" & lstAuthSecNumFlds1.Items(t) & "] as [s_" & lstAuthSecNumFlds1.Items(t) & "]" & ","
                    Next
                    gReMaxVal = gReMaxVal.TrimEnd(",")

                    gReIncrVal = gReMinVal & "," & gReMaxVal

                    ' Conditions are joined and the trailing " AND " is trimmed exactly as before,
                    ' again leaving one trailing space.
                    For l = 0 To lstAuthMatchingFlds1.Items.Count - 1
                        gRePeriodType = gRePeriodType & lstAuthMatchingFlds1.Items(l) & " AND "
                    Next
                    For fg = 0 To lstAuthMatchingNumFlds1.Items.Count - 1
                        gRePeriodType = gRePeriodType & lstAuthMatchingNumFlds1.Items(fg) & " AND "
                    Next
                    gRePeriodType = gRePeriodType.TrimEnd(" ")
                    gRePeriodType = gRePeriodType.TrimEnd("D")
                    gRePeriodType = gRePeriodType.TrimEnd("N")
                    gRePeriodType = gRePeriodType.TrimEnd("A")

                    Dim strPri, strSec As String
                    strPri = CboAuthPriFile1.SelectedItem.ToString
                    strSec = CboAuthSecFile1.SelectedItem.ToString

                    ' Alias and operator rewriting mirror the first branch and again use tabname
                    ' as it was before the loop.
                    gRePeriodType = gRePeriodType.Replace("[" & tabname & "]", "[pf]")
                    gRePeriodType = gRePeriodType.Replace("[" & setabname & "]", "[sf]")
                    gRePeriodType = gRePeriodType.Replace(" Equals ", " = ")
                    gRePeriodType = gRePeriodType.Replace(" Like ", " Like ")
                    gRePeriodType = gRePeriodType.Replace(" Starts with ", " Like ")
                    gRePeriodType = gRePeriodType.Replace(" Ends with ", " Like ")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    ' Here too the dialog closes before the workbook loop starts.
                    Me.Close()
                    GFName = "AuthenticationCheck"
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EmptyAuditLogVariables()
                    ALgRechkFunc = GFName
                    ALgRetypofFunc = GFName

                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld

                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgRePeriodType = gRePeriodType
                    ALgReCondtoDisp = setabname

                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReintFld = gReintFld

                    ' Workbook and sheet loop as in the first branch: open unless the name is Cp,
                    ' scan sheet names, skip missing sheets, and close in Finally.
                    For e = 0 To eLambda_WorkbookNames.Count - 1
                        Dim file_fullpath As String = eLambda_WorkbookNames.Item(e).ToString

                        If file_fullpath = Cp Then Else Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & file_fullpath)
                        Try

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                        Dim sheetnamelist As New ArrayList
                        Try
                            For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                sheetnamelist.Add(sheet.Name)
                            Next
                        Catch ex As Exception

                        End Try

                        For k = 0 To eLambda_WorksheetNames.Count - 1
                            Dim sheet_Filepath As String = eLambda_WorksheetNames.Item(k).ToString
                            Call WINCER_PF.processThread.Show("Loading """ & sheet_Filepath & """ Results...Please Wait")

                            If sheetnamelist.Contains(sheet_Filepath) Then Else Continue For

                            tabname = sheet_Filepath & "$"
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Relate- Authentication Check"
                                Call AddTo_TemplateLog(1)
                            Else
                                Dim obj As New FrmNavigate()
                                STartProgressBar()

                                With obj
                                    ' Unlike the first branch, results are exported whenever rows
                                    ' exist, with no check of the output option.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Alerts and screen updating are switched off for the
                                            ' export, as in the first branch.
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            obj.LoadClassify()
                                            obj.ExportToExcel()
                                        End If
                                    Else
                                        ' A failed query stops all remaining sheets and workbooks
                                        ' after restoring alerts and screen updating. The Finally
                                        ' still closes the current workbook.
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Exit Sub
                                    End If
                                End With
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                EndProgressBar()
                            End If
                        Next
                        Finally
                        If file_fullpath <> Cp Then Globals.ThisAddIn.Application.Workbooks(file_fullpath).Close()
                        End Try
                    Next

                Catch ex As Exception
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End Try

                ' After all workbooks are done, the sheet named by SecFile is deleted from the
                ' active workbook. Alerts are off so Excel does not ask to confirm. This runs only
                ' in this branch, and only when the loop ended without Exit Sub.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Worksheets(SecFile).Delete
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            End If
            ' Restores Excel alerts and screen updating for either branch, or when no tab matched.
            ' This line is reached only when no Exit Sub returned earlier.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception

        End Try
    End Sub

End Class
