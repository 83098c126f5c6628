' Sets up the compare-files form when it loads. It fills the sheet and field pickers from shared
' lists (tabname, AvailableSheets, gCFAllFields, gCFOrderFields), filtering by the gCFDate, gCFNum
' and gCFMoney lists. It then records the active Excel workbook, sets the default options and
' removes tab pages. Option Compare Text makes "=" string tests case-insensitive, as in the
' AVSheet match below.
Option Compare Text

Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CompareFiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Files"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "By Files"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "By Files"
        Else
            QuickTip = "By Files"
        End If

        Try
            Call Stylize(Me)

            AryWorkbookList.Clear()
            Call cboPrimarySheet.Items.Clear()
            Call cboSecondarySheet.Items.Clear()
            Call Mul_cboPrimarySheet.Items.Clear()
            Call Mul_cboSecondarySheet.Items.Clear()
            Dim Temp As String
            ' Sheet names lose "$" and "'" characters, so "'Sheet1$'" is shown as "Sheet1";
            ' AvailableSheets entries are cleaned the same way below.
            Temp = tabname
            Temp = Temp.Replace("$", "")
            Temp = Temp.Replace("'", "")
            Call cboPrimarySheet.Items.Add(Temp)
            Call cboPrimarySheet.Focus()
            cboPrimarySheet.SelectedIndex = 0
            ' Exit Sub here also skips the secondary sheet lists, workbook capture, option
            ' defaults and tab removal further down.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Call CheckedListBox1.Items.Clear()
            Call CboGroupBy.Items.Clear()
            Call Mul_Chlb_PriFld.Items.Clear()
            Call Mul_CboGroupBy.Items.Clear()
            For i As Integer = 0 To gCFAllFields.Count - 1
                Call CboGroupBy.Items.Add(gCFAllFields(i))
                Call Mul_CboGroupBy.Items.Add(gCFAllFields(i))
                ' Date fields can still be grouped by, but they are left out of the multi-sheet
                ' primary field list.
                If gCFDate.Contains(gCFAllFields(i)) = False Then
                    Call Mul_Chlb_PriFld.Items.Add(gCFAllFields(i))
                End If

            Next
            For i As Integer = 0 To gCFOrderFields.Count - 1
                ' Only fields found in the numeric or money lists go into CheckedListBox1.
                If gCFNum.Contains(gCFOrderFields(i).ToString) Then
                    Call CheckedListBox1.Items.Add(gCFOrderFields(i))
                End If
                If gCFMoney.Contains(gCFOrderFields(i).ToString) Then
                    Call CheckedListBox1.Items.Add(gCFOrderFields(i))
                End If
            Next

            Try
                Call Chk_PrimaryShtFlds.Items.Clear()
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    Call Chk_PrimaryShtFlds.Items.Add(gCFOrderFields(i))
                Next

            Catch ex As Exception

            End Try

            lst.Clear()
            MySource.Clear()
            For i As Integer = 0 To AvailableSheets.Count - 1
                Dim Temp1 As String
                Temp1 = AvailableSheets(i)
                Temp1 = Temp1.Replace("$", "")
                Temp1 = Temp1.Replace("'", "")
                Call cboSecondarySheet.Items.Add(Temp1)
                lst.Add(Temp1)
                Call Mul_cboSecondarySheet.Items.Add(Temp1)
                Call Mul_cboPrimarySheet.Items.Add(Temp1)
            Next
            ' AVSheet leaves only the secondary lists; Mul_cboPrimarySheet keeps it so the loop
            ' after this Try can select it.
            Call cboSecondarySheet.Items.Remove(AVSheet)
            Call Mul_cboSecondarySheet.Items.Remove(AVSheet)
            Try
                MySource.AddRange(lst.ToArray())
                cboSecondarySheet.AutoCompleteCustomSource = MySource
                cboSecondarySheet.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                cboSecondarySheet.AutoCompleteSource = AutoCompleteSource.CustomSource
            Catch ex As Exception

            End Try
            ' If the secondary list is empty, this throws and the outer Catch ends the Try
            ' quietly.
            cboSecondarySheet.SelectedIndex = 0
        Catch ex As Exception

        End Try
        For i As Integer = 0 To Mul_cboPrimarySheet.Items.Count - 1
            ' Under Option Compare Text this matches "sheet1" against "Sheet1" too.
            If Mul_cboPrimarySheet.Items(i).ToString = AVSheet Then
                Mul_cboPrimarySheet.SelectedIndex = i
                Exit For
            End If
        Next
        Try
            ' With no active workbook this throws, and Cbo_ActWorkbook and AryWorkbookList stay
            ' empty.
            sPath = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            Cbo_ActWorkbook.Items.Add(Cp)
            Cbo_ActWorkbook.SelectedIndex = 0
            AryWorkbookList.Add(Cp)

        Catch ex As Exception

        End Try
        Opt_Both.Checked = True
        Mul_Opt_Both.Checked = True
        Call AddGroupByFieldsPre(lstGrpSelFlds)
        ' Index 3 is removed before index 1 so that the earlier removal does not shift the page
        ' that index 1 refers to.
        Tab_Main.TabPages.RemoveAt(3)

        If eCTemp = "Yes" Then
            Tab_Main.TabPages.RemoveAt(1)
        End If
    End Sub
End Class
