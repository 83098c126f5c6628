' Sets up the delimiter split form: loading lists the field names from gCFOrderFields in two
' controls, sets defaults and clears any sheet filter. The Rows and Columns radio buttons then
' show or hide the fill-from-above group. Option Compare Text makes this file's string comparisons
' ignore case.
Option Compare Text
Partial Public Class Frm_SplitBasedOnDelimiter
    Inherits System.Windows.Forms.Form

    Private Sub Frm_SplitBasedOnDelimiter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Split By Delimiter"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Split By Delimiter"
        Else
            QuickTip = "Split By Delimiter"
        End If

        cbo_InputValue.Items.Add("--Please select Column Name--")
        ' If reading gCFOrderFields throws, the error is ignored and the lists keep only what was
        ' added so far.
        Try
            For i As Integer = 0 To gCFOrderFields.Count - 1
                cbo_InputValue.Items.Add(gCFOrderFields(i).ToString)
                chkl_SelectFillFromAboveCols.Items.Add(gCFOrderFields(i).ToString)
            Next
        Catch ex As Exception

        End Try


        txt_MaxNoOfSplits.Text = 2
        tb_SplitValue.Enabled = False
        cbo_InputValue.SelectedIndex = 0
        Try
            ' Excel's ShowAllData throws when the sheet has no active filter, so that error is
            ' ignored.
            Globals.ThisAddIn.Application.ActiveSheet.ShowAllData()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub rb_Rows_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Rows.CheckedChanged
        ' Each handler only acts when its button becomes checked, so the two handlers together
        ' decide visibility.
        If rb_Rows.Checked = True Then
            grp_FillFromAbove.Visible = True
        End If

    End Sub
    Private Sub rb_Columns_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Columns.CheckedChanged
        If rb_Columns.Checked = True Then
            grp_FillFromAbove.Visible = False
        End If
    End Sub


End Class
