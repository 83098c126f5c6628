' Event handlers for a compute-and-compare form running inside an Excel add-in. Checking fields in
' lvSelFlds copies them into ListBox1, ListBox2 and lstAuthNumPriFlds and takes them out of
' Lst_SelInputFld. Clearing "select all" puts every field back into Lst_SelInputFld. Pairs of
' fields for difference are kept in lstDifferenceFlds as text in the form "primary--->secondary".
' CmdFX writes shared state (Display_Condition, FunName, SecondaryFld, GroupFld, ClassifyDiff)
' before it opens the filter dialog, then copies gSoAPAnalyticalFilter into txtCondition. Option
' Compare Text makes every string comparison here ignore case.
Option Compare Text

Partial Public Class Frm_Compute_Compare
    Inherits System.Windows.Forms.Form

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Puts the Excel cursor, alerts and screen updating back to normal before closing, so
        ' Excel stays usable after a cancel.
        SavedTemplate_ModifiedStatus = "False"
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True

        ' Both bounds run from 1 to gCFTotalRows, and the default range covers all rows.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1

        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows

    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FuncForm As FrmAnaliticalFilter

        ' The Try covers only the setup of the condition, so the filter dialog opens even if that
        ' setup fails.
        Try
            If Rb_DefaultCondition.Checked = True Then
                Display_Condition = "Default"
            ElseIf Rb_ResultCondition.Checked = True Then
                Display_Condition = "ResultForm"
                ' Starts from Nothing so that a field list left empty stays Nothing and is not an
                ' empty string.
                FunName = "Classify"
                FirstFld = Nothing
                SecondaryFld = Nothing
                GroupFld = Nothing

                For i As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
                    SecondaryFld = SecondaryFld & lvSelFlds.CheckedItems.Item(i).ToString & ","
                Next
                ' With no field checked, SecondaryFld stays Nothing. Checking A and B builds "A,B,"
                ' and TrimEnd leaves "A,B".
                If SecondaryFld IsNot Nothing Then SecondaryFld = SecondaryFld.TrimEnd(",")

                ' Group fields are joined the same way as the secondary fields, for example "X,Y".
                For k As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    GroupFld = GroupFld & lstGrpSelFlds.CheckedItems.Item(k).ToString & ","
                Next

                If GroupFld IsNot Nothing Then GroupFld = GroupFld.TrimEnd(",")

                ' ClassifyDiff holds the number of difference pairs, or Nothing when there are
                ' none.
                If lstDifferenceFlds.Items.Count = 0 Then
                    ClassifyDiff = Nothing
                Else
                    ClassifyDiff = lstDifferenceFlds.Items.Count
                End If

            End If
        Catch ex As Exception
        End Try
        FuncForm = New FrmAnaliticalFilter
        FuncForm.ShowDialog()
        ' Reads gSoAPAnalyticalFilter only after the modal dialog has closed.
        txtCondition.Text = gSoAPAnalyticalFilter
        FuncForm.Dispose()

    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The Pro flag is checked before the BI flag, and the default help file is used when
        ' neither is set.
        If eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ComputeAndCompare.html")
        ElseIf eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ComputeAndCompare.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ComputeAndCompare.html")
        End If
    End Sub
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            ' After every field is checked, the three target lists are rebuilt from the checked
            ' items.
            SelectAll(lvSelFlds)
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            lstAuthNumPriFlds.Items.Clear()
            For i As Integer = 0 To lvSelFlds.Items.Count - 1
                If lvSelFlds.GetItemChecked(i) = True Then
                    ListBox1.Items.Add(lvSelFlds.Items.Item(i).ToString)
                    ListBox2.Items.Add(lvSelFlds.Items.Item(i).ToString)
                    lstAuthNumPriFlds.Items.Add(lvSelFlds.Items.Item(i).ToString)
                    ' This Try is inside the loop, so an error on one field skips only that field.
                    Try
                        Dim RemSelFld As String = Nothing

                        RemSelFld = lvSelFlds.Items(i).ToString
                        Dim ItemStatus As Integer = Lst_SelInputFld.GetItemCheckState(0)
                        Lst_SelInputFld.Items.Remove(RemSelFld)
                    Catch ex As Exception
                    End Try
                End If
            Next
        Else
            UnSelectAll(lvSelFlds)
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            lstAuthNumPriFlds.Items.Clear()
            ' This Try wraps the whole loop, so an error stops the remaining fields from being
            ' added back.
            Try
                For i As Integer = 0 To lvSelFlds.Items.Count - 1
                    Dim RemSelFld As String = Nothing

                    RemSelFld = lvSelFlds.Items(i).ToString
                    Lst_SelInputFld.Items.Add(RemSelFld)
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub FormAnalysisClassify_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Try
            ' The title-bar help button always opens gReHelpFile, whatever the edition flags are
            ' set to.
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ComputeAndCompare.html")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Difference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When nothing is selected, SelectedItem is Nothing, which VB treats as equal to "", so
        ' the prompt appears.
        If ListBox1.SelectedItem = "" Then
            MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ' Setting DialogResult to None keeps the form open after the warning.
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        If ListBox2.SelectedItem = "" Then
            MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1
            ' With Option Compare Text, "Amt--->Net" and "amt--->NET" count as the same pair and
            ' are rejected.
            If lstDifferenceFlds.Items(i).ToString = ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString Then
                MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
        Next
        lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString)
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' Removes only the selected pair, found by its index.
            If lstDifferenceFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim Index As Integer
                Index = lstDifferenceFlds.SelectedIndex
                lstDifferenceFlds.Items.RemoveAt(Index)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lvSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvSelFlds.SelectedIndexChanged
        ' The three lists are rebuilt from scratch on each selection change, so they always match
        ' the checked fields in lvSelFlds.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        lstAuthNumPriFlds.Items.Clear()
        For i As Integer = 0 To lvSelFlds.Items.Count - 1
            If lvSelFlds.GetItemChecked(i) = True Then
                ListBox1.Items.Add(lvSelFlds.Items.Item(i).ToString)
                ListBox2.Items.Add(lvSelFlds.Items.Item(i).ToString)
                lstAuthNumPriFlds.Items.Add(lvSelFlds.Items.Item(i).ToString)

            End If
        Next
        Try

            Dim RemSelFld As String = Nothing

            ' Only the item under the selection is taken out of Lst_SelInputFld. Any error, such
            ' as having no selection, is swallowed by the Catch.
            RemSelFld = lvSelFlds.SelectedItem.ToString
            Dim ItemStatus As Integer = Lst_SelInputFld.GetItemCheckState(0)
            Lst_SelInputFld.Items.Remove(RemSelFld)


        Catch ex As Exception


        End Try
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged

        ' The location dialog opens only when this option becomes checked. Unchecking it does
        ' nothing.
        If Rb_ExcelSheet.Checked = True Then

            Dim SecFrm12 As New Frm_ExcelSheet_Location
            SecFrm12.ShowDialog()
            SecFrm12.Dispose()

        Else

        End If

    End Sub

End Class
