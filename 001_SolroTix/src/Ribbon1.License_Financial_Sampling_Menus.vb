' Handles ribbon clicks for a license refresh and for several analysis, cleanup and sampling tools
' in an Excel add-in. The menu handlers share one gate sequence. Each stops if either the OneDrive
' flag or the multiple-instance flag reads "Yes", prepares column data through shared globals such
' as CloseForm, CheckVal and the gCF field lists, and ends the progress display. It then opens a
' modal form and afterwards restores Excel's display and starts usage analytics on a background
' task. The license refresh handler instead requires a network, decrypts up to six registry slots
' of user id, key and type, and sorts the keys into paid and demo dictionaries. Option Compare
' Text makes the = string tests in this file, such as "PAID" or "Yes", ignore case, while the
' dictionaries' key lookups stay case-sensitive.
Option Compare Text

Imports Microsoft.Office.Tools.Ribbon
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Diagnostics
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Microsoft.Win32
Imports WINCER_PF


Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "Registration & Product_Key Validation Code Sections"
    ''' <summary>
    ''' Reads license data from the registry only when a network connection is reported. With no
    ''' connection, or if the check itself throws, the user sees the same notice and nothing is
    ''' read.
    ''' </summary>
    Private Sub Btn_Refresh_License_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            If My.Computer.Network.IsAvailable = True Then
            Else
                MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        ' Both dictionaries map the decrypted Digit16 value of a slot to that slot's decrypted
        ' user id. A slot whose type decrypts to "PAID" goes to the first, "DEMO" to the second,
        ' and any other type is ignored.
        Dim DictDemoProductKey As New Dictionary(Of String, String)
        Dim DictPaidProductKey As New Dictionary(Of String, String)
        Dim WinPwd As String = "MicrosoftWave2XL"
        ' OpenSubKey returns Nothing when the subkey is absent. In that case every GetValue call
        ' below throws, each slot's Catch absorbs it, and both dictionaries stay empty.
        Dim gkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MicrosoftWave2XL", True)

        Dim USERIDv As String = Nothing
        Dim DIGIT16v As String = Nothing
        Dim DPIDv As String = Nothing

        Dim TUSERIDv As String = Nothing
        Dim TDIGIT16v As String = Nothing
        Dim TDPIDv As String = Nothing

        Dim CEUSERIDv As String = Nothing
        Dim CEDIGIT16v As String = Nothing
        Dim CEDPIDv As String = Nothing

        Dim IBUSERIDv As String = Nothing
        Dim IBDIGIT16v As String = Nothing
        Dim IBDPIDv As String = Nothing

        Dim STUSERIDv As String = Nothing
        Dim STDIGIT16v As String = Nothing
        Dim STDPIDv As String = Nothing

        Dim TCUSERIDv As String = Nothing
        Dim TCDIGIT16v As String = Nothing
        Dim TCDPIDv As String = Nothing

        ' Each Try block below handles one registry slot, picked by a value-name prefix (e, T, CE,
        ' IB, ST, TC). A missing or unreadable slot only skips that slot, and the later ones still
        ' run.
        Try
            USERIDv = Nothing
            DIGIT16v = Nothing
            DPIDv = Nothing

            ' All three values of a slot are decrypted before any is used. If any one read or
            ' decryption throws, nothing from this slot reaches either dictionary.
            USERIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("euserid"))
            DIGIT16v = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("eDigit16"))
            DPIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("eDPID"))
            ' Because of Option Compare Text, "paid" or "Paid" also match here.
            If DPIDv = "PAID" Then
                ' Slots are read in a fixed order and the first one to add a key keeps it. For
                ' example, if the e slot and the TC slot both decrypt to the same PAID key, the
                ' dictionary keeps the user id from the e slot. A Nothing key makes ContainsKey
                ' throw, which the Catch absorbs.
                If DictPaidProductKey.ContainsKey(DIGIT16v) = False Then
                    DictPaidProductKey.Add(DIGIT16v, USERIDv)
                End If
            ElseIf DPIDv = "DEMO" Then
                ' A key can land in both dictionaries if one slot marks it PAID and another marks
                ' it DEMO, since the two dictionaries are checked separately.
                If DictDemoProductKey.ContainsKey(DIGIT16v) = False Then
                    DictDemoProductKey.Add(DIGIT16v, USERIDv)
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            TUSERIDv = Nothing
            TDIGIT16v = Nothing
            TDPIDv = Nothing

            ' The T-prefixed slot comes second in priority, so it only adds keys the e slot did
            ' not already add to the same dictionary.
            TUSERIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("Tuserid"))
            TDIGIT16v = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("TDigit16"))
            TDPIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("TDPID"))
            If TDPIDv = "PAID" Then
                If DictPaidProductKey.ContainsKey(TDIGIT16v) = False Then
                    DictPaidProductKey.Add(TDIGIT16v, TUSERIDv)
                End If
            ElseIf TDPIDv = "DEMO" Then
                If DictDemoProductKey.ContainsKey(TDIGIT16v) = False Then
                    DictDemoProductKey.Add(TDIGIT16v, TUSERIDv)
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            CEUSERIDv = Nothing
            CEDIGIT16v = Nothing
            CEDPIDv = Nothing

            ' The CE-prefixed slot comes third; its entries lose to any identical key already
            ' added from the e or T slots.
            CEUSERIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("CEuserid"))
            CEDIGIT16v = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("CEDigit16"))
            CEDPIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("CEDPID"))

            If CEDPIDv = "PAID" Then
                If DictPaidProductKey.ContainsKey(CEDIGIT16v) = False Then
                    DictPaidProductKey.Add(CEDIGIT16v, CEUSERIDv)
                End If
            ElseIf CEDPIDv = "DEMO" Then
                If DictDemoProductKey.ContainsKey(CEDIGIT16v) = False Then
                    DictDemoProductKey.Add(CEDIGIT16v, CEUSERIDv)
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            IBUSERIDv = Nothing
            IBDIGIT16v = Nothing
            IBDPIDv = Nothing

            ' The IB-prefixed slot comes fourth in the same first-wins order.
            IBUSERIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("IBuserid"))
            IBDIGIT16v = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("IBDigit16"))
            IBDPIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("IBDPID"))

            If IBDPIDv = "PAID" Then
                If DictPaidProductKey.ContainsKey(IBDIGIT16v) = False Then
                    DictPaidProductKey.Add(IBDIGIT16v, IBUSERIDv)
                End If
            ElseIf IBDPIDv = "DEMO" Then
                If DictDemoProductKey.ContainsKey(IBDIGIT16v) = False Then
                    DictDemoProductKey.Add(IBDIGIT16v, IBUSERIDv)
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            STUSERIDv = Nothing
            STDIGIT16v = Nothing
            STDPIDv = Nothing

            ' The ST-prefixed slot comes fifth; only keys unseen in the four earlier slots are
            ' added.
            STUSERIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("STuserid"))
            STDIGIT16v = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("STDigit16"))
            STDPIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("STDPID"))

            If STDPIDv = "PAID" Then
                If DictPaidProductKey.ContainsKey(STDIGIT16v) = False Then
                    DictPaidProductKey.Add(STDIGIT16v, STUSERIDv)
                End If
            ElseIf STDPIDv = "DEMO" Then
                If DictDemoProductKey.ContainsKey(STDIGIT16v) = False Then
                    DictDemoProductKey.Add(STDIGIT16v, STUSERIDv)
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            TCUSERIDv = Nothing
            TCDIGIT16v = Nothing
            TCDPIDv = Nothing

            ' The TC-prefixed slot is read last, so it adds only keys that no earlier slot claimed
            ' in the same dictionary.
            TCUSERIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("TCuserid"))
            TCDIGIT16v = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("TCDigit16"))
            TCDPIDv = DecryprJustMeBoth_Global(gWinPwd, gkey.GetValue("TCDPID"))

            If TCDPIDv = "PAID" Then
                If DictPaidProductKey.ContainsKey(TCDIGIT16v) = False Then
                    DictPaidProductKey.Add(TCDIGIT16v, TCUSERIDv)
                End If
            ElseIf TCDPIDv = "DEMO" Then
                If DictDemoProductKey.ContainsKey(TCDIGIT16v) = False Then
                    DictDemoProductKey.Add(TCDIGIT16v, TCUSERIDv)
                End If
            End If
        Catch ex As Exception

        End Try

        Try
        Catch ex As Exception
            processThread.Close()
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Opens the Altman Z-score form after the workbook passes the OneDrive/multiple-instance check
    ''' and the column-name cleanup. Unlike the sampling handlers, it does not call
    ''' LoadGlobalVariables or record the tool in the most-used list.
    ''' </summary>
    Private Sub Mnu_Altman_ZScore_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Altman_ZScore.Click
        Try
            'Accessing the Excel File
            Call Verify_WhetherFileSavedInOneDrive()
            ' Either flag equal to "Yes" leaves the handler at once, which also skips the display
            ' reset and the analytics at the end. If the check itself throws, the Catch lets the
            ' handler continue.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            'Accessing the Excel File
            Call RemovingSpecialCharctersFromColumnName() 'Code Altered on 31 July 2023 For Issue ID 1070
            ' Returning here skips EndProgressBar, the display reset and the analytics below.
            If CloseForm = "True" Then
                Exit Sub
            End If
            ' EndProgressBar runs before ShowDialog because the modal form blocks this handler
            ' until the user closes it.
            Call EndProgressBar()
            Dim FrmAltmanZScore As New Frm_AltmanZScore
            ' Any exception from the form is swallowed by the Catch, so the display reset below
            ' still runs.
            FrmAltmanZScore.ShowDialog()
        Catch ex As Exception

        End Try
        'Set the Excel in normal mode
        Call ExcelDisplayAndScreenupdationTrueStatus()
        'Capture Analytics
        Try
            ' Task.Run starts Add_MixPanel on the thread pool without waiting for it. The Try only
            ' covers starting the task, so a failure inside the task is not caught here. The
            ' lambda reads the three labels when the task runs.
            Task.Run(Function() Add_MixPanel(Mnu_Altman_ZScore.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the Altman handler but opens Frm_BeneishMScore, and reports
    ''' analytics under the same group and menu labels.
    ''' </summary>
    Private Sub Mnu_BeneishMScore_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_BeneishMScore.Click
        Try
            'Accessing the Excel File
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            'Accessing the Excel File
            Call RemovingSpecialCharctersFromColumnName() 'Code Altered on 31 July 2023 For Issue ID 1070
            If CloseForm = "True" Then
                Exit Sub
            End If
            Call EndProgressBar()
            Dim FrmBeneishMScore As New Frm_BeneishMScore
            FrmBeneishMScore.ShowDialog()
        Catch ex As Exception

        End Try
        'Set the Excel in normal mode
        Call ExcelDisplayAndScreenupdationTrueStatus()
        'Capture Analytics
        Try
            Task.Run(Function() Add_MixPanel(Mnu_BeneishMScore.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads global variables but skips the column-name cleanup. It shows a wait message first so
    ''' the user sees something while columns are validated.
    ''' </summary>
    Private Sub Mnu_FillFromAbove_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_FillFromAbove.Click
        Try
            'Accessing the Excel File
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            'Show Message
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            'Load the GlobalVariables
            Call LoadGlobalVariables()
            ' A CheckVal of 1 after loading stops the tool; any other value is reset to 0 before
            ' the form opens. EndProgressBar runs on both branches, whether the handler leaves or
            ' opens the form.
            If CheckVal = 1 Then
                Call EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
                Call EndProgressBar()
                Dim FrmFillfromAbove As New Frm_FillfromAbove
                FrmFillfromAbove.ShowDialog()
            End If
            ' Sits inside the Try after the If, so it runs only when the form was opened and
            ' closed without an exception.
            Call eCAAT_UpdateMostUsedFunctions("Fill from Above")

        Catch ex As Exception

        End Try
        'Set the Excel in normal mode
        Call ExcelDisplayAndScreenupdationTrueStatus()

        'Capture Analytics
        Try
            Task.Run(Function() Add_MixPanel(Mnu_FillFromAbove.Label, Group_Curate.Label, Mnu_Transform.Label))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Needs at least one entry in gCFNum. LoadGlobalVariables runs before the column-name cleanup,
    ''' then CloseForm and CheckVal are tested in that order, each closing the progress display
    ''' before returning.
    ''' </summary>
    Private Sub Mnu_RSF_Sampling_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_RSF_Sampling.Click
        Try
            'Accessing the Excel File
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            'Load the GlobalVariables
            Call LoadGlobalVariables()
            'Accessing the Excel File
            Call RemovingSpecialCharctersFromColumnName() 'Code Altered on 31 July 2023 For Issue ID 1070
            If CloseForm = "True" Then
                Call EndProgressBar()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' An empty gCFNum stops the handler with a notice. This happens before
                ' Sampling_Status is raised, so that path needs no reset.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                'Adding the Sampling_Status Condition Code Altered on 16 January 2024 For Issue ID 2410 & 2412
                'This is done just to show dialog once
                Sampling_Status = True
                'Next open the Sampling Frame
                Dim FrmRSF As New Frm_RSF
                ' Sampling_Status is True while this dialog is open and is set back to False after
                ' the Try. That means even an exception from the form leaves it cleared.
                FrmRSF.ShowDialog()

            End If

        Catch ex As Exception

        End Try
        'Adding the Sampling_Status Condition Code Altered on 16 January 2024 For Issue ID 2410 & 2412
        'End The Sampling_Status Condition so that MessageBox will be shown when other sampling is applied
        Sampling_Status = False
        ' Unlike in the Fill from Above handler, this call sits outside the Try. It therefore also
        ' runs after an exception inside the Try, but not after any Exit Sub above.
        Call eCAAT_UpdateMostUsedFunctions("Relative Size Factor")
        'Set the Excel in normal mode
        Call ExcelDisplayAndScreenupdationTrueStatus()
        'Capture Analytics
        Try
            Task.Run(Function() Add_MixPanel(Mnu_RSF_Sampling.Label, Group_Sampling.Label, Mnu_RandomAnalysis.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the relative size factor handler, with Frm_MVF and the "Max. Variance Factor"
    ''' most-used entry. The same numeric-field requirement and Sampling_Status bracket apply.
    ''' </summary>
    Private Sub Mnu_MVF_Sampling_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_MVF_Sampling.Click
        Try
            'Accessing the Excel File
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            'Load the GlobalVariables
            Call LoadGlobalVariables()
            'Accessing the Excel File
            Call RemovingSpecialCharctersFromColumnName() 'Code Altered on 31 July 2023 For Issue ID 1070
            If CloseForm = "True" Then
                Call EndProgressBar()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
                Call EndProgressBar()
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                'Adding the Sampling_Status Condition Code Altered on 16 January 2024 For Issue ID 2410 & 2412
                'This is done just to show dialog once
                Sampling_Status = True
                'Next open the Sampling Frame
                Dim FrmMVF As New Frm_MVF
                FrmMVF.ShowDialog()
            End If

        Catch ex As Exception

        End Try
        'Adding the Sampling_Status Condition Code Altered on 16 January 2024 For Issue ID 2410 & 2412
        'End The Sampling_Status Condition so that MessageBox will be shown when other sampling is applied
        Sampling_Status = False
        Call eCAAT_UpdateMostUsedFunctions("Max. Variance Factor")
        'Set the Excel in normal mode
        Call ExcelDisplayAndScreenupdationTrueStatus()
        'Capture Analytics
        Try
            Task.Run(Function() Add_MixPanel(Mnu_MVF_Sampling.Label, Group_Sampling.Label, Mnu_RandomAnalysis.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the multiple-join form. Besides the usual gates, it calls DemoLic_ValidationMsg before
    ''' CheckVal is tested, and it requires at least two entries in AvailableSheets and at least one
    ''' field in gCFAllFields.
    ''' </summary>
    Private Sub Mnu_Link_Analysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Link_Analysis.Click
        Try
            'Accessing the Excel File
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            'Load the GlobalVariables
            Call LoadGlobalVariables()
            'Accessing the Excel File
            Call RemovingSpecialCharctersFromColumnName() 'Code Altered on 31 July 2023 For Issue ID 1070
            If CloseForm = "True" Then
                Exit Sub
            End If

            'Check product key status
            Call DemoLic_ValidationMsg()

            If CheckVal = 1 Then
                Call EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
                Call EndProgressBar()
                'Exit Sub and show message if there are less than 2 sheets
                'Else, open the form
                If AvailableSheets.Count <= 1 Then
                    ' With 0 or 1 entries in AvailableSheets, the user is told and the handler
                    ' returns without the display reset or analytics; two or more continue.
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    ' gCFAllFields is only checked once the sheet count has passed, so a single
                    ' sheet with no fields reports the sheet message, not this one.
                    If gCFAllFields.Count = 0 Then
                        MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Dim totRows As Integer = 0
                    totRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                    If totRows > 10000 Then
                        BG_JoinFiles = "No"
                        Dim FrmLinkAnalysis As New Frm_Link_Analysis_New
                        FrmLinkAnalysis.ShowDialog()
                    Else
                        BG_JoinFiles = "No"
                        Dim FrmLinkAnalysis As New Frm_Link_Analysis_New
                        FrmLinkAnalysis.ShowDialog()
                    End If

                End If
            End If
            ' Recorded only when the Try finishes without an early exit or exception.
            Call eCAAT_UpdateMostUsedFunctions("Multiple Joins")
        Catch ex As Exception

        End Try
        'Set the Excel in normal mode
        Call ExcelDisplayAndScreenupdationTrueStatus()
        'Capture Analytics
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Link_Analysis.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Needs a date field in gCFDate. On large sheets it asks whether to run in background mode and
    ''' hands the answer to the form through BG_JoinFiles.
    ''' </summary>
    Private Sub Mnu_Back_Dated_Trans_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Back_Dated_Trans.Click
        Try
            'Accessing the Excel File
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            'Load the GlobalVariables
            Call LoadGlobalVariables()
            'Accessing the Excel File
            Call RemovingSpecialCharctersFromColumnName() 'Code Altered on 31 July 2023 For Issue ID 1070
            If CloseForm = "True" Then
                Exit Sub
            End If

            If CheckVal = 1 Then
                Call EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
                Call EndProgressBar()
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim totRows As Integer = 0
                ' One used row is subtracted before the threshold test. For example, a used range
                ' of 10,001 rows gives 10,000, which does not pass > 10000; 10,002 rows gives
                ' 10,001, which triggers the prompt.
                totRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                If totRows > 10000 Then
                    Dim Msg As New Object
                    ' Msg holds the DialogResult as an Object and is compared late-bound below.
                    ' For a YesNoCancel box, closing it with the window's close button returns
                    ' Cancel.
                    Msg = System.Windows.Forms.MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbNewLine _
                                                & " Click ""Yes"" to perform in background mode." & vbNewLine _
                                                & " Click ""No"" to normal mode. " & vbNewLine _
                                                & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    ' Yes sets BG_JoinFiles to "Yes" and No sets it to "No"; the same form opens
                    ' either way. Cancel returns before the most-used update, the display reset
                    ' and the analytics.
                    If Msg = Windows.Forms.DialogResult.Yes Then
                        BG_JoinFiles = "Yes"
                        Dim FrmBackDatedTrans As New Frm_BackDatedTrans
                        FrmBackDatedTrans.ShowDialog()
                    ElseIf Msg = Windows.Forms.DialogResult.No Then
                        BG_JoinFiles = "No"
                        Dim FrmBackDatedTrans As New Frm_BackDatedTrans
                        FrmBackDatedTrans.ShowDialog()
                    ElseIf Msg = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    ' Sheets at or under the threshold always run with BG_JoinFiles set to "No",
                    ' without asking.
                    BG_JoinFiles = "No"
                    Dim FrmBackDatedTrans As New Frm_BackDatedTrans
                    FrmBackDatedTrans.ShowDialog()
                End If

            End If
            Call eCAAT_UpdateMostUsedFunctions("Back Dated Entiries")
        Catch ex As Exception

        End Try
        'Set the Excel in normal mode
        Call ExcelDisplayAndScreenupdationTrueStatus()
        'Capture Analytics
        Try
            ' This handler reports under the Investigate group and Templates menu labels, the same
            ' pair used by the two score handlers.
            Task.Run(Function() Add_MixPanel(Mnu_Back_Dated_Trans.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception

        End Try
    End Sub

End Class
