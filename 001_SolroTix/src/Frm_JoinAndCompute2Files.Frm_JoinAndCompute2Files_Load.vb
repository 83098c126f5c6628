' Fills the join-and-compute form when it loads. The current sheet becomes the only primary-sheet
' choice. The shared ordered field list feeds the group-by combo, the primary-field checklist and
' two lists of numeric and money fields. Every available sheet except AVSheet goes into the
' secondary combo with autocomplete. The shared collections gCFOrderFields, gCFNum, gCFMoney and
' AvailableSheets must be filled before the form opens, and most errors are swallowed silently.
Partial Public Class Frm_JoinAndCompute2Files
    Inherits System.Windows.Forms.Form

    'Values

    Private Sub Frm_JoinAndCompute2Files_Load(
          ByVal sender As System.Object,
          ByVal e As System.EventArgs) _
          Handles MyBase.Load
        lstAuthMatchingNumFlds.Items.Clear()

        ' All three branches set the same tip text, so the state flags do not change the outcome.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Join & Compute"
        ElseIf eCAAT_BI_SelectState Then
            QuickTip = "Join & Compute"
        Else

            QuickTip = "Join & Compute"
        End If


        Try

            Stylize(Me)

            cboPrimarySheet.Items.Clear()
            cboSecondarySheet.Items.Clear()
            CboGroupBy.Items.Clear()

            Dim __tabname As String = tabname
            __tabname = __tabname.Replace("$", "")
            __tabname = __tabname.Replace("'", "")

            Me.cboPrimarySheet.Items.Add(__tabname)

            Me.cboPrimarySheet.Focus()
            ' Index 0 is always the single entry just added.
            Me.cboPrimarySheet.SelectedIndex = 0

            ' Exit Sub leaves the whole handler, so the group-by fields, operator list and tab
            ' removal below are skipped too.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            For c = 0 To gCFOrderFields.Count - 1
                CboGroupBy.Items.Add(gCFOrderFields(c))
            Next

            For f = 0 To gCFOrderFields.Count - 1

                ' The two checks add independently, so a field present in both gCFNum and gCFMoney
                ' is listed twice.
                If gCFNum.Contains(gCFOrderFields(f).ToString) Then
                    CheckedListBox1.Items.Add(gCFOrderFields(f))
                End If

                If gCFMoney.Contains(gCFOrderFields(f).ToString) Then
                    CheckedListBox1.Items.Add(gCFOrderFields(f))
                End If

            Next

            For f = 0 To gCFOrderFields.Count - 1

                If gCFNum.Contains(gCFOrderFields(f).ToString) Then
                    ListBox1.Items.Add(gCFOrderFields(f))
                End If

                If gCFMoney.Contains(gCFOrderFields(f).ToString) Then
                    ListBox1.Items.Add(gCFOrderFields(f))
                End If

            Next


            'populate checklist box for primary sheet with all visible fields
            Try
                Chk_PrimaryShtFlds.Items.Clear()
                For c = 0 To gCFOrderFields.Count - 1
                    Chk_PrimaryShtFlds.Items.Add(gCFOrderFields(c))
                Next
            Catch
            End Try


            ' Clearing first keeps names from an earlier load from piling up in the autocomplete
            ' source.
            lst.Clear()
            MySource.Clear()

            For c = 0 To AvailableSheets.Count - 1
                Dim mytabname As String = AvailableSheets(c)
                mytabname = mytabname.Replace("$", "")
                mytabname = mytabname.Replace("'", "")
                cboSecondarySheet.Items.Add(mytabname)
                lst.Add(mytabname)
            Next

            ' Removal matches the cleaned name text exactly; if AVSheet differs, nothing is
            ' removed.
            cboSecondarySheet.Items.Remove(AVSheet)

            Try
                MySource.AddRange(lst.ToArray())
                cboSecondarySheet.AutoCompleteCustomSource = MySource
                cboSecondarySheet.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                cboSecondarySheet.AutoCompleteSource = AutoCompleteSource.CustomSource
            Catch ex As Exception

            End Try

            ' With no secondary sheets this throws, and the outer Catch ends population silently.
            cboSecondarySheet.SelectedIndex = 0

        Catch ex As Exception
        End Try

        'add group by
        AddGroupByFieldsPre(lstGrpSelFlds)

        Cbo_ComputeCond.Items.Add("")
        Cbo_ComputeCond.Items.Add("+")
        Cbo_ComputeCond.Items.Add("-")
        Cbo_ComputeCond.Items.Add("*")
        Cbo_ComputeCond.Items.Add("/")
        Cbo_ComputeCond.SelectedIndex = 0
        ' Removes the fourth tab by position, outside any Try, so fewer than four tabs raises an
        ' error.
        Tab_Main.TabPages.RemoveAt(3)
    End Sub


End Class
