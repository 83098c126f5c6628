Option Compare Text

Partial Public Class Frm_TransposeSpecial
    Inherits System.Windows.Forms.Form

    Private Sub Frm_TransposeSpecial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The first flag that is set wins. Only TCAAT and AutoTCAAT get a different tip.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "for Crosstab"
        ElseIf GSTCAAT_SelectState = True Then
            QuickTip = "for Crosstab"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "for Crosstab"
        ElseIf TCAAT_SelectState = True Then
            QuickTip = "Crosstab"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "for Crosstab"
        ElseIf AutoTCAAT_SelectState = True Then
            QuickTip = "Validate Patterns"
        Else
            QuickTip = "for Crosstab"
        End If

        Try
            Dim mIndex As Integer
            Try
                cb_BaseColumn.Items.Clear()
                cb_TransposeColumn.Items.Clear()
                cmb_DebitColumn.Items.Clear()
                cmb_CreditColumn.Items.Clear()
            Catch ex As Exception
            End Try

            For mIndex = 0 To gCFOrderFields.Count - 1
                ' Only fields that are both ordered fields and in gCFStr are kept, in
                ' gCFOrderFields order.
                If gCFStr.Contains(gCFOrderFields(mIndex).ToString) Then
                    cb_BaseColumn.Items.Add(gCFOrderFields(mIndex))
                End If
            Next

            ' No base column is selected when no ordered field is in gCFStr; later loading
            ' steps still run.
            If cb_BaseColumn.Items.Count > 0 Then cb_BaseColumn.SelectedIndex = 0

            AddGroupByFieldsPre(lstGrpSelFlds)

            For i As Integer = 0 To gCFNum.Count - 1
                cb_TransposeColumn.Items.Add(gCFNum(i))
                cmb_DebitColumn.Items.Add(gCFNum(i))
                cmb_CreditColumn.Items.Add(gCFNum(i))
            Next

            ' Like the base list, nothing is selected on an empty gCFNum and the remaining
            ' defaults are still set.
            If gCFNum.Count > 0 Then
                cb_TransposeColumn.SelectedIndex = 0
                cmb_DebitColumn.SelectedIndex = 0
                cmb_CreditColumn.SelectedIndex = 0
            End If

            ' The integer 1 is implicitly converted to the text "1".
            txt_TrendCondtion.Text = 1
            txt_Resultcondition.Text = "25"


            Try
                For mIndex2 As Integer = 0 To gCFOrderFields.Count - 1
                    Lst_SelInputFld.Items.Add(gCFOrderFields(mIndex2).ToString)
                Next
                Chk_LstSelFldSelAll.Checked = True
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
        ' This sits outside the Try, so the fourth tab is removed even if loading failed. It
        ' throws if the control has fewer than four tabs.
        tabCtrlNumericStrat.TabPages.RemoveAt(3)
        Try

            ' OpenSubKey returns Nothing when Excel.Application is not registered, so the next
            ' call throws, the Catch swallows it, and msoffice stays Nothing.
            Using excelKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey("Excel.Application", False)
                Using subkey As Microsoft.Win32.RegistryKey = excelKey.OpenSubKey("CurVer", False)
                    msoffice = subkey.GetValue("").ToString
                End Using
            End Using
        Catch ex As Exception

        End Try


    End Sub

    Private Sub cb_BaseColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim mSelectedBaseColumn As String = cb_BaseColumn.SelectedItem.ToString
            'Sort the Transpose column and Base Column name, so both does not get the same column 
            cb_TransposeColumn.Items.Clear()
            For i As Integer = 0 To cb_BaseColumn.Items.Count - 1
                ' Under Option Compare Text this match ignores case, so every base field that
                ' equals the selection apart from case is also left out.
                If Not cb_BaseColumn.Items(i) = mSelectedBaseColumn Then
                    cb_TransposeColumn.Items.Add(cb_BaseColumn.Items(i))
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
