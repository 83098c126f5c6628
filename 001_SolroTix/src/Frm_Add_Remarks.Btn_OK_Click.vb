Option Compare Text
Imports Microsoft.Office.Interop
Imports BriroVik_ExcelServer
Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form


    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        If eLambda_Status = "True" Then
            eLambda_AddRemarks_Function()
            Exit Sub
        End If
        Try
            If Svr_sCAAT_Active = True Then
                If Svr_sCAAT_Work_In_Background = True Then
                    Empty_Gridview_on_page_Load()
                End If
            End If
        Catch ex As Exception

        End Try


        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        STartProgressBar()
        Try
            GFName = "AddRemarks"
            Dim ColumnNames_Multiple As String = Nothing
            Dim SelectedCondition_Multiple As String = Nothing

            If Rb_SingleColumn.Checked = True Then
                'Filtering columns add  remarks in single column
                Dim Condition As New List(Of String)

                If Svr_sCAAT_Active = True Then
                    Condition = Getcondition_Single()
                    ColumnNames_Multiple = ""
                    SelectedCondition_Multiple = ""

                    For A As Integer = 0 To Condition.Count - 1
                        Dim sinColumnNames_Multiple As String = Nothing
                        Dim sinSelectedCondition_Multiple As String = Nothing

                        sinColumnNames_Multiple = Condition.Item(A)
                        sinSelectedCondition_Multiple = Condition_Single.Item(A).ToString
                        ColumnNames_Multiple += sinColumnNames_Multiple
                        SelectedCondition_Multiple = SelectedCondition_Multiple + sinSelectedCondition_Multiple + " OR "
                    Next
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd(" ")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd("R")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd("O")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd(" ")

                    ColumnNames_Multiple = "CASE " + ColumnNames_Multiple + " ELSE ' ' " + "END As Remarks4Conditions"
                ElseIf Svr_sCAAT_Active = False Then


                    Condition = Getcondition_multiple()
                    ColumnNames_Multiple = ""
                    SelectedCondition_Multiple = ""
                    FldName = Condition.Count
                    If FldName = 0 Then
                        EndProgressBar()
                        MessageBox.Show("Please fill the select options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    For A As Integer = 0 To Condition.Count - 1
                        Dim sinColumnNames_Multiple As String = Nothing
                        Dim sinSelectedCondition_Multiple As String = Nothing

                        sinColumnNames_Multiple = Condition.Item(A)
                        sinSelectedCondition_Multiple = Condition_multiple.Item(A).ToString
                        sinColumnNames_Multiple = sinColumnNames_Multiple.Replace("[[", "[")
                        sinSelectedCondition_Multiple = sinSelectedCondition_Multiple.Replace("[[", "[")
                        sinColumnNames_Multiple = sinColumnNames_Multiple.Replace("[ [", "[")
                        sinSelectedCondition_Multiple = sinSelectedCondition_Multiple.Replace("[ [", "[")

                        ColumnNames_Multiple = ColumnNames_Multiple + sinColumnNames_Multiple + " as Remarks4Conditions" + CStr(A + 1) + ","

                        SelectedCondition_Multiple = SelectedCondition_Multiple + sinSelectedCondition_Multiple + " OR "
                    Next
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd(" ")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd("R")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd("O")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd(" ")


                    ColumnNames_Multiple = ColumnNames_Multiple.TrimEnd(",")
                End If
                'Update template status if templete is upgraded
                Try

                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                Using Connection As New System.Data.OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                    Dim dt_print As New DataTable
                    Dim sql As String = Nothing
                    Dim Comm As New System.Data.OleDb.OleDbCommand
                    Dim da_print As New DataTable
                    da_print.Rows.Clear()
                    da_print.Columns.Clear()
                    sql = Nothing

                    Dim dadt As System.Data.OleDb.OleDbDataAdapter
                    Dim Columnname As String = Nothing
                    Try
                        For Cols As Integer = 0 To gCFOrderFields.Count - 1
                            Columnname = Columnname + gCFOrderFields(Cols).ToString + ","
                        Next
                        Columnname = Columnname.TrimEnd(",")
                    Catch ex As Exception
                    End Try

                    If Svr_sCAAT_Active = True Then
                        If Rb_All.Checked = True Then
                            sql = "SELECT " + Columnname + "," + ColumnNames_Multiple + " FROM [" + Svr_gReTblNo + "]"
                        ElseIf Rb_OnlyRemarks.Checked = True Then
                            sql = "SELECT " + Columnname + "," + ColumnNames_Multiple + " FROM [" + Svr_gReTblNo + "] " + "Where " + SelectedCondition_Multiple + ""
                        End If

                    ElseIf Svr_sCAAT_Active = False Then
                        If Rb_All.Checked = True Then
                            sql = "SELECT " + Columnname + "," + ColumnNames_Multiple + " FROM [" + tabname + "]"
                        ElseIf Rb_OnlyRemarks.Checked = True Then
                            sql = "SELECT " + Columnname + "," + ColumnNames_Multiple + " FROM [" + tabname + "] " + "Where " + SelectedCondition_Multiple + ""
                        End If
                        Comm = New System.Data.OleDb.OleDbCommand(sql, Connection)
                        dadt = New System.Data.OleDb.OleDbDataAdapter(Comm)
                        dadt.Fill(da_print)
                        Comm.Cancel()
                        dt_print.Merge(da_print)
                    End If

                    Dim Result_Form As New FrmNavigate
                    With Result_Form
                        cDs.Tables.Clear()
                        If Svr_sCAAT_Active = True Then
                            cDs = Svr_FillDataset(sql, CommandType.Text, Nothing)
                        ElseIf Svr_sCAAT_Active = False Then
                            cDs.Tables.Add(dt_print)
                        End If
                        If cDs.Tables(0).Rows.Count <> 0 Then
                            .DataGridView1.DataSource = cDs.Tables(0)
                        End If
                        If .DataGridView1.RowCount = 0 Then
                            EndPrb()
                            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If

                        If Svr_sCAAT_Active = True Then
                            If Rb_Excel.Checked = True Then
                                'Export to excel
                                Load_to_Excel_Sheet()
                            ElseIf Rb_ResultForm.Checked = True Then
                                'Export to result form grid
                                .ShowDialog()
                                .Dispose()
                            End If
                        ElseIf Svr_sCAAT_Active = False Then
                            'Export to excel
                            Load_to_Excel_Sheet()
                            Concatenate()
                            Remove_Unwanted_Char()
                            RemoveLeading_Spaces()
                        End If
                    End With

                End Using

            ElseIf Rb_MultipleColumn.Checked = True Then
                'Filtering columns add  remarks in multiple column
                'AllColumn
                Dim Condition As New List(Of String)


                If Svr_sCAAT_Active = True Then
                    Condition = Getcondition_Single()
                    ColumnNames_Multiple = ""
                    SelectedCondition_Multiple = ""

                    For A As Integer = 0 To Condition.Count - 1
                        Dim sinColumnNames_Multiple As String = Nothing
                        Dim sinSelectedCondition_Multiple As String = Nothing

                        sinColumnNames_Multiple = Condition.Item(A)
                        sinSelectedCondition_Multiple = Condition_multiple.Item(A).ToString
                        sinColumnNames_Multiple = sinColumnNames_Multiple.Replace("[[", "[")
                        sinSelectedCondition_Multiple = sinSelectedCondition_Multiple.Replace("[[", "[")
                        sinColumnNames_Multiple = sinColumnNames_Multiple.Replace("[ [", "[")
                        sinSelectedCondition_Multiple = sinSelectedCondition_Multiple.Replace("[ [", "[")
                        ColumnNames_Multiple = ColumnNames_Multiple + sinColumnNames_Multiple
                        SelectedCondition_Multiple = SelectedCondition_Multiple + sinSelectedCondition_Multiple + " OR "
                    Next
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd(" ")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd("R")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd("O")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd(" ")


                    ColumnNames_Multiple = "CASE " + ColumnNames_Multiple + "ELSE ' ' " + "END As Remarks4Conditions"
                ElseIf Svr_sCAAT_Active = False Then

                    Condition = Getcondition_multiple()
                    ColumnNames_Multiple = ""
                    SelectedCondition_Multiple = ""
                    FldName = Condition.Count
                    If FldName = 0 Then
                        EndProgressBar()
                        MessageBox.Show("Please fill the select options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    For A As Integer = 0 To Condition.Count - 1
                        Dim sinColumnNames_Multiple As String = Nothing
                        Dim sinSelectedCondition_Multiple As String = Nothing

                        sinColumnNames_Multiple = Condition.Item(A)
                        sinSelectedCondition_Multiple = Condition_multiple.Item(A).ToString
                        sinColumnNames_Multiple = sinColumnNames_Multiple.Replace("[[", "[")
                        sinSelectedCondition_Multiple = sinSelectedCondition_Multiple.Replace("[[", "[")
                        sinColumnNames_Multiple = sinColumnNames_Multiple.Replace("[ [", "[")
                        sinSelectedCondition_Multiple = sinSelectedCondition_Multiple.Replace("[ [", "[")
                        ColumnNames_Multiple = ColumnNames_Multiple + sinColumnNames_Multiple + " as Remarks4Conditions" + CStr(A + 1) + ","
                        SelectedCondition_Multiple = SelectedCondition_Multiple + sinSelectedCondition_Multiple + " OR "
                    Next
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd(" ")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd("R")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd("O")
                    SelectedCondition_Multiple = SelectedCondition_Multiple.TrimEnd(" ")

                    ColumnNames_Multiple = ColumnNames_Multiple.TrimEnd(",")
                End If
                'Update template status if templete is upgraded
                Try

                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try

                Using Connection As New System.Data.OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                    Dim dt_print As New DataTable
                    Dim sql As String = Nothing
                    Dim Comm As New System.Data.OleDb.OleDbCommand
                    Dim da_print As New DataTable
                    da_print.Rows.Clear()
                    da_print.Columns.Clear()
                    sql = Nothing

                    Dim dadt As System.Data.OleDb.OleDbDataAdapter
                    Dim Columnname As String = Nothing
                    Try
                        For Cols As Integer = 0 To gCFAllFields.Count - 1
                            Columnname = Columnname + gCFAllFields(Cols).ToString + ","
                        Next
                        Columnname = Columnname.TrimEnd(",")
                    Catch ex As Exception
                    End Try

                    If Svr_sCAAT_Active = True Then
                        If Rb_All.Checked = True Then
                            sql = "SELECT " + Columnname + "," + ColumnNames_Multiple + " FROM [" + Svr_gReTblNo + "]"
                        ElseIf Rb_OnlyRemarks.Checked = True Then
                            sql = "SELECT " + Columnname + "," + ColumnNames_Multiple + " FROM [" + Svr_gReTblNo + "] " + "Where " + SelectedCondition_Multiple + ""
                        End If
                    ElseIf Svr_sCAAT_Active = False Then
                        If Rb_All.Checked = True Then
                            sql = "SELECT " + Columnname + "," + ColumnNames_Multiple + " FROM [" + tabname + "]"
                        ElseIf Rb_OnlyRemarks.Checked = True Then
                            sql = "SELECT " + Columnname + "," + ColumnNames_Multiple + " FROM [" + tabname + "] " + "Where " + SelectedCondition_Multiple + ""
                        End If
                        Comm = New System.Data.OleDb.OleDbCommand(sql, Connection)
                        dadt = New System.Data.OleDb.OleDbDataAdapter(Comm)
                        dadt.Fill(da_print)
                        Comm.Cancel()
                        dt_print.Merge(da_print)
                    End If

                    Dim Result_Form As New FrmNavigate
                    With Result_Form
                        cDs.Tables.Clear()
                        If Svr_sCAAT_Active = True Then
                            cDs = Svr_FillDataset(sql, CommandType.Text, Nothing)
                        ElseIf Svr_sCAAT_Active = False Then
                            cDs.Tables.Add(dt_print)
                        End If
                        If cDs.Tables(0).Rows.Count <> 0 Then
                            .DataGridView1.DataSource = cDs.Tables(0)
                        End If
                        If .DataGridView1.RowCount = 0 Then
                            EndPrb()
                            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If

                        If Rb_ResultForm.Checked = True Then
                            'Export to resultform
                            .ShowDialog()
                            .Dispose()
                        ElseIf Rb_Excel.Checked = True Then
                            'Export to excel
                            Load_to_Excel_Sheet()
                        End If
                    End With

                End Using


            End If


        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            EndProgressBar()
            Me.Close()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub

        End Try
        EndProgressBar()
        Me.Close()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub CboFilter1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboFilter1.SelectedIndexChanged
        Dim cntnme As String = sender.name
        Dim COmValue As String
        COmValue = sender.text
        If COmValue = "on sunday" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on monday" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on tuesday" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on wednesday" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on thursday" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on friday" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on saturday" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 1" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 2" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 3" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 4" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 5" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 6" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 7" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 8" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 9" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 10" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 11" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 12" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 13" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 14" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 15" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 16" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 17" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 18" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 19" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 20" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 21" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 22" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 23" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 24" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 25" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 26" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 27" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 28" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 29" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 30" Then
            CboValue1.Visible = False
        ElseIf COmValue = "on day 31" Then
            CboValue1.Visible = False

        ElseIf COmValue = "july" Then
            CboValue1.Visible = False
        ElseIf COmValue = "august" Then
            CboValue1.Visible = False
        ElseIf COmValue = "september" Then
            CboValue1.Visible = False
        ElseIf COmValue = "october" Then
            CboValue1.Visible = False
        ElseIf COmValue = "november" Then
            CboValue1.Visible = False
        ElseIf COmValue = "december" Then
            CboValue1.Visible = False
        ElseIf COmValue = "january" Then
            CboValue1.Visible = False
        ElseIf COmValue = "february" Then
            CboValue1.Visible = False
        ElseIf COmValue = "march" Then
            CboValue1.Visible = False
        ElseIf COmValue = "april" Then
            CboValue1.Visible = False
        ElseIf COmValue = "may" Then
            CboValue1.Visible = False
        ElseIf COmValue = "june" Then
            CboValue1.Visible = False

        ElseIf COmValue = "quarter 1" Then
            CboValue1.Visible = False
        ElseIf COmValue = "quarter 2" Then
            CboValue1.Visible = False
        ElseIf COmValue = "quarter 3" Then
            CboValue1.Visible = False
        ElseIf COmValue = "quarter 4" Then
            CboValue1.Visible = False

        ElseIf COmValue = "last year" Then
            CboValue1.Visible = False
        ElseIf COmValue = "this year" Then
            CboValue1.Visible = False
        ElseIf COmValue = "next year" Then
            CboValue1.Visible = False

        ElseIf COmValue = "last quarter" Then
            CboValue1.Visible = False
        ElseIf COmValue = "this quarter" Then
            CboValue1.Visible = False
        ElseIf COmValue = "next quarter" Then
            CboValue1.Visible = False
        ElseIf COmValue = "last month" Then
            CboValue1.Visible = False
        ElseIf COmValue = "this month" Then
            CboValue1.Visible = False
        ElseIf COmValue = "next month" Then
            CboValue1.Visible = False
        ElseIf COmValue = "last week" Then
            CboValue1.Visible = False
        ElseIf COmValue = "this week" Then
            CboValue1.Visible = False
        ElseIf COmValue = "next week" Then
            CboValue1.Visible = False
        ElseIf COmValue = "yesterday" Then
            CboValue1.Visible = False
        ElseIf COmValue = "today" Then
            CboValue1.Visible = False
        ElseIf COmValue = "tomorrow" Then
            CboValue1.Visible = False
        Else

            CboValue1.Visible = True
        End If

    End Sub

End Class
