' Prepares a list-to-find dialog from shared global state and handles its Cancel and Help buttons.
' On load, mode flags (eCAAT_BI_SelectState, eCAAT_Pro_SelectState, TrendLineStatus,
' Sampling_Status) pick the QuickTip caption, which tab pages stay and which controls show. The
' global field collections then fill the combo boxes and lists, so these flags and collections
' must be set before the form loads. Option Compare Text makes string comparisons such as
' eLambda_Status = "True" case-insensitive.
Option Compare Text
Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

    Private Sub Frm_ListToFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SamplingLoadFields.Clear()
        ' The BI flag wins over the Pro flag, and both win over the trend-line and sampling flags;
        ' the Pro branch ignores TrendLineStatus.
        If eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for List of Values"
            Else
                QuickTip = "List to Find"
            End If
        ElseIf eCAAT_Pro_SelectState = True Then
            QuickTip = "List to Find"
        Else
            If TrendLineStatus = True Then
                QuickTip = "for List of Values"
            Else
                If Sampling_Status Then
                    QuickTip = "List of Values"
                Else
                    QuickTip = "List to Find"
                End If
            End If
        End If

        Try
            Cbo_DateField.Items.Clear()
            Cbo_CharacterField.Items.Clear()
            Cbo_NumericField.Items.Clear()

            Try
                If TrendLineStatus = True Then
                Else
                    ' Pages are removed from the highest index down so earlier indices still point
                    ' at the original pages. With four pages outside trend mode, removing 3, then
                    ' 2, then 1 leaves only page 0, the date page that Flag_CurrentTab names
                    ' below. In trend mode page 3 is kept. A failure here is swallowed so the next
                    ' removals still run.
                    Me.TabControl1.TabPages.RemoveAt(3)
                End If
            Catch ex As Exception

            End Try
            ' With fewer than three pages this throws into the outer Catch, which skips all of the
            ' combo and list filling below.
            Me.TabControl1.TabPages.RemoveAt(2)
            Me.TabControl1.TabPages.RemoveAt(1)


            Me.Rb_DateListOfDates.Checked = True
            Flag_CurrentTab = "Date"


            For i As Integer = 0 To gCFDate.Count - 1  ''''''''''''''''''''''''''''''''''''''''Loads Combobox Fields on Load
                Cbo_DateField.Items.Add(gCFDate(i))
            Next

            For i As Integer = 0 To gCFStr.Count - 1
                Cbo_CharacterField.Items.Add(gCFStr(i))
            Next

            For i As Integer = 0 To gCFNum.Count - 1
                Cbo_NumericField.Items.Add(gCFNum(i))
            Next

            Me.lstSelFlds.Items.Clear()
            Me.cb_SummaryCol.Items.Clear()
            Me.lstCharSelFlds.Items.Clear()
            Me.lstNumSelFlds.Items.Clear()

            ' Only the numeric fields are added, and all four controls get them, including the
            ' character-field list.
            For i As Integer = 0 To gCFNum.Count - 1
                Me.lstSelFlds.Items.Add(gCFNum(i))
                Me.lstCharSelFlds.Items.Add(gCFNum(i))
                Me.lstNumSelFlds.Items.Add(gCFNum(i))
                Me.cb_SummaryCol.Items.Add(gCFNum(i))

            Next

            ' Setting SelectedIndex to 0 on an empty list throws, so each box is only selected
            ' when it has items.
            If Cbo_DateField.Items.Count > 0 Then Cbo_DateField.SelectedIndex = 0
            If Cbo_CharacterField.Items.Count > 0 Then Cbo_CharacterField.SelectedIndex = 0
            If Cbo_NumericField.Items.Count > 0 Then Cbo_NumericField.SelectedIndex = 0
            If Me.cb_SummaryCol.Items.Count > 0 Then Me.cb_SummaryCol.SelectedIndex = 0

        Catch ex As Exception

        End Try

        ' Runs in its own Try so that a failure in the field filling above does not stop the order
        ' fields from loading.
        Try
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
            Next
            ' Set after the list is filled so that select-all covers every item just added.
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try

        ' In sampling mode the group stays on screen but cannot be used.
        If Sampling_Status Then
            Me.GroupBox3.Enabled = False
        Else
            Me.GroupBox3.Enabled = True
        End If


        ' Trend mode shows the sort and trend-condition groups with starting values 1 and 0, which
        ' are implicitly converted to text, and hides the detail/summary choice.
        If TrendLineStatus = True Then
            Grp_NumFieldSort.Visible = True
            Grp_TrendCondition.Visible = True
            Me.txt_TrendCondtion.Text = 1
            Me.txt_Resultcondition.Text = 0
            Me.Label22.Visible = False
            Me.Rb_Details.Visible = False
            Me.Rb_Summary.Visible = False
            Me.GroupBox3.Visible = False
            Me.Label32.Visible = False

        Else
            Grp_TrendCondition.Visible = False
            Grp_NumFieldSort.Visible = False
            Me.Label22.Visible = True
            Me.Rb_Details.Visible = True
            Me.Rb_Summary.Visible = True
            Me.GroupBox3.Visible = True
            Me.Label32.Visible = True
        End If

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Compared as a string; under Option Compare Text both "True" and "true" select the Excel
        ' sheet option.
        If eLambda_Status = "True" Then
            Me.Rb_ExcelSheet.Checked = True
        End If


    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Marks the saved template as unmodified before the form closes.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        ' Restores Excel alerts and screen updating after the form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' Help opens only when the server connection is inactive. Sampling is checked first, so
        ' its topics take precedence over the Pro help file.
        If Not (Server_Connection.Svr_sCAAT_Active) Then
            If Sampling_Status Then
                If eCAAT_BI_SelectState = True Then
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TLListToFind.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "List_To_Find_Sampling.html")
                    End If
                Else
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TL_List_To_Find.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ListToFindSampling.html")
                    End If
                End If
            Else
                If eCAAT_BI_SelectState = True Then
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TLListToFind.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ListToFind.html")
                    End If
                ElseIf eCAAT_Pro_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ListToFind.html")
                Else

                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TLListToFind.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ListToFind.html")
                    End If

                End If
            End If
        End If

    End Sub

End Class
