' On load, the form clears its condition lists and list boxes and offers the current tab name,
' stripped of dollar signs and quotes, as the only primary sheet. It fills the group-by combo and
' the numeric or money field checklist from the shared field collections, then drops three tab
' pages and lists every sheet of the active workbook in both secondary lists.
Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CompareMultipleSheets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All three branches assign the same QuickTip text, so the selection state does not change
        ' the result.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "By Multiple Files"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "By Multiple Files"
        Else
            QuickTip = "By Multiple Files"
        End If

        Manual_Condition.Clear()
        Manual_CondPriSheets.Clear()
        Manual_CondSecSheets.Clear()
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        Try
            Stylize(Me)
            Me.cboPrimarySheet.Items.Clear()
            Me.cboSecondarySheet.Items.Clear()

            Dim nam As String = tabname
            nam = nam.Replace("$", "")
            nam = nam.Replace("'", "")
            Me.cboPrimarySheet.Items.Add(nam)

            Me.cboPrimarySheet.Focus()
            ' Index 0 is valid because exactly one item was just added.
            Me.cboPrimarySheet.SelectedIndex = 0

            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Leaving here also skips the option default, group-by setup, tab removal and
                ' sheet listing below.
                Exit Sub
            End If


            Me.CheckedListBox1.Items.Clear()
            Me.CboGroupBy.Items.Clear()


            Dim i, j As Integer
            For j = 0 To gCFOrderFields.Count - 1
                Me.CboGroupBy.Items.Add(gCFOrderFields(j))
            Next

            ' A field listed in both gCFNum and gCFMoney is added twice.
            For i = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields(i).ToString()) = True Then
                    Me.CheckedListBox1.Items.Add(gCFOrderFields(i))
                End If
                If gCFMoney.Contains(gCFOrderFields(i).ToString()) Then
                    CheckedListBox1.Items.Add(gCFOrderFields(i))
                End If
            Next

            cboSecondarySheet.Items.Remove(AVSheet)
        Catch ex As Exception

        End Try
        Me.Opt_Both.Checked = True
        AddGroupByFieldsPre(lstGrpSelFlds)

        ' Pages go from the highest index down, so each removal leaves the lower indexes in place.
        Me.Tab_Main.TabPages.RemoveAt(3)
        Me.Tab_Main.TabPages.RemoveAt(2)
        Me.Tab_Main.TabPages.RemoveAt(1)

        Try
            Me.Lst_SecondarySheet1.Items.Clear()
            Me.Lst_SecondarySheet2.Items.Clear()
            Dim SheetCount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            Dim nam As String = Nothing
            ' Excel sheet collections are 1-based, so the loop runs from 1 to Count.
            For S As Integer = 1 To SheetCount
                nam = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(S).Name.ToString
                nam = nam.Replace("$", "")
                nam = nam.Replace("'", "")

                Me.Lst_SecondarySheet1.Items.Add(nam)
                Me.Lst_SecondarySheet2.Items.Add(nam)
            Next S
        Catch ex As Exception

        End Try

    End Sub
End Class
