Option Compare Text

Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    Private Sub BaseAsPrimaryOption()
        Try
           
            ' Constructs the DIFFERENCE query -Select flds
            Dim qry3 As String
            Dim QryTotFld1 As String
            Dim QryTotFld2 As String
            Dim qry4 As String
            Dim TotalFlds As Integer = 0
            Dim SecTotalFlds As Integer = 0
            Dim Ary_Pri_FileTotalFlds As New ArrayList
            Dim Ary_Sec_FileTotalFlds As New ArrayList
            If Opt_Both.Checked = True Then
                ' Finding Totals as Selected from Checkedlbxlevel of field list  
                For item As Integer = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(item) = True Then
                        Ary_Pri_FileTotalFlds.Add(CheckedListBox1.Items.Item(item).ToString)
                        TotalFlds = TotalFlds + 1
                    End If
                Next
                If TotalFlds = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                For item As Integer = 0 To CheckedListBox2.Items.Count - 1
                    If CheckedListBox2.GetItemChecked(item) = True Then
                        Ary_Sec_FileTotalFlds.Add(CheckedListBox2.Items.Item(item).ToString)
                        SecTotalFlds = SecTotalFlds + 1
                    End If
                Next
                If SecTotalFlds = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If TotalFlds <> SecTotalFlds Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Selected numeric fields under Primary file and Secondary file are not the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
            End If

            ' Selects records based on Condtion 
            Try
                ' All records selected 
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    ' Condition typed 
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    ' Range  
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    'range + condition 
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                If gReActualcond <> Nothing Then
                    gReActualcond = gReActualcond.Replace("[", "")
                    gReActualcond = gReActualcond.Replace("]", "")
                    Dim fldNames As New List(Of String)
                    For cnt As Integer = 0 To gCFAllFields.Count - 1
                        If gReActualcond.Contains(gCFAllFields(cnt)) Then
                            fldNames.Add(System.Text.RegularExpressions.Regex.Escape(gCFAllFields(cnt)))
                        End If
                    Next
                    If fldNames.Count > 0 Then
                        fldNames.Sort(Function(x, y) y.Length.CompareTo(x.Length))
                        gReActualcond = System.Text.RegularExpressions.Regex.Replace(gReActualcond, "(?<!\w)(" & String.Join("|", fldNames) & ")(?!\w)(?=(?:[^']*'[^']*')*[^']*$)", "A.[$1] ")
                    End If
                    If LCase(gReActualcond).Contains("sc_no") = True Then
                        gReActualcond = gReActualcond.Replace("sc_no", "A.[sc_no]")
                    End If
                End If
            Catch ex As Exception

            End Try
            STartProgressBar()
            Dim Cn1 As OleDbConnection = Nothing
            Try
                Dim f1ff1 As String
                Dim fn1 As String
                Dim Fn2 As String
                Dim F1Son As String
                Dim rFirstfld As String
                Dim Sonfls As String


                Dim Cmd As OleDbCommand
                Dim da As OleDbDataAdapter
                rFirstfld = CboGroupBy.SelectedItem.ToString
                ' 1st data fetch from primary file


                Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Cn1.Open()

                Sonfls = " A.[" & rFirstfld & "] as [" & rFirstfld & "], count(A.[" & rFirstfld & "]) as [Count_" & rFirstfld & "],"
                For ii As Integer = 0 To Ary_Pri_FileTotalFlds.Count - 1
                    If Ary_Pri_FileTotalFlds(ii).ToString = Ary_Sec_FileTotalFlds(ii).ToString Then
                        Sonfls = Sonfls & "Sum(A.[" & Ary_Pri_FileTotalFlds(ii) & "]) as [Total_" & Ary_Pri_FileTotalFlds(ii).ToString & "],"
                    Else
                        Sonfls = Sonfls & "Sum(A.[" & Ary_Pri_FileTotalFlds(ii) & "]) as [Total_" & Ary_Pri_FileTotalFlds(ii).ToString & "],Sum(A.[" & Ary_Sec_FileTotalFlds(ii) & "]) as [Total_" & Ary_Sec_FileTotalFlds(ii).ToString & "],"
                    End If
                Next
                Sonfls = Sonfls.TrimEnd(",")

                If gReGroupBy = Nothing Then
                    fn1 = "Select " & Sonfls & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & rFirstfld & "]"
                Else
                    fn1 = "Select " & Sonfls & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & rFirstfld & "],[A].[" & gReGroupBy & "]"
                End If
                DropIfExists("Com_1")

                Cmd = New OleDbCommand(fn1, Cn1)
                Cmd.ExecuteNonQuery()
                Cmd.Cancel()

                ' 2nd data and so on
                Count_Qry1 = Nothing
                Count_Qry2 = Nothing
                Count_Qry3 = Nothing
                Count_Qry4 = Nothing
                For cntr1 As Integer = 0 To cboSecondarySheet.CheckedItems.Count - 1
                    Count_Qry1 = Count_Qry1 & "[" & cntr1 + 2 & "].[Count_" & rFirstfld & "] as [Count_" & rFirstfld & "_" & cntr1 + 2 & "],"
                    Count_Qry2 = Count_Qry2 & "([Count_" & rFirstfld & "_" & cntr1 + 2 & "]-[Count_" & rFirstfld & "_" & cntr1 + 1 & "]) as [Diff_" & cntr1 + 2 & "_" & cntr1 + 1 & "],"
                    Count_Qry3 = Count_Qry3 & "[Com_" & cntr1 + 2 & "] as [" & cntr1 + 2 & "],"
                    Count_Qry4 = Count_Qry4 & "[" & cntr1 + 1 & "].[" & rFirstfld & "] = [" & cntr1 + 2 & "].[" & rFirstfld & "] And "
                    F1Son = Nothing
                    F1Son = " A.[" & rFirstfld & "] as [" & rFirstfld & "], count(A.[" & rFirstfld & "]) as [Count_" & rFirstfld & "],"
                    For ij As Integer = 0 To Ary_Sec_FileTotalFlds.Count - 1
                        If Ary_Pri_FileTotalFlds(ij).ToString = Ary_Sec_FileTotalFlds(ij).ToString Then
                            F1Son = F1Son & "Sum(A.[" & Ary_Sec_FileTotalFlds(ij) & "]) as [Total_" & Ary_Sec_FileTotalFlds(ij).ToString & "],"
                        Else
                            F1Son = F1Son & "Sum(A.[" & Ary_Sec_FileTotalFlds(ij) & "]) as [Total_" & Ary_Sec_FileTotalFlds(ij).ToString & "],Sum(A.[" & Ary_Pri_FileTotalFlds(ij) & "]) as [Total_" & Ary_Pri_FileTotalFlds(ij).ToString & "],"
                        End If
                    Next
                    F1Son = F1Son.TrimEnd(",")

                    If gReGroupBy = Nothing Then
                        Fn2 = "Select " & F1Son & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & cntr1 + 2 & "] from [" & ArryDynamicList(cntr1 + 1) & "$] A " & gReActualcond & " group by A.[" & rFirstfld & "]"
                    Else
                        Fn2 = "Select " & F1Son & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & cntr1 + 2 & "] from [" & ArryDynamicList(cntr1 + 1) & "$] A " & gReActualcond & " group by A.[" & rFirstfld & "],[A].[" & gReGroupBy & "]"
                    End If
                    DropIfExists("Com_" & cntr1 + 2 & "")
                    Cmd = New OleDbCommand(Fn2, Cn1)
                    Cmd.ExecuteNonQuery()
                    Cmd.Cancel()
                Next
                Count_Qry1 = Count_Qry1.TrimEnd(",")
                Count_Qry2 = Count_Qry2.TrimEnd(",")
                Count_Qry3 = Count_Qry3.TrimEnd(",")
                Count_Qry4 = Count_Qry4.TrimEnd(" ")
                Count_Qry4 = Count_Qry4.TrimEnd("d")
                Count_Qry4 = Count_Qry4.TrimEnd("n")
                Count_Qry4 = Count_Qry4.TrimEnd("A")
                Count_Qry4 = Count_Qry4.TrimEnd(" ")
                ' total flds
                QryTotFld1 = Nothing
                qry3 = Nothing
                QryTotFld2 = Nothing
                qry4 = Nothing
                f1ff1 = Nothing
                Try
                    For ja As Integer = 0 To Ary_Pri_FileTotalFlds.Count - 1
                        QryTotFld1 = QryTotFld1 & "[1].[Total_" & Ary_Pri_FileTotalFlds(ja) & "] as [Total_" & Ary_Pri_FileTotalFlds(ja).ToString & "_1],"
                        qry4 = qry4 & "0 as [Total_" & Ary_Pri_FileTotalFlds(ja).ToString & "_1],"
                    Next
                    If QryTotFld1 IsNot Nothing Then
                        QryTotFld1 = "," & QryTotFld1
                        qry4 = "," & qry4
                    End If
                    Count_Qry5 = Nothing
                    Ary_CalcPercentage.Clear()
                    For a1 As Integer = 0 To Ary_Sec_FileTotalFlds.Count - 1
                        f1ff1 = f1ff1 & "[Total_" & Ary_Sec_FileTotalFlds(a1) & "],"
                        QryTotFld2 = QryTotFld2 & "0,"
                        Count_Qry5 = Count_Qry5 & "([" & a1 + 2 & "].[Total_" & Ary_Sec_FileTotalFlds(a1) & "]-[" & a1 + 1 & "].[Total_" & Ary_Sec_FileTotalFlds(a1) & "]) as [Diff_" & a1 + 2 & "_" & a1 + 1 & "_" & Ary_Sec_FileTotalFlds(a1) & "],"
                        Ary_CalcPercentage.Add("[Diff_" & a1 + 2 & "_" & a1 + 1 & "_" & Ary_Sec_FileTotalFlds(a1) & "]")
                    Next
                    f1ff1 = f1ff1.TrimEnd(",")
                    QryTotFld2 = QryTotFld2.TrimEnd(",")
                    Count_Qry5 = Count_Qry5.TrimEnd(",")

                Catch ab1 As Exception


                End Try
                ' Difference Query select fields
                Dim DifferenceQry As String
                Dim DifferenceCondQry As String
                Dim DifferenceQry_ByOne As String
                DifferenceQry = Nothing
                DifferenceCondQry = Nothing
                DifferenceQry_ByOne = Nothing
                Try
                    For ja As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                        Dim Datapath As String = lstDifferenceFlds.Items.Item(ja).ToString
                        Dim sArr As String() = Datapath.Split(New String() {"--->"}, StringSplitOptions.None)
                        Dim sW1 As String = "[1].[Total_" & sArr(0).ToString & "]"
                        Dim sW2 As String = "[#].[Total_" & sArr(1).ToString & "]"
                        DifferenceQry = DifferenceQry & "(" & sW2 & "-" & sW1 & ") as [Diff_Pri_Sec_" & sArr(0).ToString & "], (" & sW2 & "-" & sW1 & ")/100.00 as [PercentageOfDiff_Pri_Sec_" & sArr(0).ToString & "],"
                        DifferenceQry_ByOne = DifferenceQry_ByOne & "(" & sW1 & "-0) as [Diff_Pri_Sec_" & sArr(0).ToString & "], (" & sW1 & "-0)/100.00 as [PercentageOfDiff_Pri_Sec_" & sArr(0).ToString & "],"
                        DifferenceCondQry = DifferenceCondQry & "(" & sW2 & "-0) as [Diff_Pri_Sec_" & sArr(0).ToString & "], (" & sW2 & "-0)/100.00 as [PercentageOfDiff_Pri_Sec_" & sArr(0).ToString & "],"
                    Next
                    DifferenceQry = DifferenceQry.TrimEnd(",")
                    DifferenceQry_ByOne = DifferenceQry_ByOne.TrimEnd(",")
                    DifferenceCondQry = DifferenceCondQry.TrimEnd(",")
                    If DifferenceQry IsNot Nothing Then
                        DifferenceQry = "," & DifferenceQry
                        DifferenceQry_ByOne = "," & DifferenceQry_ByOne
                        DifferenceCondQry = "," & DifferenceCondQry
                    End If

                    Chk_DiffStatus = DifferenceQry

                Catch EX1 As Exception

                End Try

              
                ' constructs the join condition

                gREQryStr = Nothing
                If gReGroupBy = Nothing Then
                    For join_cond As Integer = 0 To cboSecondarySheet.CheckedItems.Count - 1
                        gREQryStr = gREQryStr & "SELECT [1].[" & rFirstfld & "] as [" & rFirstfld & "],[1].[Count_" & rFirstfld & "] as [Count_" & rFirstfld & "_1],[" & join_cond + 2 & "].[Count_" & rFirstfld & "] as [Count_" & rFirstfld & "_" & join_cond + 2 & "], ([Count_" & rFirstfld & "_1]-[Count_" & rFirstfld & "_" & join_cond + 2 & "]) as [Difference_Count] " & QryTotFld1 & " " & BuildSecTotals(Ary_Sec_FileTotalFlds, join_cond + 2, False) & DifferenceQry & ",'Comp_1_" & join_cond + 2 & "' As Comment from [Com_1] as [1],[Com_" & join_cond + 2 & "] as [" & join_cond + 2 & "] where [1].[" & rFirstfld & "]=[" & join_cond + 2 & "].[" & rFirstfld & "]  Union All" & _
                        " SELECT [1].[" & rFirstfld & "] as [" & rFirstfld & "],[1].[Count_" & rFirstfld & "] as [Count_" & rFirstfld & "_1],0 as [Count_" & rFirstfld & "_" & join_cond + 2 & "], ([Count_" & rFirstfld & "_1]-[Count_" & rFirstfld & "_" & join_cond + 2 & "]) as [Difference_Count]   " & QryTotFld1 & " " & BuildSecTotals(Ary_Sec_FileTotalFlds, join_cond + 2, True) & DifferenceQry_ByOne & ",'Comp_1_" & join_cond + 2 & "' As Comment from [Com_1] as [1] WHERE NOT EXISTS (Select [" & rFirstfld & "] from [Com_" & join_cond + 2 & "] as [" & join_cond + 2 & "] where [1].[" & rFirstfld & "]=[" & join_cond + 2 & "].[" & rFirstfld & "]) Union All" & _
                        " SELECT [" & join_cond + 2 & "].[" & rFirstfld & "] as [" & rFirstfld & "],0 as [Count_" & rFirstfld & "_1],[" & join_cond + 2 & "].[Count_" & rFirstfld & "] as [Count_" & rFirstfld & "_" & join_cond + 2 & "], ([Count_" & rFirstfld & "_" & join_cond + 2 & "]-[Count_" & rFirstfld & "_1]) as [Difference_Count] " & qry4 & " " & BuildSecTotals(Ary_Sec_FileTotalFlds, join_cond + 2, False) & DifferenceCondQry & ",'Comp_1_" & join_cond + 2 & "' As Comment from [Com_" & join_cond + 2 & "] as [" & join_cond + 2 & "] WHERE NOT EXISTS (Select [" & rFirstfld & "] from [Com_1] as [1] where [1].[" & rFirstfld & "]=[" & join_cond + 2 & "].[" & rFirstfld & "]) Union All "
                        gREQryStr = gREQryStr.Replace("[#]", "[" & join_cond + 2 & "]")
                    Next
                Else
                    For join_cond As Integer = 0 To cboSecondarySheet.CheckedItems.Count - 1
                        gREQryStr = gREQryStr & "SELECT [1].[" & rFirstfld & "] as [" & rFirstfld & "],[1].[Count_" & rFirstfld & "] as [Count_" & rFirstfld & "_1],[" & join_cond + 2 & "].[Count_" & rFirstfld & "] as [Count_" & rFirstfld & "_" & join_cond + 2 & "], ([Count_" & rFirstfld & "_1]-[Count_" & rFirstfld & "_" & join_cond + 2 & "]) as [Difference_Count] " & QryTotFld1 & " " & BuildSecTotals(Ary_Sec_FileTotalFlds, join_cond + 2, False) & DifferenceQry & ",[1].[" & gReGroupBy & "],'Comp_1_" & join_cond + 2 & "' As Comment from [Com_1] as [1],[Com_" & join_cond + 2 & "] as [" & join_cond + 2 & "] where [1].[" & rFirstfld & "]=[" & join_cond + 2 & "].[" & rFirstfld & "]  Union All" & _
                        " SELECT [1].[" & rFirstfld & "] as [" & rFirstfld & "],[1].[Count_" & rFirstfld & "] as [Count_" & rFirstfld & "_1],0 as [Count_" & rFirstfld & "_" & join_cond + 2 & "], ([Count_" & rFirstfld & "_1]-[Count_" & rFirstfld & "_" & join_cond + 2 & "]) as [Difference_Count]   " & QryTotFld1 & " " & BuildSecTotals(Ary_Sec_FileTotalFlds, join_cond + 2, True) & DifferenceQry_ByOne & ",[1].[" & gReGroupBy & "],'Comp_1_" & join_cond + 2 & "' As Comment from [Com_1] as [1] WHERE NOT EXISTS (Select [" & rFirstfld & "] from [Com_" & join_cond + 2 & "] as [" & join_cond + 2 & "] where [1].[" & rFirstfld & "]=[" & join_cond + 2 & "].[" & rFirstfld & "]) Union All" & _
                        " SELECT [" & join_cond + 2 & "].[" & rFirstfld & "] as [" & rFirstfld & "],0 as [Count_" & rFirstfld & "_1],[" & join_cond + 2 & "].[Count_" & rFirstfld & "] as [Count_" & rFirstfld & "_" & join_cond + 2 & "], ([Count_" & rFirstfld & "_" & join_cond + 2 & "]-[Count_" & rFirstfld & "_1]) as [Difference_Count] " & qry4 & " " & BuildSecTotals(Ary_Sec_FileTotalFlds, join_cond + 2, False) & DifferenceCondQry & ",[" & join_cond + 2 & "].[" & gReGroupBy & "],'Comp_1_" & join_cond + 2 & "' As Comment from [Com_" & join_cond + 2 & "] as [" & join_cond + 2 & "] WHERE NOT EXISTS (Select [" & rFirstfld & "] from [Com_1] as [1] where [1].[" & rFirstfld & "]=[" & join_cond + 2 & "].[" & rFirstfld & "]) Union All "
                        gREQryStr = gREQryStr.Replace("[#]", "[" & join_cond + 2 & "]")
                    Next

                End If
               
                ' complete query formation
                Try
                    gREQryStr = Qry & gREQryStr

                Catch err As Exception

                End Try

                gREQryStr = gREQryStr.TrimEnd(" ")
                gREQryStr = gREQryStr.TrimEnd("l")
                gREQryStr = gREQryStr.TrimEnd("l")
                gREQryStr = gREQryStr.TrimEnd("A")
                gREQryStr = gREQryStr.TrimEnd(" ")
                gREQryStr = gREQryStr.TrimEnd("n")
                gREQryStr = gREQryStr.TrimEnd("o")
                gREQryStr = gREQryStr.TrimEnd("i")
                gREQryStr = gREQryStr.TrimEnd("n")
                gREQryStr = gREQryStr.TrimEnd("U")
                gREQryStr = gREQryStr.TrimEnd(" ")
                '   Query Formation completed to get the Classification data

                gReFirstFld = Nothing
                gReFirstFld = "[" & rFirstfld & "]"
                qry3 = ArryDynamicList(1).ToString
                gReSecFld = qry3 & "$"
                gReIncrVal = Nothing
                Try
                    For i As Integer = 0 To SecFileFldOrder.Count - 1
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
                ALgRePeriodType = setabname
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld
                Try
                    GFName = "CompareMultipleFiles"
                    ' ***ELIMINATION CRITERIA*****
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Relate- Compare Files"
                        ALgReMinVal = fn1.Replace("'", "''")
                        ALgReMaxVal = Fn2.Replace("'", "''")
                        gReintFld = gREQryStr.Replace("'", "''")
                        AddTo_TemplateLog(1)
                    Else
                        '********** SHOWING RESULTS AT GRID  *********
                        Dim frmResults As New FrmNavigate

                        Dim NewFrmRslts As FrmNavigate


                        STartProgressBar()
                        NewFrmRslts = frmResults
                        ' fill the data
                       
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

                        frmResults.DataGridView1.DoubleBuffered(True)
                        NewFrmRslts = Nothing
                    End If

                Catch ex1 As Exception
                    EndProgressBar()
                    MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

            Catch EX As Exception
                MessageBox.Show(EX.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Finally
                If Cn1 IsNot Nothing Then Cn1.Dispose()
            End Try

        Catch E As Exception

        End Try
    End Sub

    Private Function BuildSecTotals(ByVal flds As ArrayList, ByVal tbl As Integer, ByVal zero As Boolean) As String
        Dim res As String = ""
        For Each fld As Object In flds
            res = res & If(zero, "0", "[" & tbl & "].[Total_" & fld.ToString & "]") & " as [Total_" & fld.ToString & "_" & tbl & "],"
        Next
        Return res.TrimEnd(","c)
    End Function
End Class
