' Lets the user pick which fields appear in a dynamic filter report before it runs. On load it
' fills a checked list from the global field lists and ticks the select-all box; OK copies the
' checked names into gRESelFld_ToDis, sets GFName, closes this form and shows FrmNavigate modally
' once FrmResultsEarlyBinding returns True and cDs has at least one row. Cancel turns Excel alerts
' and screen updating back on; Help opens a topic in the help file chosen by the same selection
' flags checked on load.
Imports SolroTix.GlobalVariable1
Public Class Frm_DynamicFilter

#Region " Form Load"
    Private Sub Frm_DynamicFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All four branches set the same QuickTip text, so the selection flags have no effect on
        ' it here.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Dynamic Filter"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Dynamic Filter"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Dynamic Filter"
        Else
            QuickTip = "Dynamic Filter"
        End If

        Try

            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If


            ' The ordered list is used only when its count equals the full list, so the user sees
            ' the saved order; any mismatch falls back to every field. Example: 10 fields and 10
            ' ordered shows the ordered list, 10 and 8 shows all 10.
            If Not gCFAllFields.Count = gCFOrderFields.Count Then
                For J As Integer = 0 To gCFAllFields.Count - 1
                    Lst_SelInputFld.Items.Add(gCFAllFields(J))
                Next
            Else
                For J As Integer = 0 To gCFOrderFields.Count - 1
                    Lst_SelInputFld.Items.Add(gCFOrderFields(J))
                Next
            End If

            ' If the box was unchecked, this raises CheckedChanged, which calls SelectAll on the
            ' list so every field starts checked.
            Chk_LstSelFldSelAll.Checked = True

        Catch ex As Exception

        End Try


    End Sub
#End Region


#Region " Ok - Cancel - Help "
    'Ok Click
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' Globals are reset and the previous condition cleared before a new run, so values from an
        ' earlier report are not reused.
        EmptyGlobalVariables()
        gReActualcond = Nothing
        STartProgressBar()
        Try
            Dim FrmNavigateObj As FrmNavigate
            Try
                gRESelFld_ToDis = New ArrayList
                For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                    End If
                Next
            Catch ex As Exception
            End Try
            ' An empty selection stops here, before GFName is set or the form closes.
            If gRESelFld_ToDis.Count = 0 Then
                EndProgressBar()
                MessageBox.Show("Please Select at least one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                ' DialogResult None keeps the dialog open so the user can tick a field and press
                ' OK again.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            GFName = "DynamicFilter"
            ' The form closes before the results form is built, so the report runs with this
            ' dialog already gone.
            Me.Close()
            FrmNavigateObj = New FrmNavigate()
            '---CALLING UNITTY REPORT----
            STartProgressBar()

            With FrmNavigateObj
                ' A False return shows WINCER_Err_Msg; an empty first table in cDs ends without
                ' opening the results form.
                If GlobalVariable1.FrmResultsEarlyBinding() Then
                    If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                Else
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    Exit Sub
                End If

                EndProgressBar()
                ' ShowDialog blocks until the results form closes, and only then is it disposed.
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            ' Any exception in the run closes this form and shows the same message as a failed
            ' binding.
            EndProgressBar()
            Me.Close()


            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Exit Sub
        End Try
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
    End Sub
    'Cancel Click
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
        GC.Collect()
    End Sub
    'Help Click
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "DynamicFilter.html")
        ElseIf eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "DynamicFilter.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "DynamicFilter.html")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "DynamicFilter.html")
        End If
    End Sub

#End Region


#Region " CheckBox Events"

    ''' <summary>
    ''' Keeps the list in step with the select-all box through the shared SelectAll and UnSelectAll
    ''' helpers.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged

        If Chk_LstSelFldSelAll.Checked = True Then
            GlobalVariable1.SelectAll(Lst_SelInputFld)
        Else
            GlobalVariable1.UnSelectAll(Lst_SelInputFld)
        End If

    End Sub


#End Region

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip form once its modal dialog closes.
        Using frm_tip As New Frm_TipOftheDay
            frm_tip.ShowDialog()
        End Using
    End Sub


End Class
