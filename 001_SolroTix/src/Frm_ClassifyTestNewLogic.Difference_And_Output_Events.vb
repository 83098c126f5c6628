' Event handlers for an Excel add-in form: they switch output option panels, tie two check boxes
' together, and manage the difference field pairs. Ticking fields in lvSelFlds refills ListBox1,
' ListBox2 and lstAuthNumPriFlds. Btn_Difference joins the selections from the first two into
' "Primary--->Secondary" entries in lstDifferenceFlds, and btnRemove deletes them. Option Compare
' Text makes every string comparison here case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Imports WINCER_PF
Imports ExpandableGridView
Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when the option becomes checked; unchecking it changes no visibility.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Turning variances on forces Count Occurrence on, but turning it off leaves Count Occurrence
    ''' as it is.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    Private Sub Btn_Difference_Click(sender As Object, e As EventArgs) Handles Btn_Difference.Click
        Dim Ix As Integer
        ' With no selection, SelectedItem is Nothing, which VB treats as equal to "", so an empty
        ' selection takes this branch.
        If ListBox1.SelectedItem = "" Then
            MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ' Resetting DialogResult keeps the form from closing on this click.
            DialogResult = DialogResult.None
        ElseIf ListBox2.SelectedItem = "" Then
            MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            DialogResult = DialogResult.None
        Else
            ' Duplicates are exact ordered pairs compared case-insensitively: "Amount--->Tax"
            ' matches "AMOUNT--->tax", but "Tax--->Amount" is still accepted.
            For Ix = 0 To lstDifferenceFlds.Items.Count - 1
                If lstDifferenceFlds.Items.Item(Ix).ToString = ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString Then
                    MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = DialogResult.None
                    Exit Sub
                End If
            Next
            lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString)
        End If
    End Sub
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Try
            ' Any error raised while removing is swallowed by the empty Catch.
            If lstDifferenceFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim itemold As Integer = lstDifferenceFlds.SelectedIndex
                lstDifferenceFlds.Items.RemoveAt(itemold)
            End If
        Catch
        End Try
    End Sub

    Private Sub lvSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvSelFlds.SelectedIndexChanged
        Dim p As Integer
        ' The three lists are cleared before refilling, so entries are never doubled. Earlier
        ' selections are lost, and lstDifferenceFlds keeps pairs whose fields may no longer be
        ' checked.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        lstAuthNumPriFlds.Items.Clear()
        For p = 0 To lvSelFlds.Items.Count - 1
            If lvSelFlds.GetItemChecked(p) = True Then
                ListBox1.Items.Add(lvSelFlds.Items(p).ToString)
                ListBox2.Items.Add(lvSelFlds.Items(p).ToString)
                lstAuthNumPriFlds.Items.Add(lvSelFlds.Items(p).ToString)
            End If
        Next
        ' Needs at least two checked fields, so a single checked field disables the detailed
        ' result.
        If lvSelFlds.CheckedItems.Count > 1 Then
            Chk_DetailedResult.Enabled = True
        Else
            Chk_DetailedResult.Enabled = False
        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            ' The location dialog opens only when zero or one classification is checked. The index
            ' sheet option appears whenever Excel sheet output is chosen.
            If cboAnalysisClassifyClassification.CheckedItems.Count > 1 Then
            Else
                Dim FrmExcelSheetLocation = New Frm_ExcelSheet_Location
                FrmExcelSheetLocation.ShowDialog()
                FrmExcelSheetLocation.Dispose()
            End If
            Chk_IndexSheet.Visible = True
        Else
            Chk_IndexSheet.Visible = False
        End If
    End Sub

End Class
