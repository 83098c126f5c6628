' Sets up the duplicate-identification dialog when its window handle is created, then either
' cancels or runs the duplicate steps. Setup reads shared flags (selection state, sampling status,
' lambda status) and shared field lists. It also writes shared state such as the workbook name,
' active sheet name, tip text and monthly report settings. In sampling mode the result options are
' fixed to summary and disabled; otherwise details is the default. Cancel restores the host
' application's alert and screen-updating settings after closing, and OK times the query and
' result steps with one profiler.
Option Compare Text

Imports PRISAREX_Profiler.Profiler

Partial Public Class FrmDataIdentifyDuplicatesNew
    Inherits System.Windows.Forms.Form

    'Variable Fields

    Private Sub FrmDataIdentifyDuplicatesNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        ' This runs on HandleCreated rather than Load, so it repeats if the handle is recreated.
        ' Shared selections are cleared first so earlier column names do not carry over.
        SamplingLoadFields.Clear()
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        SelectedUniqueColName.Clear()

        ' The Pro flag is checked before the BI flag, and sampling changes the tip wording only
        ' outside BI mode.
        If eCAAT_Pro_SelectState = True Then
            If Sampling_Status = True Then
                QuickTip = "Duplicates"
            Else
                QuickTip = "Identify Duplicates"
            End If
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Identify Duplicates"
        Else
            If Sampling_Status = True Then
                QuickTip = "Sampling - Duplicates"
            Else
                QuickTip = "Identify Duplicates"
            End If
        End If

        ' Monthly report settings are reset to empty text or to the string "False", not to Boolean
        ' values.
        MonthlyReportResultOption = ""
        MonthlyReportSumOfDays = ""
        MonthlyReportDateFld = ""
        MonthlyReportCharFld = ""
        MonthlyReportNumFld = ""
        MonthlyReportRowTotal = "False"
        MonthlyReportColumnTotal = "False"
        MonthlyReportPivotResult = "False"

        Try
            If Sampling_Status = True Then
                RadioSummary.Checked = True
                RadioDetails.Visible = False
                RadioSummary.Visible = False
                Grp_ResultOption.Enabled = False
                GroupBox2.Enabled = False
            Else
                RadioDetails.Checked = True
                RadioDetails.Visible = True
                RadioSummary.Visible = True
                Grp_ResultOption.Enabled = True
                GroupBox2.Enabled = True
            End If

        Catch ex As Exception
        End Try

        Try
            Me.AcceptButton = buttonOK
            Me.CancelButton = buttonCancel
            Me.CancelButton.DialogResult = DialogResult.Cancel
            Me.AcceptButton.DialogResult = DialogResult.OK
        Catch
        End Try

        Try
            Me.SuspendLayout()
            Stylize(Me)
            EmptyGlobalVariables()

            cboSortBy.Text = "Asc"

            cboFieldToDetect.Items.Clear()

            ' Ordered fields fill the combo only when there are as many of them as there are
            ' fields in the full list; otherwise the full list is used.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    cboFieldToDetect.Items.Add(gCFOrderFields(i))
                Next
            Else
                For i As Integer = 0 To gCFAllFields.Count - 1
                    cboFieldToDetect.Items.Add(gCFAllFields(i))
                Next
            End If

            ' If the combo is empty, Items(0) throws and the catch skips the grouping setup, the
            ' layout resume and the tab removal.
            cboFieldToDetect.Text = cboFieldToDetect.Items(0)

            OptAll.Checked = True
            AddGroupByFieldsPre(lstGrpAvlFlds)

            Me.ResumeLayout()

            ' This removes the second tab page; with fewer than two pages it throws into the same
            ' catch.
            TabCtrlDataIdentifyDuplicates.TabPages.RemoveAt(1)
        Catch ex As Exception
        End Try

        Try
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try

        ActiveSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name

        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click

        SavedTemplate_ModifiedStatus = "False"
        Me.Close()

        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        Dim objProfiler As New Profiler : objProfiler.Start()
        ' The query runs before result generation, and both fall inside one profiled span named
        ' Identify_Duplicates.
        Perform_Queryfor_Duplicates()
        Generate_Navigate_Result()
        objProfiler.StopProfiling("Identify_Duplicates")

    End Sub
End Class
