Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports WINCER_PF.EncryptDecrypt_TripleDES
Imports System.Collections.ArrayList
Imports Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods


Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    Private Sub BaseAsPrimaryOption_Manual()
        Try
            If Rb_Manual.Checked Then
                Cond1 = Nothing
                Cond2 = Nothing
                Cond3 = Nothing
                Dim Ary_Cond As New ArrayList
                Dim i As Integer
                For i = 0 To CheckedListBox2.Items.Count - 1
                    If CheckedListBox2.GetItemChecked(i) Then
                        Ary_Cond.Add(CheckedListBox2.Items(i).ToString)
                    End If
                Next
                For i = 0 To Ary_Cond.Count - 1
                    Cond1 = Cond1 & Ary_Cond(i).ToString & ","
                Next
                Cond1 = Cond1.TrimEnd(",")
                Ary_gQryTotal2.Add(Cond1)
                Ary_TotCond.Add(Cond1)
                For i = 0 To Ary_Cond.Count - 1
                    Cond2 = Cond2 & "B.[Sec_Total_" & Ary_Cond(i) & "] as [Total_" & Ary_Cond(i).ToString & "],"
                    Cond3 = Cond3 & "0 as [Sec_Total_" & Ary_Cond(i).ToString & "],"
                Next
                Cond2 = Cond2.TrimEnd(",")
                Cond3 = Cond3.TrimEnd(",")

                Ary_TotalQry2.Add(Cond2)
                Ary_TotalQryZero.Add(Cond3)
            End If
        Catch ex As Exception

        End Try

        Try
            Dim gReSecFile As String = Nothing
            Dim gRePriFile As String = Nothing
            Dim Ary_CompPri As New ArrayList
            Dim Ary_CompSec As New ArrayList
            Dim Pri_Cnt As Integer = 0
            Dim Sec_Cnt As Integer = 0
            If Opt_Both.Checked Then
                Dim i As Integer
                For i = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(i) Then
                        Ary_CompPri.Add(CheckedListBox1.Items(i).ToString)
                        Pri_Cnt = Pri_Cnt + 1
                    End If
                Next
                If Pri_Cnt = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                For i = 0 To CheckedListBox2.Items.Count - 1
                    If CheckedListBox2.GetItemChecked(i) Then
                        Ary_CompSec.Add(CheckedListBox2.Items(i).ToString)
                        Sec_Cnt = Sec_Cnt + 1
                    End If
                Next
                If Sec_Cnt = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Pri_Cnt <> Sec_Cnt Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Selected numeric fields under Primary file and Secondary file are not the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            Try
                If OptAll.Checked And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                If gReActualcond <> Nothing Then
                    gReActualcond = gReActualcond.Replace("[", "")
                    gReActualcond = gReActualcond.Replace("]", "")
                    Dim j As Integer
                    For j = 0 To gCFAllFields.Count - 1
                        If gReActualcond.Contains(gCFAllFields(j)) Then
                            gReActualcond = gReActualcond.Replace(gCFAllFields(j), "A.[" + gCFAllFields(j) + "] ")
                        End If
                    Next

                    If LCase(gReActualcond).Contains("sc_no") Then
                        gReActualcond = gReActualcond.Replace("sc_no", "l.[sc_no]")
                    End If
                End If
            Catch ex As Exception

            End Try
            STartProgressBar()
            Try
                Dim gCreqry As String = Nothing
                Dim gAddDataqry As String = Nothing
                Dim gFirstCompFileName As String = Nothing
                Dim gSecCompFileName As String = Nothing
                Dim GroupyBy As String = CboGroupBy.SelectedItem.ToString

                Using ExcelConnection As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Dim strNewSQL2 As OleDbCommand = Nothing
                Dim Ole_dbAdpt1 As OleDbDataAdapter = Nothing
                Dim i As Integer
                Dim j As Integer
                ExcelConnection.Open()
                gCreqry = " A.[" & GroupyBy & "] as [" & GroupyBy & "], count(A.[" & GroupyBy & "]) as [Count_" & GroupyBy & "],"
                For i = 0 To Ary_CompPri.Count - 1
                    If CheckedListBox1.SelectedItem.ToString = CheckedListBox2.SelectedItem.ToString Then
                        gCreqry = gCreqry & "Sum(A.[" & Ary_CompPri(i) & "]) as [Total_" & Ary_CompPri(i).ToString & "],"
                    Else
                        gCreqry = gCreqry & "Sum(A.[" & Ary_CompPri(i) & "]) as [Total_" & Ary_CompPri(i).ToString & "],Sum(A.[" & Ary_CompSec(i) & "]) as [Total_" & Ary_CompSec(i).ToString & "],"
                    End If
                Next
                gCreqry = gCreqry.TrimEnd(",")
                If gReGroupBy = Nothing Then
                    gAddDataqry = "Select " & gCreqry & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & GroupyBy & "]"
                Else
                    gAddDataqry = "Select " & gCreqry & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & GroupyBy & "],[A].[" & gReGroupBy & "]"
                End If

                DropIfExists("Com_1")

                strNewSQL2 = New OleDbCommand(gAddDataqry, ExcelConnection)
                strNewSQL2.ExecuteNonQuery()
                strNewSQL2.Cancel()


                Count_Qry1 = Nothing
                Count_Qry2 = Nothing
                Count_Qry3 = Nothing
                Count_Qry4 = Nothing
                For i = 0 To cboSecondarySheet.CheckedItems.Count - 1
                    Count_Qry1 = Count_Qry1 & "[" & i + 2 & "].[Count_" & GroupyBy & "] as [Count_" & GroupyBy & "_" & i + 2 & "],"
                    Count_Qry2 = Count_Qry2 & "([Count_" & GroupyBy & "_" & i + 2 & "]-[Count_" & GroupyBy & "_" & i + 1 & "]) as [Diff_" & i + 2 & "_" & i + 1 & "],"
                    Count_Qry3 = Count_Qry3 & "[Com_" & i + 2 & "] as [" & i + 2 & "],"
                    Count_Qry4 = Count_Qry4 & "[" & i + 1 & "].[" & GroupyBy & "] = [" & i + 2 & "].[" & GroupyBy & "] And "
                    gSecCompFileName = Nothing
                    gSecCompFileName = " A.[" & GroupyBy & "] as [" & GroupyBy & "], count(A.[" & GroupyBy & "]) as [Count_" & GroupyBy & "],"
                    For j = 0 To Ary_CompSec.Count - 1
                        If CheckedListBox1.SelectedItem.ToString = CheckedListBox2.SelectedItem.ToString Then
                            gSecCompFileName = gSecCompFileName & "Sum(A.[" & Ary_gQryTotal2(i) & "]) as [Total_" & Ary_gQryTotal2(i).ToString & "],"
                        Else
                            gSecCompFileName = gSecCompFileName & "Sum(A.[" & Ary_gQryTotal2(i) & "]) as [Total_" & Ary_gQryTotal2(i).ToString & "],Sum(A.[" & Ary_CompPri(j).ToString & "]) as [Total_" & Ary_CompPri(j).ToString & "],"
                        End If
                    Next
                    gSecCompFileName = gSecCompFileName.TrimEnd(",")
                    If gReGroupBy = Nothing Then
                        gFirstCompFileName = "Select " & gSecCompFileName & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & i + 2 & "] from [" & ArryDynamicList(i + 1) & "$] A " & gReActualcond & " group by A.[" & GroupyBy & "]"
                    Else
                        gFirstCompFileName = "Select " & gSecCompFileName & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & i + 2 & "] from [" & ArryDynamicList(i + 1) & "$] A " & gReActualcond & " group by A.[" & GroupyBy & "],[A].[" & gReGroupBy & "]"
                    End If

                    DropIfExists("Com_" & i + 2 & "")

                    strNewSQL2 = New OleDbCommand(gFirstCompFileName, ExcelConnection)
                    strNewSQL2.ExecuteNonQuery()
                    strNewSQL2.Cancel()
                Next
                Count_Qry1 = Count_Qry1.TrimEnd(",")
                Count_Qry2 = Count_Qry2.TrimEnd(",")
                Count_Qry3 = Count_Qry3.TrimEnd(",")
                Count_Qry4 = Count_Qry4.TrimEnd(" ")
                Count_Qry4 = Count_Qry4.TrimEnd("d")
                Count_Qry4 = Count_Qry4.TrimEnd("n")
                Count_Qry4 = Count_Qry4.TrimEnd("A")
                Count_Qry4 = Count_Qry4.TrimEnd(" ")
                Dim CountTot_Qry3 As String = Nothing
                Dim CountTot_Qry4 As String = Nothing
                Dim CountTot_Qry As String = Nothing
                Dim CountTot_Aty As String = Nothing
                Dim CountTot_Zqty As String = Nothing
                Dim CountTot_Zaty As String = Nothing

                Try
                    For i = 0 To Ary_CompPri.Count - 1
                        CountTot_Qry = CountTot_Qry & "[1].[Total_" & Ary_CompPri(i) & "] as [Total_" & Ary_CompPri(i).ToString & "_1],"
                        CountTot_Zqty = CountTot_Zqty & "0 as [Total_" + Ary_CompPri(i).ToString + "_1],"

                    Next
                    If CountTot_Qry IsNot Nothing Then
                        CountTot_Qry = "," & CountTot_Qry
                        CountTot_Zqty = "," & CountTot_Zqty
                    End If

                    For i = 0 To cboSecondarySheet.CheckedItems.Count - 1
                        CountTot_Aty = CountTot_Aty & "[" & i + 2 & "].[Total_" & Ary_gQryTotal2(i) & "] as [Total_" & Ary_gQryTotal2(i).ToString & "_" & i + 2 & "],"
                        CountTot_Zaty = CountTot_Zaty & "0 as [Total_" + Ary_gQryTotal2(i).ToString + "_" + (i + 2).ToString + "],"
                    Next
                    CountTot_Aty = CountTot_Aty.TrimEnd(",")
                    CountTot_Zaty = CountTot_Zaty.TrimEnd(",")
                    Count_Qry5 = Nothing
                    Ary_CalcPercentage.Clear()
                    For i = 0 To Ary_TotCond.Count - 1
                        Count_Qry5 = Count_Qry5 & "([" & i + 2 & "].[Total_" & Ary_TotCond(i + 1) & "]-[" & i + 1 & "].[Total_" & Ary_TotCond(i) & "]) as [Diff_" & Ary_TotCond(i + 1) & "_" & Ary_TotCond(i) & "],"
                        Ary_CalcPercentage.Add("[Diff_" & Ary_TotCond(i + 1) & "_" & Ary_TotCond(i) & "]")
                    Next
                Catch ex As Exception

                End Try
                Count_Qry5 = Count_Qry5.TrimEnd(",")
                Dim gCheckDiffStatus1 As String = Nothing
                Dim gCheckDiffStatus2 As String = Nothing
                Dim gCheckDiffStatus3 As String = Nothing
                Try
                    For i = 0 To lstDifferenceFlds.Items.Count - 1
                        Dim FieldsForDiffer As String = lstDifferenceFlds.Items(i).ToString
                        FieldsForDiffer = FieldsForDiffer.Replace("--->", ",")
                        Dim FieldNamesAry() As String = FieldsForDiffer.Split(",")
                        Dim PriField As String = "A.[Total_" & FieldNamesAry(0).ToString & "]"
                        Dim SecField As String = "B.[Total_" & FieldNamesAry(1).ToString & "]"
                        gCheckDiffStatus1 = gCheckDiffStatus1 & "(" & SecField & "-" & PriField & ") as [Diff_Pri_Sec_" & FieldNamesAry(0).ToString & "], (" & SecField & "-" & PriField & ")/100.00 as [PercentageOfDiff_Pri_Sec_" & FieldNamesAry(0).ToString & "],"
                        gCheckDiffStatus2 = gCheckDiffStatus2 & "(" & PriField & "-0) as [Diff_Pri_Sec_" & FieldNamesAry(0).ToString & "], (" & PriField & "-0)/100.00 as [PercentageOfDiff_Pri_Sec_" & FieldNamesAry(0).ToString & "]"
                        gCheckDiffStatus3 = gCheckDiffStatus3 & "(" & SecField & "-0) as [Diff_Pri_Sec_" & FieldNamesAry(0).ToString & "], (" & SecField & "-0)/100.00 as [PercentageOfDiff_Pri_Sec_" & FieldNamesAry(0).ToString & "]"
                    Next
                    gCheckDiffStatus1 = gCheckDiffStatus1.TrimEnd(",")
                    gCheckDiffStatus2 = gCheckDiffStatus2.TrimEnd(",")
                    gCheckDiffStatus3 = gCheckDiffStatus3.TrimEnd(",")
                    If gCheckDiffStatus1 IsNot Nothing Then
                        gCheckDiffStatus1 = "," & gCheckDiffStatus1
                        gCheckDiffStatus2 = "," & gCheckDiffStatus2
                        gCheckDiffStatus3 = "," & gCheckDiffStatus3
                    End If
                    Chk_DiffStatus = gCheckDiffStatus1
                Catch ex As Exception

                End Try

                If gReGroupBy = Nothing Then
                    If Count_Qry5 = Nothing Then
                        gREQryStr = "Select [1].[" & GroupyBy & "] as [" & GroupyBy & "],[1].[Count_" & GroupyBy & "] as [Count_" & GroupyBy & "_1]," & Count_Qry1 & ", " & Count_Qry2 & " " & CountTot_Qry & " " & CountTot_Aty & " from [Com_1] as [1]," & Count_Qry3 & " where " & Count_Qry4 & ""
                    Else
                        gREQryStr = "Select [1].[" & GroupyBy & "] as [" & GroupyBy & "],[1].[Count_" & GroupyBy & "] as [Count_" & GroupyBy & "_1]," & Count_Qry1 & ", " & Count_Qry2 & " " & CountTot_Qry & " " & CountTot_Aty & "," & Count_Qry5 & " from [Com_1] as [1]," & Count_Qry3 & " where " & Count_Qry4 & ""
                    End If
                Else
                    If Count_Qry5 = Nothing Then
                        gREQryStr = "SELECT [1].[" & GroupyBy & "] as [" & GroupyBy & "],[1].[Count_" & GroupyBy & "] as [Count_" & GroupyBy & "_1]," & Count_Qry1 & ", " & Count_Qry2 & " " & CountTot_Qry & " " & CountTot_Aty & ",[1].[" & gReGroupBy & "] from [Com_1] as [1]," & Count_Qry3 & " where " & Count_Qry4 & ""
                    Else
                        gREQryStr = "SELECT [1].[" & GroupyBy & "] as [" & GroupyBy & "],[1].[Count_" & GroupyBy & "] as [Count_" & GroupyBy & "_1]," & Count_Qry1 & ", " & Count_Qry2 & " " & CountTot_Qry & " " & CountTot_Aty & "," & Count_Qry5 & ",[1].[" & gReGroupBy & "] from [Com_1] as [1]," & Count_Qry3 & " where " & Count_Qry4 & ""
                    End If
                End If

                gReFirstFld = Nothing
                gReFirstFld = "[" & GroupyBy & "]"
                gReSecFld = gRePriFile & "$"
                gReIncrVal = Nothing
                Try
                    For i = 0 To SecFileFldOrder.Count - 1
                        gReIncrVal = gReIncrVal & "[" & SecFileFldOrder(i).ToString & "],"
                    Next
                    gReIncrVal = gReIncrVal.TrimEnd(",")
                Catch ex As Exception

                End Try

                EmptyAuditLogVariables()
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = (setabname)
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld
                Try
                    GFName = "CompareMultipleFiles"
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Relate- Compare Files"
                        ALgReMinVal = gAddDataqry.Replace("'", "''")
                        ALgReMaxVal = gFirstCompFileName.Replace("'", "''")
                        gReintFld = gREQryStr.Replace("'", "''")
                        AddTo_TemplateLog(1)
                    Else
                        Dim frm As New FrmNavigate
                        STartProgressBar()
                        With frm
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    Load_to_EmptyExcelSheet()

                                Else
                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                            .DataGridView1.DoubleBuffered(True)
                        End With
                    End If
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch ex As Exception

        End Try
    End Sub
End Class
