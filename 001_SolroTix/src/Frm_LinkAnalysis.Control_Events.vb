' Drives a link-analysis dialog that joins the active worksheet with other sheets of the open
' workbook. Load resets the shared matching state and fills the primary field lists and the
' summary and analysis combos from the global field collections. Choosing a secondary sheet fills
' the secondary field lists from the worksheet's header row and from the ACE OLE DB schema. OK
' builds the two-file join conditions from the shared AItem fragments, runs the matching routine
' for the chosen file count, then restores Excel alerts and screen updating. Text comparison makes
' every string = test in this file case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_LinkAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GetCount.Clear()
            ' Clears the shared condition fragments, result holders and join list, so values left
            ' by an earlier run of the dialog cannot leak into the conditions OK builds.
            AItem = Nothing : AItem1 = Nothing : AItem2 = Nothing : AItem3 = Nothing : AItem4 = Nothing : AItem5 = Nothing : AItem6 = Nothing : GSTR2_Condition1 = Nothing
            GSTR2_Condition2 = Nothing : LA_TwoFiles = Nothing : LA_TwoFiles1 = Nothing : LA_ThreeFiles = Nothing : LA_ThreeFiles1 = Nothing : LA_GrThreeFiles = Nothing
            LA_GrThreeFiles1 = Nothing : LA_GrThreeFilesNotIn = Nothing : AryJoinWorkSheets.Clear()

            Stylize(Me)
            cboJoinPriFiles.Items.Clear()
            cboJoinSecFiles.Items.Clear()
            Cbo_Summary.Items.Clear()
            Cbo_AnalysisField.Items.Clear()
            Dim tabname As String = GlobalVariable1.tabname
            ' The sheet name comes in OLE DB form, so stripping $ and quotes turns 'Sales Data$'
            ' into Sales Data for display.
            tabname = tabname.Replace("$", "")
            tabname = tabname.Replace("'", "")
            cboJoinPriFiles.Items.Add(tabname)
            cboJoinPriFiles.Focus()
            ' Index 0 is the only item, the one just added.
            cboJoinPriFiles.SelectedIndex = 0
            lstJoinPriFlds.Items.Clear()
            Lst_SF_2_PriFld.Items.Clear()
            Auto_lstJoinPriFlds.Items.Clear()
            ' The ordered field list is used only when it holds as many fields as the full list.
            ' Otherwise the full list is used. Either way the three primary lists and Ary_TwoFiles
            ' get the same fields in the same order.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    lstJoinPriFlds.Items.Add(gCFOrderFields.Item(i))
                    Auto_lstJoinPriFlds.Items.Add(gCFOrderFields.Item(i))
                    Lst_SF_2_PriFld.Items.Add(gCFOrderFields.Item(i))
                    Ary_TwoFiles.Add(gCFOrderFields.Item(i))
                Next
            Else
                For i = 0 To gCFAllFields.Count - 1
                    lstJoinPriFlds.Items.Add(gCFAllFields.Item(i))
                    Auto_lstJoinPriFlds.Items.Add(gCFAllFields.Item(i))
                    Lst_SF_2_PriFld.Items.Add(gCFAllFields.Item(i))
                    Ary_TwoFiles.Add(gCFAllFields.Item(i))
                Next
            End If
            ' Text and date fields go to the analysis combo, and only numeric and money fields go
            ' to the summary combo.
            For idx = 0 To gCFStr.Count - 1
                Cbo_AnalysisField.Items.Add(gCFStr.Item(idx))
            Next
            For idx = 0 To gCFDate.Count - 1
                Cbo_AnalysisField.Items.Add(gCFDate.Item(idx))
            Next
            For idx = 0 To gCFNum.Count - 1
                Cbo_Summary.Items.Add(gCFNum.Item(idx))
            Next
            For idx = 0 To gCFMoney.Count - 1
                Cbo_Summary.Items.Add(gCFMoney.Item(idx))
            Next
            ' Setting index 0 throws when a combo is empty. The error is ignored so the form still
            ' loads with nothing selected.
            Try
                Cbo_Summary.SelectedIndex = 0
                Cbo_AnalysisField.SelectedIndex = 0
            Catch ex As Exception
            End Try
            For I = 0 To AvailableSheets.Count - 1
                Dim str As String = AvailableSheets.Item(I)
                str = str.Replace("$", "")
                str = str.Replace("'", "")

                cboJoinSecFiles.Items.Add(str)
            Next
            ' Drops the active sheet so it cannot be picked as its own secondary file. This has no
            ' effect unless AVSheet equals one of the stripped names.
            cboJoinSecFiles.Items.Remove(GlobalVariable1.AVSheet)
            ' Cp keeps the starting workbook's name so OK can bring that workbook back to the
            ' front after matching.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Matching turns alerts and screen updating off, so Cancel turns them back on before
        ' closing.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Try
            If Rb_TwoFiles.Checked = True Then
                Chk_SF_2_PriFld_SelectAll.Checked = True
                Chk_SF_2_SecFld_SelectAll.Checked = True

                ' Adds one closing parenthesis per GetCount entry to balance the nested condition.
                ' With three entries, Cond1 gains ))).
                For idx = 0 To GetCount.Count - 1
                    Cond1 += ")"
                Next
                ' Each condition has the form first fragments, " or ", third fragment, then the
                ' closing parentheses. Condition1 uses AItem2, AItem4 and AItem3, and Condition2
                ' uses AItem5, AItem7 and AItem6. Both must be set before TwoFile_matching runs.
                GSTR2_Condition1 = AItem2 & AItem4 & " or " & AItem3 & Cond1
                GSTR2_Condition2 = AItem5 & AItem7 & " or " & AItem6 & Cond1
                TwoFile_matching()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Cp is activated first. If the new-workbook option is set, the workbook named in
                ' Txt_TempName is activated instead. A failure to find either workbook is ignored.
                Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()
                Try
                    If Rb_NewWorkbook.Checked = True Then
                        Globals.ThisAddIn.Application.Workbooks.Item(Txt_TempName.Text).Activate()
                    Else
                        Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()
                    End If
                Catch ex As Exception
                End Try
                ' Alerts and screen updating are restored here, or by the outer handler if the
                ' activation above throws.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            ElseIf Rb_ThreeFiles.Checked = True Then
                ThreeFile_Matching()
                ' Its early exits leave alerts and screen updating off, so both are restored here
                ' as for two files.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            ElseIf Rb_GreaterThenThree.Checked = True Then
                GreaterThreeFile_Matching()
                ' Its early exits too leave alerts and screen updating off.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' With no selection this shows a prompt. Any error while removing is swallowed.
            If lstJoinMatchingFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                Dim index As Integer = lstJoinMatchingFlds.SelectedIndex
                lstJoinMatchingFlds.Items.RemoveAt(index)
            End If
        Catch
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' The sheet-field tab shows the group that matches the chosen file count and ticks its
            ' select-all boxes. For more than three files neither group is changed.
            If TabControl1.SelectedTab.Name = "TabPage2" Then

                If Rb_TwoFiles.Checked = True Then
                    Grp_SF_ThreeFiles.Visible = False
                    Grp_SF_TwoFiles.Visible = True
                    Chk_SF_2_PriFld_SelectAll.Checked = True
                    Chk_SF_2_SecFld_SelectAll.Checked = True
                ElseIf Rb_ThreeFiles.Checked = True Then
                    Grp_SF_ThreeFiles.Visible = True
                    Grp_SF_TwoFiles.Visible = False
                    Lst_SF_3_PriFld_SelectAll.Checked = True
                    Lst_SF_3_SecFld_SelectAll.Checked = True
                    Lst_SF_3_ThdFld_SelectAll.Checked = True
                End If
                ' Partial-match and consolidated output lock the two-file field lists, so no field
                ' subset can be chosen.
                If Chk_PartiallyMatched.Checked = True Or Chk_Consolidated.Checked = True Then
                    Lst_SF_2_PriFld.Enabled = False
                    Lst_SF_2_SecFld.Enabled = False
                    Chk_SF_2_PriFld_SelectAll.Enabled = False
                    Chk_SF_2_SecFld_SelectAll.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills both secondary field lists for the chosen sheet. The sheet's row-1 header cells are
    ''' collected first, then the provider's column schema, and the header cells win when both give
    ''' the same count.
    ''' </summary>
    Private Sub cboJoinSecFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJoinSecFiles.SelectedIndexChanged
        Dim ary_IncorrectRows As ArrayList = New ArrayList()
        Try
            ' Header cells are read up to the used range's last column. If this block fails, the
            ' list stays partial and the OLE DB pass below still runs.
            Dim rc1 = Globals.ThisAddIn.Application.Worksheets.Item(cboJoinSecFiles.SelectedItem.ToString()).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets.Item(cboJoinSecFiles.SelectedItem.ToString()).UsedRange.Columns.Count - 1
            ' The last used column is the used range's first column plus its width minus 1. For a
            ' used range B:E that is 2 + 4 - 1 = 5, so columns 1 to 5 are read and empty cells are
            ' skipped.
            For rc2 = 1 To rc1

                If Globals.ThisAddIn.Application.Worksheets.Item(cboJoinSecFiles.SelectedItem.ToString()).Cells(1, rc2).value Is Nothing Then
                Else
                    ary_IncorrectRows.Add(Globals.ThisAddIn.Application.Worksheets.Item(cboJoinSecFiles.SelectedItem.ToString()).Cells(1, rc2).value)
                End If
            Next
        Catch ex As Exception
        End Try
        Dim cn As New OleDb.OleDbConnection()
        Try
            Dim ary_CorrectRows As ArrayList = New ArrayList()
            lstJoinSecFlds.Items.Clear()
            Lst_SF_2_SecFld.Items.Clear()
            Dim combofirst As DataTable = New DataTable()
            Dim datafirst As DataTable = New DataTable()
            ' The workbook at path s is opened through the ACE provider with HDR=YES, so the cells
            ' of the first row are reported as column names.
            cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            cn.Open()
            combofirst = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            setabname = CStr(cboJoinSecFiles.SelectedItem)
            ' Sheet names with a space or a leading digit must be quoted with the $ inside the
            ' quotes, for example 'Sales Data$', or the column lookup matches no table.
            If setabname.Contains(" ") OrElse Char.IsDigit(setabname(0)) Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            ' Asks for the columns of the one table whose name matches setabname. The global
            ' setabname keeps that quoted form after this handler ends.
            datafirst = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            For I = 0 To datafirst.Rows.Count - 1
                ' Keeps only columns whose table is listed as a plain TABLE. Quotes are doubled
                ' for the DataTable filter, so 'Sales Data$' becomes ''Sales Data$'' inside the
                ' literal.
                If combofirst.Select("TABLE_NAME = '" & datafirst.Rows(I)("TABLE_NAME").ToString().Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                    ' Every case adds the name to the same three lists. A DATA_TYPE that matches
                    ' no case leaves the column out, and Select Case runs only the first case that
                    ' matches.
                    Select Case datafirst.Rows(I)("DATA_TYPE") 'Checking String column
                        Case 130, 201, 129, 202
                            lstJoinSecFlds.Items.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                            Lst_SF_2_SecFld.Items.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                            ary_CorrectRows.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20 'Checking Number column
                            lstJoinSecFlds.Items.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                            Lst_SF_2_SecFld.Items.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                            ary_CorrectRows.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131 ' Checking Date
                            lstJoinSecFlds.Items.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                            Lst_SF_2_SecFld.Items.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                            ary_CorrectRows.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                        Case 6 'Checking Currency
                            lstJoinSecFlds.Items.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                            Lst_SF_2_SecFld.Items.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                            ary_CorrectRows.Add(datafirst.Rows(I)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            cn.Close()
            Btn_Ok.Enabled = True
            ' Check Incorrect fields available in last fields
            If ary_CorrectRows.Count = ary_IncorrectRows.Count Then
                lstJoinSecFlds.Items.Clear() : Lst_SF_2_SecFld.Items.Clear()
                For idx = 0 To ary_IncorrectRows.Count - 1
                    lstJoinSecFlds.Items.Add(ary_IncorrectRows(idx).ToString())
                    Lst_SF_2_SecFld.Items.Add(ary_IncorrectRows(idx).ToString())
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Closes the connection on failure as well as on success.
            cn.Close()
        End Try
    End Sub

End Class
