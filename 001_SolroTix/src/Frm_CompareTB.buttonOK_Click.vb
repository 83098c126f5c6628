' Runs the join-and-compare request set up on this form inside Excel. It first checks the user's
' choices, then builds bracketed join-field names and placeholder column lists in shared global
' variables, closes the form, and produces a result for each ticked output option. With exactly
' one option ticked, the matching Prog_* routine runs, FrmResultsEarlyBinding is called, the row
' count of the first table of cDs goes to AddToAuditLog, and a FrmNavigate window is shown
' modally. With two or more ticked, each option's rows are written through the Load_to_* routines,
' and a new workbook is first created and saved when that choice is made. When eCTemp is "Yes",
' each option only records a template log entry instead of running; Excel alerts and screen
' updating stay off throughout and are switched back on in a Finally block, while Option Compare
' Text makes the = and <> string tests here ignore letter case.
Option Compare Text
Imports System
Imports System.IO
Imports System.IO.StringReader
Imports Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports SolroTix.ExtensionMethods
Partial Public Class Frm_CompareTB
    Inherits Form


    ''' <summary>
    ''' Works in fixed stages, any of which can stop the run. The first stage checks the options and
    ''' the new-workbook name. After the progress bar starts, the next checks that a secondary file,
    ''' both join fields and a matching condition are chosen. The last looks for each bracketed join
    ''' field inside PrimaryVal or SecondaryVal as a plain substring search, so "[Amt]" is not found
    ''' inside "[Amount]". Only the four selection checks set DialogResult to None, which keeps a
    ''' modally shown form open so the choice can be corrected. Once past the join-field test the
    ''' form is closed before any result is produced, so nothing after that point returns the user
    ''' to it.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOK.Click

        ' Alerts and redraw are turned off before the outer Try opens, and the Finally at the end
        ' turns both back on. Exit Sub and Return inside a Try still run its Finally, so the early
        ' exits of the validation steps below also restore these settings. With DisplayAlerts off,
        ' Excel takes its default answer instead of prompting, which covers the SaveAs and sheet
        ' deletions of the new-workbook path. The same two settings are assigned again once
        ' validation has passed.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Redraw stays off through all result generation. The FrmNavigate window of the
        ' single-option mode is a Windows Forms dialog and is not governed by this Excel setting.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' The outer Try has an empty Catch and a Finally that restores the Excel settings. An
        ' exception from the steps that lie outside the inner Try blocks ends the run here without
        ' any message.
        Try
            ' Any exception while reading the six check boxes is ignored. The run then goes on to
            ' the workbook-name checks as though the option test had passed.
            Try

                ' If all six options are unchecked, the run stops here. Past this point at least
                ' one option is ticked. Exactly one leads to one of the six single-option branches
                ' further down, and two or more lead to the final Else, which handles each ticked
                ' option in turn.
                If (Chk_BothTables.Checked = False) And (Chk_Primary.Checked = False) And (Chk_Secondary.Checked = False) And (Chk_AllRecordsInPrimary.Checked = False) And (Chk_All_In_Secondary.Checked = False) And (Chk_All_In_Primary_Secondary.Checked = False) Then
                    ' The progress bar has not been started at this point. Unlike the later
                    ' selection checks, there is nothing to end before showing the message, and
                    ' DialogResult is left as it is.
                    MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Leaving from inside the outer Try still runs its Finally, so alerts and
                    ' screen updating come back on.
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

10:         If Rb_NewWorkbook.Checked = True And Txt_TempName.Text = "" Then

20:             ErrorProvider1.SetError(Txt_TempName, "Please Enter WorkBook Name to Create")
30:             Exit Sub

40:         ElseIf Rb_NewWorkbook.Checked = True And Txt_TempName.Text <> Nothing Then

                ' Reached only when a new workbook is requested and a name has been typed. In a
                ' string comparison Nothing equals the empty string, so this <> Nothing test is
                ' the non-empty case of the = "" test above. For an empty name, Txt_TempName is
                ' only marked through ErrorProvider1 and the run ends.
                Dim loc As String
                ' loc and t_file build the full path of the workbook to be created, in the same
                ' way as the new-workbook block near the end builds the path it saves to. For
                ' example, Txt_Selectedpath "D:\Reports" with Txt_TempName "Recon" makes
                ' File.Exists test "D:\Reports\Recon.xlsx". The check runs before the progress bar
                ' and any result work, so a name clash is reported while the form is still open.
                ' It runs whatever options are ticked, although only the multi-option mode creates
                ' a workbook.
                Dim t_file As String

50:             loc = Txt_Selectedpath.Text & "\"
60:             t_file = Txt_TempName.Text + ".xlsx"
70:             If (File.Exists(loc + t_file)) Then

80:                 ErrorProvider1.SetError(Txt_TempName, "FileName already Exist in specified Location")
90:                 Exit Sub

100:            End If

110:        End If

120:        STartProgressBar()
130:        Globals.ThisAddIn.Application.DisplayAlerts = False
140:        Globals.ThisAddIn.Application.ScreenUpdating = False


150:        EmptyGlobalVariables()
160:        gReActualcond = Nothing
170:        Try


180:            If cboJoinSecFiles.Text = Nothing Then
190:                EndProgressBar()
200:                MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
210:                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

220:                Me.DialogResult = DialogResult.None
230:                Exit Sub
240:            ElseIf lstJoinSecFlds.SelectedItem = Nothing Then
250:                EndProgressBar()
260:                MessageBox.Show("Please select the secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
270:                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

280:                Me.DialogResult = DialogResult.None
290:                Exit Sub
300:            ElseIf lstJoinPriFlds.SelectedItem = Nothing Then
310:                EndProgressBar()
320:                MessageBox.Show("Please select the primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
330:                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

340:                Me.DialogResult = DialogResult.None
350:                Exit Sub
360:            ElseIf Lst_Condition.Text = "" Then
370:                EndProgressBar()
380:                MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
390:                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

400:                Me.DialogResult = DialogResult.None
410:                Exit Sub
420:            End If

430:            gReFirstFld = "[" & lstJoinPriFlds.SelectedItem & "]"
440:            gReSecFld = "[" & lstJoinSecFlds.SelectedItem & "]"
450:            gReintFld = Nothing


                ' Builds two column lists: one over every item of lstJoinPriFlds, appended to
                ' gReMinVal1, and one over every item of lstJoinSecFlds, appended to gReMaxVal1,
                ' each on top of what EmptyGlobalVariables left there. An item that gCFDate or
                ' gCFStr contains gets a blank string ' ', and any other item gets 0, aliased with
                ' a p_ or s_ prefix. Take primary items Amount and InvDate, with InvDate in
                ' gCFDate. The result is " 0 as [p_Amount], ' ' as [p_InvDate]" once TrimEnd drops
                ' the final comma. A list box with no items leaves its string unchanged.
                Dim mCounter As Integer
460:            For mCounter = 0 To lstJoinPriFlds.Items.Count - 1
470:                If gCFDate.Contains(lstJoinPriFlds.Items(mCounter)) Or gCFStr.Contains(lstJoinPriFlds.Items(mCounter)) Then
480:                    gReMinVal1 = gReMinVal1 & " ' ' " & "as [p_" & lstJoinPriFlds.Items(mCounter) & "],"
490:                Else
500:                    gReMinVal1 = gReMinVal1 & " 0 " & "as [p_" & lstJoinPriFlds.Items(mCounter) & "],"
510:                End If
520:            Next

530:            gReMinVal1 = gReMinVal1.TrimEnd(",")

540:            For counter = 0 To lstJoinSecFlds.Items.Count - 1
550:                If gCFDate.Contains(lstJoinSecFlds.Items(counter)) Or gCFStr.Contains(lstJoinSecFlds.Items(counter)) Then
560:                    gReMaxVal1 = gReMaxVal1 & " ' ' " & "as [s_" & lstJoinSecFlds.Items(counter) & "],"
570:                Else

580:                    gReMaxVal1 = gReMaxVal1 & " 0 " & "as [s_" & lstJoinSecFlds.Items(counter) & "],"
590:                End If
600:            Next
610:            gReMaxVal1 = gReMaxVal1.TrimEnd(",")

620:            gReTblNo = gCurrentFileNo
630:            Dim Pri_Join_Fld_Var As String
640:            Dim Sec_Join_Fld_Var As String
650:            Try

660:                If Chk_AllRecordsInPrimary.Checked = True Then
670:                    Dim Pri_Cnt As Integer = 0
680:                    Dim Sec_Cnt As Integer = 0
690:                    Pri_Cnt = lstAccuPriFlds.SelectedItems.Count
700:                    Sec_Cnt = lstAccuSecFlds.SelectedItems.Count
710:                    If Pri_Cnt <> Sec_Cnt Then

720:                    End If

730:                End If

770:                Pri_Join_Fld_Var = Nothing
780:                Sec_Join_Fld_Var = Nothing
790:                Pri_Join_Fld_Var = gReFirstFld.Replace("[", "")
800:                Pri_Join_Fld_Var = Pri_Join_Fld_Var.Replace("]", "")
810:                Sec_Join_Fld_Var = gReSecFld.Replace("[", "")
820:                Sec_Join_Fld_Var = Sec_Join_Fld_Var.Replace("]", "")
830:                If PrimaryVal.Contains(gReFirstFld & "" & "") = True Then

840:                Else
850:                    EndProgressBar()
860:                    MessageBox.Show("User must select """ & Pri_Join_Fld_Var & """ in select field tab Primary file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
870:                    Return
880:                End If

890:                If SecondaryVal.Contains(gReSecFld & "" & "") = True Then
900:                Else
910:                    EndProgressBar()
920:                    MessageBox.Show("User must select """ & Sec_Join_Fld_Var & """ in select field tab Secondary file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
930:                    Return
940:                End If

950:            Catch ex As Exception

960:            End Try
970:            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
980:            Globals.ThisAddIn.Application.DisplayFormulaBar = True
990:            Close()
1000:           Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
1010:           GFName = "CompareTB"
1020:           CompareTB_Cond = CompareTB_Cond.TrimEnd(" ")
1030:           CompareTB_Cond = CompareTB_Cond.TrimEnd("D")
1040:           CompareTB_Cond = CompareTB_Cond.TrimEnd("N")
1050:           CompareTB_Cond = CompareTB_Cond.TrimEnd("A")
1060:           CompareTB_Cond = CompareTB_Cond.TrimEnd(" ")
1070:           If Chk_BothTables.Checked = True And Chk_Primary.Checked = False And Chk_Secondary.Checked = False And Chk_AllRecordsInPrimary.Checked = False And Chk_All_In_Secondary.Checked = False And Chk_All_In_Primary_Secondary.Checked = False Then

1080:               Try

1090:                   gReintFld = "Records From Both the Files"
1100:                   gReIncrVal = PrimaryVal & "," & SecondaryVal
1110:                   EmptyAuditLogVariables()
1120:                   ALgReFirstFld = gReFirstFld
1130:                   ALgReSecFld = gReSecFld
1140:                   ALgReMinVal = gReMinVal
1150:                   ALgRePeriodType = gRePeriodType
1160:                   ALgReIncrVal = gReIncrVal
1170:                   ALgReActualcond = gReActualcond
1180:                   ALgReCondtoDisp = gReCondtoDisp
1190:                   ALgReRngFrom = gReRngFrom
1200:                   ALgReRngTo = gReRngTo
1210:                   ALgReTblNo = gReTblNo
                        ' Reached only when Both is the sole ticked option. By now CompareTB_Cond
                        ' has lost its trailing spaces and any trailing run of D, N and A
                        ' characters, so "[p_Id]=[s_Id] AND " becomes "[p_Id]=[s_Id]". The gRe*
                        ' values set at the top of this branch are copied into their AL*
                        ' counterparts after EmptyAuditLogVariables, before Prog_Full runs.
                        ALgReintFld = gReintFld

1220:                   If eCTemp = "Yes" Then
1230:                       temp_GFunName = "Relate- Join Files"
1240:                       AddTo_TemplateLog(1)
1250:                   Else
                            ' f and objToShow refer to the same FrmNavigate instance. f is used to
                            ' switch on double buffering of its DataGridView1 through an extension
                            ' method, and objToShow is used to show the window. The window opens
                            ' only if FrmResultsEarlyBinding returns True and the first table of
                            ' cDs then has rows. False shows "Error in Result Binding" with
                            ' WINCER_Err_Msg, zero rows shows "No Records Found", and both end the
                            ' run. ShowDialog blocks until the window is closed; after that the
                            ' window is disposed and the cursor reset.
                            Dim f As New FrmNavigate
1260:                       Prog_Full()

1270:                       Dim objToShow As FrmNavigate = f

1280:                       If FrmResultsEarlyBinding() = True Then
1290:                           If cDs.Tables(0).Rows.Count = 0 Then

1300:                               EndProgressBar()
1310:                               MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
1320:                               Exit Sub
1330:                           End If
1340:                       Else
1350:                           MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
1360:                           EndProgressBar()
1370:                           Exit Sub
1380:                       End If

1390:                       EndProgressBar()
1400:                       AddToAuditLog(cDs.Tables(0).Rows.Count)
1410:                       f.DataGridView1.DoubleBuffered(True)

1420:                       objToShow.ShowDialog()
1430:                       objToShow.Dispose()
1440:                       objToShow = Nothing
1450:                       Me.Cursor = Cursors.Default
1460:                   End If
1470:               Catch ex As Exception
1480:                   Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
1490:                   EndProgressBar()
1500:                   Me.Close()

1510:                   MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
1520:                   MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
1530:                   Exit Sub
1540:               End Try
1550:               Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
1560:           ElseIf Chk_BothTables.Checked = False And Chk_Primary.Checked = True And Chk_Secondary.Checked = False And Chk_AllRecordsInPrimary.Checked = False And Chk_All_In_Secondary.Checked = False And Chk_All_In_Primary_Secondary.Checked = False Then

1570:               Try
1580:                   gReintFld = "All Primary Files"
1590:                   gReMinVal = PrimaryVal
1600:                   gReIncrVal = PrimaryVal
1610:                   EmptyAuditLogVariables()
1620:                   ALgReFirstFld = gReFirstFld
1630:                   ALgReSecFld = gReSecFld
1640:                   ALgReMinVal = gReMinVal
1650:                   ALgRePeriodType = gRePeriodType
1660:                   ALgReIncrVal = gReIncrVal
1670:                   ALgReActualcond = gReActualcond
1680:                   ALgReCondtoDisp = gReCondtoDisp
1690:                   ALgReRngFrom = gReRngFrom
1700:                   ALgReRngTo = gReRngTo
1710:                   ALgReTblNo = gReTblNo
                        ' Reached when Primary is the only ticked option. gReMinVal and gReIncrVal
                        ' both take PrimaryVal, and Prog_Primary produces the rows. Otherwise the
                        ' flow matches the Both branch, including AddTo_TemplateLog(1) in place of
                        ' the run when eCTemp is "Yes".
                        ALgReintFld = gReintFld


1720:                   If eCTemp = "Yes" Then

1730:                       temp_GFunName = "Relate- Join Files"
1740:                       AddTo_TemplateLog(1)
1750:                   Else
                            ' If Prog_Primary or the binding throws, the Catch below closes the
                            ' form and ends the progress bar. It then shows the exception text
                            ' followed by WINCER_Err_Msg and leaves.
                            Dim g As New FrmNavigate
1760:                       Prog_Primary()
1770:                       Dim objToShow As FrmNavigate = g
1780:                       If FrmResultsEarlyBinding() = True Then
1790:                           If cDs.Tables(0).Rows.Count = 0 Then
1800:                               EndProgressBar()
1810:                               MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
1820:                               Exit Sub
1830:                           End If
1840:                       Else
1850:                           MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
1860:                           EndProgressBar()
1870:                           Exit Sub
1880:                       End If

1890:                       EndProgressBar()
1900:                       AddToAuditLog(cDs.Tables(0).Rows.Count)
1910:                       g.DataGridView1.DoubleBuffered(True)
1920:                       objToShow.ShowDialog()
1930:                       objToShow.Dispose()
1940:                       objToShow = Nothing
1950:                       Me.Cursor = Cursors.Default
1960:                   End If
1970:               Catch ex As Exception
1980:                   Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
1990:                   EndProgressBar()
2000:                   Me.Close()
2010:                   MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
2020:                   MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
2030:                   Exit Sub
2040:               End Try
2050:               Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
2060:           ElseIf Chk_BothTables.Checked = False And Chk_Primary.Checked = False And Chk_Secondary.Checked = True And Chk_AllRecordsInPrimary.Checked = False And Chk_All_In_Secondary.Checked = False And Chk_All_In_Primary_Secondary.Checked = False Then

2070:               Try
2080:                   gReintFld = "All Secondary Files"
2090:                   gReMaxVal = SecondaryVal
2100:                   gReIncrVal = SecondaryVal
2110:                   EmptyAuditLogVariables()
2120:                   ALgReFirstFld = gReFirstFld
2130:                   ALgReSecFld = gReSecFld
2140:                   ALgReMinVal = gReMinVal
2150:                   ALgReMaxVal = gReMaxVal
2160:                   ALgRePeriodType = gRePeriodType
2170:                   ALgReIncrVal = gReIncrVal
2180:                   ALgReActualcond = gReActualcond
2190:                   ALgReCondtoDisp = gReCondtoDisp
2200:                   ALgReintFld = gReintFld
2210:                   ALgReRngFrom = gReRngFrom
2220:                   ALgReRngTo = gReRngTo
2230:                   ALgReTblNo = gReTblNo

2240:                   If eCTemp = "Yes" Then

2250:                       temp_GFunName = "Relate- Join Files"
2260:                       AddTo_TemplateLog(1)
2270:                   Else
                            ' Reached when Secondary is the only ticked option. gReMaxVal and
                            ' gReIncrVal take SecondaryVal, and Prog_Secondary runs. This branch
                            ' copies gReMaxVal into ALgReMaxVal as well. gReMinVal is copied but
                            ' not set here, so it carries the value that EmptyGlobalVariables and
                            ' the earlier steps of this click left in it.
                            Dim g As New FrmNavigate
2280:                       Prog_Secondary()
2290:                       Dim objToShow As FrmNavigate = g
2300:                       If FrmResultsEarlyBinding() = True Then

2310:                           If cDs.Tables(0).Rows.Count = 0 Then
2320:                               EndProgressBar()

2330:                               MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
2340:                               Exit Sub
2350:                           End If
2360:                       Else
2370:                           MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
2380:                           EndProgressBar()
2390:                           Exit Sub
2400:                       End If

2410:                       EndProgressBar()
2420:                       AddToAuditLog(cDs.Tables(0).Rows.Count)
2430:                       g.DataGridView1.DoubleBuffered(True)
2440:                       objToShow.ShowDialog()
2450:                       objToShow.Dispose()
2460:                       objToShow = Nothing
2470:                       Me.Cursor = Cursors.Default
2480:                   End If
2490:               Catch ex As Exception
2500:                   Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
2510:                   EndProgressBar()
2520:                   Me.Close()
2530:                   MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
2540:                   MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
2550:                   Exit Sub
2560:               End Try
2570:               Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
2580:           ElseIf Chk_BothTables.Checked = False And Chk_Primary.Checked = False And Chk_Secondary.Checked = False And Chk_AllRecordsInPrimary.Checked = True And Chk_All_In_Secondary.Checked = False And Chk_All_In_Primary_Secondary.Checked = False Then


2590:               Try

2600:                   gReintFld = "All Records in Primary"
2610:                   gReMinVal = PrimaryVal
2620:                   gReMaxVal = SecondaryVal
2630:                   gReIncrVal = PrimaryVal & "," & SecondaryVal
2640:                   EmptyAuditLogVariables()
2650:                   ALgReFirstFld = gReFirstFld
2660:                   ALgReSecFld = gReSecFld
2670:                   ALgReMinVal = gReMinVal
2680:                   ALgReMaxVal = gReMaxVal
2690:                   ALgRePeriodType = gRePeriodType
2700:                   ALgReIncrVal = gReIncrVal
2710:                   ALgReActualcond = gReActualcond
2720:                   ALgReCondtoDisp = gReCondtoDisp
2730:                   ALgReintFld = gReintFld
2740:                   ALgReRngFrom = gReRngFrom
2750:                   ALgReRngTo = gReRngTo
2760:                   ALgReTblNo = gReTblNo

2770:                   If eCTemp = "Yes" Then

2780:                       temp_GFunName = "Relate- Join Files"
2790:                       AddTo_TemplateLog(1)
2800:                   Else
                            ' All Records in Primary sets gReMinVal to PrimaryVal and gReMaxVal to
                            ' SecondaryVal, and gReIncrVal joins the two with a comma. For
                            ' example, PrimaryVal "[A],[B]" and SecondaryVal "[C]" give
                            ' "[A],[B],[C]". The rows still come from Prog_Primary. This branch
                            ' and the next two differ only in the text they put into gReintFld and
                            ' so into ALgReintFld.
                            Dim g As New FrmNavigate
2810:                       Prog_Primary()
2820:                       Dim objToShow As FrmNavigate = g
2830:                       If FrmResultsEarlyBinding() = True Then
2840:                           If cDs.Tables(0).Rows.Count = 0 Then
2850:                               EndProgressBar()
2860:                               MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
2870:                               Exit Sub
2880:                           End If

2890:                       Else
2900:                           MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
2910:                           EndProgressBar()
2920:                           Exit Sub
2930:                       End If

2940:                       EndProgressBar()
2950:                       AddToAuditLog(cDs.Tables(0).Rows.Count)
2960:                       g.DataGridView1.DoubleBuffered(True)
2970:                       objToShow.ShowDialog()
2980:                       objToShow.Dispose()
2990:                       objToShow = Nothing
3000:                       Me.Cursor = Cursors.Default
3010:                   End If
3020:               Catch ex As Exception
3030:                   Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
3040:                   EndProgressBar()
3050:                   Me.Close()

3060:                   MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
3070:                   MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
3080:                   Exit Sub
3090:               End Try

3100:               Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
3110:           ElseIf Chk_BothTables.Checked = False And Chk_Primary.Checked = False And Chk_Secondary.Checked = False And Chk_AllRecordsInPrimary.Checked = False And Chk_All_In_Secondary.Checked = True And Chk_All_In_Primary_Secondary.Checked = False Then

3120:               Try
3130:                   gReintFld = "All Records in Secondary"
3140:                   gReMinVal = PrimaryVal
3150:                   gReMaxVal = SecondaryVal
3160:                   gReIncrVal = PrimaryVal & "," & SecondaryVal
3170:                   EmptyAuditLogVariables()
3180:                   ALgReFirstFld = gReFirstFld
3190:                   ALgReSecFld = gReSecFld
3200:                   ALgReMinVal = gReMinVal
3210:                   ALgReMaxVal = gReMaxVal
3220:                   ALgRePeriodType = gRePeriodType
3230:                   ALgReIncrVal = gReIncrVal
3240:                   ALgReActualcond = gReActualcond
3250:                   ALgReCondtoDisp = gReCondtoDisp
3260:                   ALgReintFld = gReintFld
3270:                   ALgReRngFrom = gReRngFrom
3280:                   ALgReRngTo = gReRngTo
3290:                   ALgReTblNo = gReTblNo

3300:                   If eCTemp = "Yes" Then

3310:                       temp_GFunName = "Relate- Join Files"
3320:                       AddTo_TemplateLog(1)
3330:                   Else
                            ' All Records in Secondary runs Prog_Primary with the same three
                            ' values as the previous branch. Its gReintFld text, "All Records in
                            ' Secondary", is the only thing that sets it apart.
                            Dim g As New FrmNavigate
3340:                       Prog_Primary()
3350:                       Dim objToShow As FrmNavigate = g
3360:                       If FrmResultsEarlyBinding() = True Then
3370:                           If cDs.Tables(0).Rows.Count = 0 Then
3380:                               EndProgressBar()
3390:                               MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
3400:                               Exit Sub
3410:                           End If

3420:                       Else
3430:                           MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
3440:                           EndProgressBar()
3450:                           Exit Sub
3460:                       End If

3470:                       EndProgressBar()
3480:                       AddToAuditLog(cDs.Tables(0).Rows.Count)
3490:                       g.DataGridView1.DoubleBuffered(True)
3500:                       objToShow.ShowDialog()
3510:                       objToShow.Dispose()
3520:                       objToShow = Nothing
3530:                       Me.Cursor = Cursors.Default
3540:                   End If
3550:               Catch ex As Exception
3560:                   Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
3570:                   EndProgressBar()
3580:                   Me.Close()

3590:                   MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
3600:                   MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
3610:                   Exit Sub
3620:               End Try

3630:               Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
3640:           ElseIf Chk_BothTables.Checked = False And Chk_Primary.Checked = False And Chk_Secondary.Checked = False And Chk_AllRecordsInPrimary.Checked = False And Chk_All_In_Secondary.Checked = False And Chk_All_In_Primary_Secondary.Checked = True Then


3650:               Try
3660:                   gReintFld = "All Records in Primary/Secondary"
3670:                   gReMinVal = PrimaryVal
3680:                   gReMaxVal = SecondaryVal
3690:                   gReIncrVal = PrimaryVal & "," & SecondaryVal
3700:                   EmptyAuditLogVariables()
3710:                   ALgReFirstFld = gReFirstFld
3720:                   ALgReSecFld = gReSecFld
3730:                   ALgReMinVal = gReMinVal
3740:                   ALgReMaxVal = gReMaxVal
3750:                   ALgRePeriodType = gRePeriodType
3760:                   ALgReIncrVal = gReIncrVal
3770:                   ALgReActualcond = gReActualcond
3780:                   ALgReCondtoDisp = gReCondtoDisp
3790:                   ALgReintFld = gReintFld
3800:                   ALgReRngFrom = gReRngFrom
3810:                   ALgReRngTo = gReRngTo
3820:                   ALgReTblNo = gReTblNo

3830:                   If eCTemp = "Yes" Then

3840:                       temp_GFunName = "Relate- Join Files"
3850:                       AddTo_TemplateLog(1)
3860:                   Else
                            ' All Records in Primary/Secondary follows the same pattern with its
                            ' own gReintFld text. As in the other single-option branches, an
                            ' exception closes the form, ends the progress bar and shows two
                            ' messages before leaving.
                            Dim g As New FrmNavigate
3870:                       Prog_Primary()
3880:                       Dim objToShow As FrmNavigate = g
3890:                       If FrmResultsEarlyBinding() = True Then
3900:                           If cDs.Tables(0).Rows.Count = 0 Then
3910:                               EndProgressBar()
3920:                               MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
3930:                               Exit Sub
3940:                           End If

3950:                       Else
3960:                           MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
3970:                           EndProgressBar()
3980:                           Exit Sub
3990:                       End If

4000:                       EndProgressBar()
4010:                       AddToAuditLog(cDs.Tables(0).Rows.Count)
4020:                       g.DataGridView1.DoubleBuffered(True)
4030:                       objToShow.ShowDialog()
4040:                       objToShow.Dispose()
4050:                       objToShow = Nothing
4060:                       Me.Cursor = Cursors.Default
4070:                   End If
4080:               Catch ex As Exception
4090:                   Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
4100:                   EndProgressBar()
4110:                   Me.Close()
4120:                   MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
4130:                   MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
4140:                   Exit Sub
4150:               End Try

4160:               Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
4170:           Else


4180:               If Rb_ExistingWorkbook.Checked = True Then

4190:                   If Chk_BothTables.Checked = True Then
4200:                       Try
4210:                           gReintFld = "Records From Both the Files"
4220:                           gReIncrVal = PrimaryVal & "," & SecondaryVal
4230:                           EmptyAuditLogVariables()
4240:                           ALgReFirstFld = gReFirstFld
4250:                           ALgReSecFld = gReSecFld
4260:                           ALgReMinVal = gReMinVal
4270:                           ALgReMaxVal = gReMaxVal
4280:                           ALgRePeriodType = gRePeriodType
4290:                           ALgReIncrVal = gReIncrVal
4300:                           ALgReActualcond = gReActualcond
4310:                           ALgReCondtoDisp = gReCondtoDisp
4320:                           ALgReintFld = gReintFld
4330:                           ALgReRngFrom = gReRngFrom
4340:                           ALgReRngTo = gReRngTo
4350:                           ALgReTblNo = gReTblNo

4360:                           If eCTemp = "Yes" Then
4370:                               temp_GFunName = "Relate- Join Files"
4380:                               AddTo_TemplateLog(1)
4390:                           Else
                                    ' From here on two or more options are ticked. With the
                                    ' existing-workbook choice, the ticked options run in fixed
                                    ' order: Both, Primary, Secondary, All Records in Primary, in
                                    ' Secondary, in Primary/Secondary. Each has its own Try with
                                    ' an empty Catch, so a failing option is skipped without a
                                    ' message and the next one still runs. Results go to Excel
                                    ' instead of a window: Load_to_Empty_Sheet for zero rows,
                                    ' Load_to_Excel_Sheet otherwise. A False from
                                    ' FrmResultsEarlyBinding writes nothing and shows nothing, and
                                    ' AddToAuditLog is not called in this mode.
                                    Dim h As New FrmNavigate
4400:                               Prog_Full()
4410:                               Dim objToShow As FrmNavigate = h
4420:                               If gReintFld = "All Records in Both Files" Then
4430:                                   loadAllFromBoth()
4440:                               Else
4450:                                   If FrmResultsEarlyBinding() = True Then
4460:                                       If cDs.Tables(0).Rows.Count = 0 Then
4470:                                           EndProgressBar()
4480:                                           Load_to_Empty_Sheet()
4490:                                       Else
4500:                                           Load_to_Excel_Sheet()
4510:                                       End If

4520:                                   End If


4530:                               End If
                                    ' EndProgressBar is called here only on the zero-row path.
                                    ' Otherwise the bar keeps running until the closing
                                    ' EndProgressBar after all options.
                                    objToShow = Nothing

4540:                           End If
4550:                       Catch ex As Exception

4560:                       End Try

4570:                   End If

4580:                   If Chk_Primary.Checked = True Then
4590:                       Try
4600:                           gReintFld = "All Primary Files"
4610:                           gReMinVal = PrimaryVal
4620:                           gReIncrVal = PrimaryVal
4630:                           EmptyAuditLogVariables()
4640:                           ALgReFirstFld = gReFirstFld
4650:                           ALgReSecFld = gReSecFld
4660:                           ALgReMinVal = gReMinVal
4670:                           ALgReMaxVal = gReMaxVal
4680:                           ALgRePeriodType = gRePeriodType
4690:                           ALgReIncrVal = gReIncrVal
4700:                           ALgReActualcond = gReActualcond
4710:                           ALgReCondtoDisp = gReCondtoDisp
4720:                           ALgReintFld = gReintFld
4730:                           ALgReRngFrom = gReRngFrom
4740:                           ALgReRngTo = gReRngTo
4750:                           ALgReTblNo = gReTblNo


4760:                           If eCTemp = "Yes" Then
4770:                               temp_GFunName = "Relate- Join Files"
4780:                               AddTo_TemplateLog(1)
4790:                           Else
                                    ' Primary sets gReMinVal and gReIncrVal but not gReMaxVal, so
                                    ' ALgReMaxVal here copies whatever gReMaxVal already holds.
                                    ' The options share these globals and run one after another,
                                    ' so a value set by an earlier ticked option can carry into a
                                    ' later one.
                                    Dim h As New FrmNavigate
4800:                               Prog_Primary()
4810:                               Dim objToShow As FrmNavigate = h
4820:                               If gReintFld = "All Records in Both Files" Then
4830:                                   loadAllFromBoth()
4840:                               Else
4850:                                   If FrmResultsEarlyBinding() = True Then
4860:                                       If cDs.Tables(0).Rows.Count = 0 Then

4870:                                           EndProgressBar()
4880:                                           Load_to_Empty_Sheet()
4890:                                       Else
4900:                                           Load_to_Excel_Sheet()
4910:                                       End If
4920:                                   End If
4930:                               End If
                                    ' An exception inside this Try ends only the Primary option.
                                    ' Control continues with the Secondary check below.
                                    objToShow = Nothing
4940:                           End If

4950:                       Catch ex As Exception

4960:                       End Try

4970:                   End If


4980:                   If Chk_Secondary.Checked = True Then


4990:                       Try
5000:                           gReintFld = "All Secondary Files"
5010:                           gReMaxVal = SecondaryVal
5020:                           gReIncrVal = SecondaryVal

5030:                           EmptyAuditLogVariables()
5040:                           ALgReFirstFld = gReFirstFld
5050:                           ALgReSecFld = gReSecFld
5060:                           ALgReMinVal = gReMinVal
5070:                           ALgReMaxVal = gReMaxVal
5080:                           ALgRePeriodType = gRePeriodType
5090:                           ALgReIncrVal = gReIncrVal
5100:                           ALgReActualcond = gReActualcond
5110:                           ALgReCondtoDisp = gReCondtoDisp
5120:                           ALgReintFld = gReintFld
5130:                           ALgReRngFrom = gReRngFrom
5140:                           ALgReRngTo = gReRngTo
5150:                           ALgReTblNo = gReTblNo

5160:                           If eCTemp = "Yes" Then
5170:                               temp_GFunName = "Relate- Join Files"
5180:                               AddTo_TemplateLog(1)
5190:                           Else
                                    ' Secondary sets only gReMaxVal and gReIncrVal. If Primary was
                                    ' also ticked, gReMinVal still holds PrimaryVal from that
                                    ' block unless Prog_Primary changed it. In that case, for
                                    ' Primary plus Secondary, ALgReMinVal records PrimaryVal and
                                    ' ALgReMaxVal records SecondaryVal.
                                    Dim h As New FrmNavigate
5200:                               Prog_Secondary()
5210:                               Dim objToShow As FrmNavigate = h
5220:                               If gReintFld = "All Records in Both Files" Then
5230:                                   loadAllFromBoth()
5240:                               Else
5250:                                   If FrmResultsEarlyBinding() = True Then
5260:                                       If cDs.Tables(0).Rows.Count = 0 Then
5270:                                           EndProgressBar()
5280:                                           Load_to_Empty_Sheet()
5290:                                       Else
5300:                                           Load_to_Excel_Sheet()
5310:                                       End If
5320:                                   End If
5330:                               End If
                                    ' Among the existing-workbook blocks this is the only one that
                                    ' produces its rows with Prog_Secondary. Control then moves on
                                    ' to the All Records in Primary check.
                                    objToShow = Nothing
5340:                           End If

5350:                       Catch ex As Exception

5360:                       End Try

5370:                   End If

5380:                   If Chk_AllRecordsInPrimary.Checked = True Then
5390:                       Try
5400:                           gReintFld = "All Records in Primary"
5410:                           gReMinVal = PrimaryVal
5420:                           gReMaxVal = SecondaryVal
5430:                           gReIncrVal = PrimaryVal & "," & SecondaryVal
5440:                           EmptyAuditLogVariables()
5450:                           ALgReFirstFld = gReFirstFld
5460:                           ALgReSecFld = gReSecFld
5470:                           ALgReMinVal = gReMinVal
5480:                           ALgReMaxVal = gReMaxVal
5490:                           ALgRePeriodType = gRePeriodType
5500:                           ALgReIncrVal = gReIncrVal
5510:                           ALgReActualcond = gReActualcond
5520:                           ALgReCondtoDisp = gReCondtoDisp
5530:                           ALgReintFld = gReintFld
5540:                           ALgReRngFrom = gReRngFrom
5550:                           ALgReRngTo = gReRngTo
5560:                           ALgReTblNo = gReTblNo
5570:                           If eCTemp = "Yes" Then
5580:                               temp_GFunName = "Relate- Join Files"
5590:                               AddTo_TemplateLog(1)
5600:                           Else
                                    ' All Records in Primary sets all three values again:
                                    ' gReMinVal to PrimaryVal, gReMaxVal to SecondaryVal and
                                    ' gReIncrVal to the comma-joined pair. From this block on,
                                    ' those globals no longer depend on which earlier options were
                                    ' ticked.
                                    Dim h As New FrmNavigate
5610:                               Prog_Primary()
5620:                               Dim objToShow As FrmNavigate = h
5630:                               If gReintFld = "All Records in Both Files" Then
5640:                                   loadAllFromBoth()
5650:                               Else
5660:                                   If FrmResultsEarlyBinding() = True Then
5670:                                       If cDs.Tables(0).Rows.Count = 0 Then
5680:                                           EndProgressBar()
5690:                                           Load_to_Empty_Sheet()
5700:                                       Else
5710:                                           Load_to_Excel_Sheet()
5720:                                       End If
5730:                                   End If
5740:                               End If
                                    ' Control moves on to the All Records in Secondary check
                                    ' whether or not this option wrote anything.
                                    objToShow = Nothing
5750:                           End If

5760:                       Catch ex As Exception


5770:                       End Try

5780:                   End If
5790:                   If Chk_All_In_Secondary.Checked = True Then
5800:                       Try
5810:                           gReintFld = "All Records in Secondary"
5820:                           gReMinVal = PrimaryVal
5830:                           gReMaxVal = SecondaryVal
5840:                           gReIncrVal = PrimaryVal & "," & SecondaryVal
5850:                           EmptyAuditLogVariables()
5860:                           ALgReFirstFld = gReFirstFld
5870:                           ALgReSecFld = gReSecFld
5880:                           ALgReMinVal = gReMinVal
5890:                           ALgReMaxVal = gReMaxVal
5900:                           ALgRePeriodType = gRePeriodType
5910:                           ALgReIncrVal = gReIncrVal
5920:                           ALgReActualcond = gReActualcond
5930:                           ALgReCondtoDisp = gReCondtoDisp
5940:                           ALgReintFld = gReintFld
5950:                           ALgReRngFrom = gReRngFrom
5960:                           ALgReRngTo = gReRngTo
5970:                           ALgReTblNo = gReTblNo
5980:                           If eCTemp = "Yes" Then
5990:                               temp_GFunName = "Relate- Join Files"
6000:                               AddTo_TemplateLog(1)
6010:                           Else
                                    ' This option and the next call Prog_Primary with the same
                                    ' three values as All Records in Primary, and only gReintFld
                                    ' differs. Ticking two of these three therefore produces
                                    ' output from the same routine under different gReintFld text.
                                    Dim h As New FrmNavigate
6020:                               Prog_Primary()
6030:                               Dim objToShow As FrmNavigate = h
6040:                               If gReintFld = "All Records in Both Files" Then
6050:                                   loadAllFromBoth()
6060:                               Else
6070:                                   If FrmResultsEarlyBinding() = True Then
6080:                                       If cDs.Tables(0).Rows.Count = 0 Then
6090:                                           EndProgressBar()
6100:                                           Load_to_Empty_Sheet()
6110:                                       Else
6120:                                           Load_to_Excel_Sheet()
6130:                                       End If
6140:                                   End If
6150:                               End If
                                    ' A failure here is discarded in the same way, and the last
                                    ' option still runs.
                                    objToShow = Nothing
6160:                           End If

6170:                       Catch ex As Exception

6180:                       End Try

6190:                   End If
6200:                   If Chk_All_In_Primary_Secondary.Checked = True Then
6210:                       Try
6220:                           gReintFld = "All Records in Primary/Secondary"
6230:                           gReMinVal = PrimaryVal
6240:                           gReMaxVal = SecondaryVal
6250:                           gReIncrVal = PrimaryVal & "," & SecondaryVal
6260:                           EmptyAuditLogVariables()
6270:                           ALgReFirstFld = gReFirstFld
6280:                           ALgReSecFld = gReSecFld
6290:                           ALgReMinVal = gReMinVal
6300:                           ALgReMaxVal = gReMaxVal
6310:                           ALgRePeriodType = gRePeriodType
6320:                           ALgReIncrVal = gReIncrVal
6330:                           ALgReActualcond = gReActualcond
6340:                           ALgReCondtoDisp = gReCondtoDisp
6350:                           ALgReintFld = gReintFld
6360:                           ALgReRngFrom = gReRngFrom
6370:                           ALgReRngTo = gReRngTo
6380:                           ALgReTblNo = gReTblNo
6390:                           If eCTemp = "Yes" Then
6400:                               temp_GFunName = "Relate- Join Files"
6410:                               AddTo_TemplateLog(1)
6420:                           Else
                                    ' This is the last option of the existing-workbook sequence.
                                    ' The values it leaves in the gRe* and AL* globals are the
                                    ' ones still set when the run ends.
                                    Dim h As New FrmNavigate
6430:                               Prog_Primary()
6440:                               Dim objToShow As FrmNavigate = h
6450:                               If gReintFld = "All Records in Both Files" Then
6460:                                   loadAllFromBoth()
6470:                               Else
6480:                                   If FrmResultsEarlyBinding() = True Then
6490:                                       If cDs.Tables(0).Rows.Count = 0 Then
6500:                                           EndProgressBar()
6510:                                           Load_to_Empty_Sheet()
6520:                                       Else
6530:                                           Load_to_Excel_Sheet()
6540:                                       End If


6550:                                   End If
6560:                               End If
                                    ' The new-workbook test that follows is a separate If, not
                                    ' part of the existing-workbook one, so it is evaluated
                                    ' whatever that block did. With neither radio button checked,
                                    ' the multi-option mode does nothing beyond resetting the
                                    ' cursor, the progress bar and the Excel settings.
                                    objToShow = Nothing
6570:                           End If
6580:                       Catch ex As Exception
6590:                       End Try
6600:                   End If
6610:               End If
6620:               If Rb_NewWorkbook.Checked = True Then
6630:                   Dim loc As String
6640:                   Dim t_file As String
6650:                   loc = Txt_Selectedpath.Text & "\"
6660:                   t_file = Txt_TempName.Text + ".xlsx"

6670:                   Globals.ThisAddIn.Application.Workbooks.Add()
6680:                   Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(loc + t_file, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)

6690:                   If Chk_BothTables.Checked = True Then
6700:                       Try
6710:                           gReintFld = "Records From Both the Files"
6720:                           gReIncrVal = PrimaryVal & "," & SecondaryVal
6730:                           If eCTemp = "Yes" Then
6740:                               temp_GFunName = "Relate- Join Files"
6750:                               AddTo_TemplateLog(1)
6760:                           Else
                                    ' A blank workbook has just been added and saved, before any
                                    ' option runs, under the path checked at the start.
                                    ' Workbooks.Add makes the new workbook active, so that is the
                                    ' workbook SaveAs acts on, and xlOpenXMLWorkbook matches the
                                    ' .xlsx extension. The options run in the same order and with
                                    ' the same Prog_* routines as in the existing-workbook block.
                                    ' This block, however, sets only gReintFld and the gRe* values
                                    ' and does not refresh the AL* copies.
                                    Dim h As New FrmNavigate
6770:                               Prog_Full()
6780:                               Dim objToShow As FrmNavigate = h
6790:                               If gReintFld = "All Records in Both Files" Then

6800:                                   loadAllFromBoth()
6810:                               Else
6820:                                   If FrmResultsEarlyBinding() = True Then

6830:                                       If cDs.Tables(0).Rows.Count = 0 Then
6840:                                           EndProgressBar()
6850:                                           Load_to_Empty_Sheet()
6860:                                       Else
6870:                                           Load_to_Excel_Sheet()
6880:                                       End If
6890:                                   End If

6900:                               End If
                                    ' When eCTemp is "Yes", AddTo_TemplateLog(1) is still called
                                    ' once for each ticked option. By then the new workbook has
                                    ' already been created and saved.
                                    objToShow = Nothing
6910:                           End If
6920:                       Catch ex As Exception
6930:                       End Try
6940:                   End If

6950:                   If Chk_Primary.Checked = True Then
6960:                       Try
6970:                           gReintFld = "All Primary Files"
6980:                           gReMinVal = PrimaryVal
6990:                           gReIncrVal = PrimaryVal

7000:                           If eCTemp = "Yes" Then
7010:                               temp_GFunName = "Relate- Join Files"
7020:                               AddTo_TemplateLog(1)
7030:                           Else
                                    ' Primary in the new workbook: gReMinVal and gReIncrVal take
                                    ' PrimaryVal before Prog_Primary runs. gReMaxVal keeps any
                                    ' value set earlier in this click.
                                    Dim h As New FrmNavigate
7040:                               Prog_Primary()
7050:                               Dim objToShow As FrmNavigate = h
7060:                               If gReintFld = "All Records in Both Files" Then
7070:                                   loadAllFromBoth()
7080:                               Else
7090:                                   If FrmResultsEarlyBinding() = True Then
7100:                                       If cDs.Tables(0).Rows.Count = 0 Then
7110:                                           EndProgressBar()
7120:                                           Load_to_Empty_Sheet()
7130:                                       Else
7140:                                           Load_to_Excel_Sheet()
7150:                                       End If
7160:                                   End If

7170:                               End If
                                    ' Any exception in this option is dropped, and the Secondary
                                    ' check follows.
                                    objToShow = Nothing

7180:                           End If
7190:                       Catch ex As Exception

7200:                       End Try
7210:                   End If
7220:                   If Chk_Secondary.Checked = True Then

7230:                       Try
7240:                           gReintFld = "All Secondary Files"
7250:                           gReMaxVal = SecondaryVal
7260:                           gReIncrVal = SecondaryVal
7270:                           If eCTemp = "Yes" Then
7280:                               temp_GFunName = "Relate- Join Files"
7290:                               AddTo_TemplateLog(1)
7300:                           Else
                                    ' Secondary in the new workbook sets gReMaxVal and gReIncrVal
                                    ' from SecondaryVal. As in the existing-workbook sequence,
                                    ' gReMinVal stays as the Primary option left it if that option
                                    ' was ticked.
                                    Dim h As New FrmNavigate
7310:                               Prog_Secondary()
7320:                               Dim objToShow As FrmNavigate = h
7330:                               If gReintFld = "All Records in Both Files" Then
7340:                                   loadAllFromBoth()
7350:                               Else
7360:                                   If FrmResultsEarlyBinding() = True Then
7370:                                       If cDs.Tables(0).Rows.Count = 0 Then
7380:                                           EndProgressBar()
7390:                                           Load_to_Empty_Sheet()
7400:                                       Else
7410:                                           Load_to_Excel_Sheet()
7420:                                       End If
7430:                                   End If
7440:                               End If
                                    ' Any exception in this option is dropped, and the All Records
                                    ' in Primary check follows.
                                    objToShow = Nothing

7450:                           End If
7460:                       Catch ex As Exception

7470:                       End Try
7480:                   End If


7490:                   If Chk_AllRecordsInPrimary.Checked = True Then
7500:                       Try
7510:                           gReintFld = "All Records in Primary"
7520:                           gReMinVal = PrimaryVal
7530:                           gReMaxVal = SecondaryVal
7540:                           gReIncrVal = PrimaryVal & "," & SecondaryVal


7550:                           If eCTemp = "Yes" Then
7560:                               temp_GFunName = "Relate- Join Files"
7570:                               AddTo_TemplateLog(1)
7580:                           Else
                                    ' All Records in Primary resets gReMinVal, gReMaxVal and
                                    ' gReIncrVal together. For example, PrimaryVal "[A]" and
                                    ' SecondaryVal "[B]" give gReIncrVal "[A],[B]".
                                    Dim h As New FrmNavigate
7590:                               Prog_Primary()
7600:                               Dim objToShow As FrmNavigate = h
7610:                               If gReintFld = "All Records in Both Files" Then
7620:                                   loadAllFromBoth()
7630:                               Else
7640:                                   If FrmResultsEarlyBinding() = True Then
7650:                                       If cDs.Tables(0).Rows.Count = 0 Then
7660:                                           EndProgressBar()
7670:                                           Load_to_Empty_Sheet()
7680:                                       Else
7690:                                           Load_to_Excel_Sheet()
7700:                                       End If
7710:                                   End If

7720:                               End If
                                    ' Control continues with the All Records in Secondary check
                                    ' whether or not this option wrote anything.
                                    objToShow = Nothing

7730:                           End If
7740:                       Catch ex As Exception

7750:                       End Try
7760:                   End If
7770:                   If Chk_All_In_Secondary.Checked = True Then
7780:                       Try
7790:                           gReintFld = "All Records in Secondary"
7800:                           gReMinVal = PrimaryVal
7810:                           gReMaxVal = SecondaryVal
7820:                           gReIncrVal = PrimaryVal & "," & SecondaryVal

7830:                           If eCTemp = "Yes" Then
7840:                               temp_GFunName = "Relate- Join Files"
7850:                               AddTo_TemplateLog(1)
7860:                           Else
                                    ' Uses the same values and the same Prog_Primary routine as
                                    ' the block above; only the gReintFld text changes.
                                    Dim h As New FrmNavigate
7870:                               Prog_Primary()
7880:                               Dim objToShow As FrmNavigate = h

7890:                               If gReintFld = "All Records in Both Files" Then
7900:                                   loadAllFromBoth()
7910:                               Else
7920:                                   If FrmResultsEarlyBinding() = True Then

7930:                                       If cDs.Tables(0).Rows.Count = 0 Then
7940:                                           EndProgressBar()
7950:                                           Load_to_Empty_Sheet()
7960:                                       Else
7970:                                           Load_to_Excel_Sheet()
7980:                                       End If


7990:                                   End If
8000:                               End If
                                    ' A failure here is discarded, leaving the last option and the
                                    ' sheet tidy-up to run.
                                    objToShow = Nothing

8010:                           End If
8020:                       Catch ex As Exception

8030:                       End Try

8040:                   End If


8050:                   If Chk_All_In_Primary_Secondary.Checked = True Then

8060:                       Try
8070:                           gReintFld = "All Records in Primary/Secondary"
8080:                           gReMinVal = PrimaryVal
8090:                           gReMaxVal = SecondaryVal
8100:                           gReIncrVal = PrimaryVal & "," & SecondaryVal

8110:                           If eCTemp = "Yes" Then
8120:                               temp_GFunName = "Relate- Join Files"
8130:                               AddTo_TemplateLog(1)
8140:                           Else
                                    ' This is the final option of the new-workbook sequence. It
                                    ' again uses Prog_Primary, with only gReintFld to distinguish
                                    ' it.
                                    Dim h As New FrmNavigate
8150:                               Prog_Primary()
8160:                               Dim objToShow As FrmNavigate = h
8170:                               If gReintFld = "All Records in Both Files" Then

8180:                                   loadAllFromBoth()
8190:                               Else
8200:                                   If FrmResultsEarlyBinding() = True Then
8210:                                       If cDs.Tables(0).Rows.Count = 0 Then
8220:                                           EndProgressBar()
8230:                                           Load_to_Empty_Sheet()
8240:                                       Else
8250:                                           Load_to_Excel_Sheet()
8260:                                       End If
8270:                                   End If
8280:                               End If
                                    ' After all options, the default Sheet1, Sheet2 and Sheet3 are
                                    ' deleted by name from the active workbook through
                                    ' Application.Sheets. The three deletes share one Try, so the
                                    ' first missing name stops the remaining deletes. So does a
                                    ' delete that Excel refuses because it would leave no visible
                                    ' sheet. With DisplayAlerts off, Excel does not ask to
                                    ' confirm. Include_Index_Sheets then runs, and only in the
                                    ' new-workbook path.
                                    objToShow = Nothing

8290:                           End If
8300:                       Catch ex As Exception

8310:                       End Try

8320:                   End If

8330:                   Try
8340:                       Globals.ThisAddIn.Application.Sheets("Sheet1").Delete()
8350:                       Globals.ThisAddIn.Application.Sheets("Sheet2").Delete()
8360:                       Globals.ThisAddIn.Application.Sheets("Sheet3").Delete()
8370:                   Catch ex As Exception

8380:                   End Try

8390:                   Include_Index_Sheets()
8400:               End If

8410:           End If
8420:           Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
8430:           EndProgressBar()
8440:           Globals.ThisAddIn.Application.DisplayAlerts = True
8450:           Globals.ThisAddIn.Application.ScreenUpdating = True

8460:           Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
8470:       Catch
8480:           Me.Close()
8490:           EndProgressBar()
8500:           Globals.ThisAddIn.Application.DisplayAlerts = True
8510:           Globals.ThisAddIn.Application.ScreenUpdating = True
8520:           Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
8530:       End Try
8540:       Globals.ThisAddIn.Application.DisplayAlerts = True
8550:       Globals.ThisAddIn.Application.ScreenUpdating = True
8560:   Catch ex As Exception


        Finally
            ' Runs on every exit from the outer Try: the Exit Sub and Return statements of the
            ' checks, the no-records and binding-failure exits, and an exception. Because of this,
            ' Excel does not stay with redraw off after any of them.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            ' The same two settings are assigned again after End Try and at several points inside
            ' the Try. Setting True again has no further effect.
            Globals.ThisAddIn.Application.DisplayAlerts = True
8570:   End Try
8580:   Globals.ThisAddIn.Application.ScreenUpdating = True
8590:   Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

End Class
