' Event handlers for a field-classification options form. They switch which option groups are
' visible, tie the occurrence count to the variances choice, and keep a list of primary and
' secondary field pairs for differences. The candidate field lists are rebuilt from whichever
' fields are checked in lvSelFlds, and those lists feed the pair list. Option Compare Text makes
' the string comparisons below ignore case.
Option Compare Text

Imports WINCER_GRD.WINCER_grid
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Management
Imports System.Environment


Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the checked transition acts, so unchecking this button leaves the group visibility
    ''' unchanged.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' This links one way only: unchecking variances leaves Chk_Count_Occurrence checked.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked Then
            Chk_Count_Occurrence.Checked = True

        End If
    End Sub

    Private Sub Btn_Difference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Difference.Click
        ' A missing selection is Nothing, which VB treats as equal to "", so it is caught here
        ' too. Setting DialogResult to None keeps the form open.
        If ListBox1.SelectedItem = "" Then
            MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If

        If ListBox2.SelectedItem = "" Then
            MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If

        ' A pair is stored as text such as "Amount--->Total". Because comparison ignores case,
        ' "amount--->total" counts as a duplicate, but "Total--->Amount" is a different pair.
        For i As Integer = 0 To lstDifferenceFlds.Items().Count - 1
            If lstDifferenceFlds.Items(i).ToString = ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString Then
                MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If
        Next
        lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString)
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' Any exception during removal is swallowed by the empty Catch, so the user sees no
            ' error.
            If lstDifferenceFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim Ind As Integer = lstDifferenceFlds.SelectedIndex
                lstDifferenceFlds.Items.RemoveAt(Ind)
                Exit Sub
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' All three lists are cleared and refilled in lvSelFlds order, so earlier selections in them
    ''' are lost. Pairs already in lstDifferenceFlds are kept unchanged.
    ''' </summary>
    Private Sub lvSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvSelFlds.SelectedIndexChanged
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        lstAuthNumPriFlds.Items.Clear()

        Dim i As Integer
        For i = 0 To lvSelFlds.Items.Count - 1
            If lvSelFlds.GetItemChecked(i) Then
                ListBox1.Items.Add(lvSelFlds.Items(i).ToString)
                ListBox2.Items.Add(lvSelFlds.Items(i).ToString)
                lstAuthNumPriFlds.Items.Add(lvSelFlds.Items(i).ToString)
            End If
        Next

        ' Detailed results are enabled only when two or more fields are checked.
        If lvSelFlds.CheckedItems.Count > 1 Then
            Chk_DetailedResult.Enabled = True
        Else
            Chk_DetailedResult.Enabled = False
        End If

    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            ' The location dialog is modal, so Chk_IndexSheet is shown only after it closes and is
            ' disposed.
            Dim f_Excelworksheet As New Frm_ExcelSheet_Location
            f_Excelworksheet.ShowDialog()
            f_Excelworksheet.Dispose()
            Chk_IndexSheet.Visible = True
        Else
            Chk_IndexSheet.Visible = False
        End If
    End Sub
End Class
