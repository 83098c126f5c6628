' Summarizes the first worksheet and each checked secondary worksheet by a chosen key field, then
' compares each summary with the one before it. Control runs through four stages: checking the
' chosen numeric fields, building a shared WHERE filter, running SELECT ... INTO statements that
' create tables Com_1, Com_2 and so on in an Access database, and assembling a UNION ALL
' comparison query in gREQryStr for the results loaders. The outcome reaches other methods only
' through shared members such as gReActualcond, gREQryStr, Count_Qry1 to Count_Qry5,
' Ary_CalcPercentage, Chk_DiffStatus and the audit-log values. Option Compare Text makes the = and
' <> string tests here case-insensitive, but not String.Contains or Replace.
Option Compare Text

Imports PRISAREX_PF.ModuleListing
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Security.Principal
Imports System.Data.Common
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports eCAAT
Imports PRISAREX_PF
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exits early with a message when the checked fields are missing or unequal in number. The
    ''' outer Try has an empty Catch, so a failure outside the inner handlers ends the method
    ''' without any message.
    ''' </summary>
    Private Sub SequencialOption()
        Try

            ' Str_DestinFile keeps the Com_1 statement. StrTblName_2 keeps the statement for the
            ' last secondary sheet only, and both are copied into the template log at the end.
            Dim Str_SecSheetName, Str_MergeAll, Str_DestinFile, StrTblName_1, StrTblName_2 As String
            Dim Ary_PrimarySheet As New ArrayList
            Dim Ary_SecondarySheet As New ArrayList
            Dim PrimaryNumCount As Int32 = 0
            Dim SecondaryNumCount As Int32 = 0

            ' When Opt_Both is not checked, no fields are collected, so both lists stay empty and
            ' later loops add no Sum columns.
            If Opt_Both.Checked = True Then
                For counter = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(counter) Then
                        Ary_PrimarySheet.Add(CheckedListBox1.Items(counter).ToString)
                        PrimaryNumCount = PrimaryNumCount + 1
                    End If
                Next

                ' Tab_Main is switched to its first page so the user lands on the list that needs
                ' a selection.
                If PrimaryNumCount = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                For counter = 0 To CheckedListBox2.Items.Count - 1
                    If CheckedListBox2.GetItemChecked(counter) Then
                        Ary_SecondarySheet.Add(CheckedListBox2.Items(counter).ToString)
                        SecondaryNumCount = SecondaryNumCount + 1
                    End If
                Next

                If SecondaryNumCount = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The counts must match because every later loop pairs fields by position: the
                ' Ctr-th primary field goes with the Ctr-th secondary field.
                If Not PrimaryNumCount = SecondaryNumCount Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Selected numeric fields under Primary file and Secondary file are not the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' Picks one of four filter forms. With OptRange and From 10, To 20, the result is "
            ' WHERE  sc_no BETWEEN 10 AND 20", using the typed text as it stands. If neither
            ' option is checked, both globals keep their values from an earlier run. Any error in
            ' this block is ignored.
            Try
                If OptAll.Checked = True And Trim(txtCondition.Text) = "" Then
                    ' gReCondtoDisp is the text shown to the user, and gReActualcond is the clause
                    ' appended to every SELECT ... INTO below.
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing

                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> "" Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)

                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = "" Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> "" Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                End If

                ' Brackets are stripped, and each known field name found in the clause is
                ' rewritten as A.[name] so it points to the alias A used in the summary queries.
                ' For example, " WHERE [Amount] > 5" becomes " WHERE A.[Amount]  > 5".
                If Not gReActualcond = Nothing Then
                    gReActualcond = gReActualcond.Replace("[", "")
                    gReActualcond = gReActualcond.Replace("]", "")

                    Dim FldNames As New List(Of String)
                    For cnt = 0 To gCFAllFields.Count - 1

                        ' Contains is ordinal and case-sensitive, so a name typed in a different
                        ' case is not wrapped. Regex.Escape makes any regex symbols in a field
                        ' name match literally.
                        If gReActualcond.Contains(gCFAllFields(cnt)) Then
                            FldNames.Add(System.Text.RegularExpressions.Regex.Escape(gCFAllFields(cnt).ToString))
                        End If
                    Next
                    ' Longer names are tried first and all names are replaced in one pass, so a
                    ' name that is part of a longer name does not split it.
                    If FldNames.Count > 0 Then
                        FldNames.Sort(Function(x, y) y.Length.CompareTo(x.Length))
                        gReActualcond = System.Text.RegularExpressions.Regex.Replace(gReActualcond, String.Join("|", FldNames), Function(m) "A.[" + m.Value + "] ")
                    End If

                    ' The LCase test finds sc_no in any case, but Replace is case-sensitive, so
                    ' only the lower-case form is rewritten.
                    If LCase(gReActualcond).Contains("sc_no") Then
                        gReActualcond = gReActualcond.Replace("sc_no", "A.[sc_no]")
                    End If
                End If
            Catch ex1 As Exception

            End Try

            ' The progress bar starts here and is started again before the results stage.
            STartProgressBar()

            Dim OleCon As OleDb.OleDbConnection = Nothing
            Try
                Str_MergeAll = Nothing
                Str_DestinFile = Nothing

                ' The key field for grouping. If nothing is selected, this throws, and the Catch
                ' near the end shows the message.
                Dim Str_PrimaryFld As String = CboGroupBy.SelectedItem.ToString()

                ' HDR=YES makes the first row of each sheet supply the column names used in
                ' brackets below. The workbook path comes from s.
                OleCon = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Dim oCmd As OleDb.OleDbCommand = Nothing
                Dim oAdapt As OleDb.OleDbDataAdapter = Nothing
                OleCon.Open()


                ' Each summary row holds the key, its row count and one Sum per chosen field. With
                ' key CustID and field Amount in both lists, the result is " A.[CustID] as
                ' [CustID], count(A.[CustID]) as [Count_CustID],Sum(A.[Amount]) as
                ' [Total_Amount]".
                Str_MergeAll = " A.[" & Str_PrimaryFld & "] as [" & Str_PrimaryFld & "], count(A.[" & Str_PrimaryFld & "]) as [Count_" & Str_PrimaryFld & "],"

                For Ctr As Int32 = 0 To Ary_PrimarySheet.Count - 1
                    ' When the fields at this position in both lists have the same name, only the
                    ' primary sum is added. Otherwise the primary and secondary sums are added as a pair.
                    If Ary_PrimarySheet(Ctr).ToString = Ary_SecondarySheet(Ctr).ToString Then
                        Str_MergeAll = Str_MergeAll & "Sum(A.[" & Ary_PrimarySheet(Ctr) & "]) as [Total_" & Ary_PrimarySheet(Ctr).ToString & "],"
                    Else
                        Str_MergeAll = Str_MergeAll & "Sum(A.[" & Ary_PrimarySheet(Ctr) & "]) as [Total_" & Ary_PrimarySheet(Ctr).ToString & "],Sum(A.[" & Ary_SecondarySheet(Ctr) & "]) as [Total_" & Ary_SecondarySheet(Ctr).ToString & "],"
                    End If
                Next

                ' Removes the trailing comma left by the loop.
                Str_MergeAll = Str_MergeAll.TrimEnd(",")

                ' When gReGroupBy is set, it becomes a second output and grouping column next to
                ' the key.
                If gReGroupBy = Nothing Then
                    ' The sheet is read as [name$]. Because the same gReActualcond is appended to
                    ' every sheet's statement, all summaries use the same filter.
                    Str_DestinFile = "Select " & Str_MergeAll & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & Str_PrimaryFld & "]"
                Else
                    Str_DestinFile = "Select " & Str_MergeAll & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & Str_PrimaryFld & "],[A].[" & gReGroupBy & "]"
                End If

                ' SELECT ... INTO fails if the target table already exists, so the old Com_1 is
                ' dropped first.
                DropIfExists("Com_1")
                oCmd = New OleDb.OleDbCommand(Str_DestinFile, OleCon)
                oCmd.ExecuteNonQuery() : oCmd.Cancel()

                ' The Count_Qry strings are shared and built by appending, so they are reset at
                ' the start of each run.
                Count_Qry1 = Nothing
                Count_Qry2 = Nothing
                Count_Qry3 = Nothing
                Count_Qry4 = Nothing

                ' One pass per checked secondary sheet: sheet ArryDynamicList(Fld + 1) goes into
                ' table Com_(Fld + 2). With two checked sheets, this creates Com_2 and Com_3, and
                ' the count differences are named Diff_2_1 and Diff_3_2.
                For Fld As Int32 = 0 To cboSecondarySheet.CheckedItems.Count - 1
                    Count_Qry1 = Count_Qry1 & "[" & Fld + 2 & "].[Count_" & Str_PrimaryFld & "] as [Count_" & Str_PrimaryFld & "_" & Fld + 2 & "],"
                    Count_Qry2 = Count_Qry2 & "([Count_" & Str_PrimaryFld & "_" & Fld + 2 & "]-[Count_" & Str_PrimaryFld & "_" & (Fld + 1) & "]) as [Diff_" & (Fld + 2) & "_" & (Fld + 1) & "],"
                    Count_Qry3 = Count_Qry3 & "[Com_" & Fld + 2 & "] as [" & Fld + 2 & "],"
                    ' Chains join conditions between neighbouring tables, such as "[1].[K] =
                    ' [2].[K] And [2].[K] = [3].[K] And ", before the final trim.
                    Count_Qry4 = Count_Qry4 & "[" & Fld + 1 & "].[" & Str_PrimaryFld & "] = [" & Fld + 2 & "].[" & Str_PrimaryFld & "] And "
                    StrTblName_1 = Nothing

                    ' Mirrors the primary layout, but when the names differ it sums the secondary
                    ' field first and then the primary field. Both columns must therefore exist in
                    ' each secondary sheet.
                    StrTblName_1 = " A.[" & Str_PrimaryFld & "] as [" & Str_PrimaryFld & "], count(A.[" & Str_PrimaryFld & "]) as [Count_" & Str_PrimaryFld & "],"

                    For Ctr As Int32 = 0 To Ary_SecondarySheet.Count - 1
                        If Ary_PrimarySheet(Ctr).ToString = Ary_SecondarySheet(Ctr).ToString Then
                            StrTblName_1 = StrTblName_1 & "Sum(A.[" & Ary_SecondarySheet(Ctr) & "]) as [Total_" & Ary_SecondarySheet(Ctr).ToString & "],"
                        Else
                            StrTblName_1 = StrTblName_1 & "Sum(A.[" & Ary_SecondarySheet(Ctr) & "]) as [Total_" & Ary_SecondarySheet(Ctr).ToString & "],Sum(A.[" & Ary_PrimarySheet(Ctr) & "]) as [Total_" & Ary_PrimarySheet(Ctr).ToString & "],"
                        End If
                    Next

                    StrTblName_1 = StrTblName_1.TrimEnd(",")

                    If gReGroupBy = Nothing Then
                        ' Uses the same filter and grouping options as Com_1, so the tables line
                        ' up column for column.
                        StrTblName_2 = "Select " & StrTblName_1 & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & (Fld + 2) & "] from [" & ArryDynamicList(Fld + 1) & "$] A " & gReActualcond & " group by A.[" & Str_PrimaryFld & "]"
                    Else
                        StrTblName_2 = "Select " & StrTblName_1 & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & (Fld + 2) & "] from [" & ArryDynamicList(Fld + 1) & "$] A " & gReActualcond & " group by A.[" & Str_PrimaryFld & "],[A].[" & gReGroupBy & "]"
                    End If

                    DropIfExists("Com_" & Fld + 2 & "")
                    oCmd = New OleDb.OleDbCommand(StrTblName_2, OleCon)
                    oCmd.ExecuteNonQuery() : oCmd.Cancel()

                Next

                Count_Qry1 = Count_Qry1.TrimEnd(",")
                Count_Qry2 = Count_Qry2.TrimEnd(",")
                Count_Qry3 = Count_Qry3.TrimEnd(",")
                ' The chain of TrimEnd calls strips the final " And ": space, d, n, A, then space.
                ' This turns "[1].[K] = [2].[K] And " into "[1].[K] = [2].[K]".
                Count_Qry4 = Count_Qry4.TrimEnd(" ").TrimEnd("d").TrimEnd("n").TrimEnd("A").TrimEnd(" ")

                Dim Str_ColName As String = Nothing
                Dim Str_ColValue As String = Nothing
                Dim Str_ColName1 As String = Nothing
                Dim Str_ColValue1 As String = Nothing
                Dim StrCalculate As String = Nothing

                Try
                    ' The names and zeros are joined with commas. With one field Amount this
                    ' gives [Total_Amount] and 0.
                    For Fld As Int32 = 0 To Ary_PrimarySheet.Count - 1
                        Str_ColName = Str_ColName & "[Total_" & Ary_PrimarySheet(Fld) & "],"
                        Str_ColValue = Str_ColValue & "0,"
                    Next

                    ' Guards the trim, since the string stays Nothing when no primary field was
                    ' collected.
                    If Str_ColName IsNot Nothing Then
                        Str_ColName = Str_ColName.TrimEnd(",")
                        Str_ColValue = Str_ColValue.TrimEnd(",")
                    End If

                    Count_Qry5 = Nothing

                    ' Ary_CalcPercentage is a shared list refilled with one Diff column name per
                    ' secondary field.
                    Ary_CalcPercentage.Clear()

                    For Fld As Int32 = 0 To Ary_SecondarySheet.Count - 1
                        Str_ColName1 = Str_ColName1 & "[Total_" & Ary_SecondarySheet(Fld) & "],"
                        Str_ColValue1 = Str_ColValue1 & "0,"
                        ' The table numbers here follow the field position. With fields Amount and
                        ' Qty, this gives ([2].[Total_Amount]-[1].[Total_Amount]) as
                        ' [Diff_2_1_Amount] and ([3].[Total_Qty]-[2].[Total_Qty]) as
                        ' [Diff_3_2_Qty].
                        Count_Qry5 = Count_Qry5 & "([" & Fld + 2 & "].[Total_" & Ary_SecondarySheet(Fld) & "]-[" & Fld + 1 & "].[Total_" & Ary_SecondarySheet(Fld) & "]) as [Diff_" & (Fld + 2) & "_" & (Fld + 1) & "_" & Ary_SecondarySheet(Fld) & "],"
                        Ary_CalcPercentage.Add("[Diff_" & (Fld + 2) & "_" & (Fld + 1) & "_" & Ary_SecondarySheet(Fld) & "]")
                    Next

                    ' With no secondary fields, these strings are Nothing and TrimEnd throws. The
                    ' empty Catch then leaves Count_Qry5 as Nothing.
                    Str_ColName1 = Str_ColName1.TrimEnd(",")
                    Str_ColValue1 = Str_ColValue1.TrimEnd(",")
                    Count_Qry5 = Count_Qry5.TrimEnd(",")

                Catch ex As Exception

                End Try

                Dim ColumnStr_1 As String = Nothing
                Dim ColumnStr_2 As String = Nothing
                Dim ColumnStr_3 As String = Nothing

                Try
                    ' Each item has the form "primary--->secondary". For "Amount--->Amt",
                    ' ColumnStr_1 gets (B.[Total_Amt]-A.[Total_Amount]) as [Diff_Pri_Sec_Amount]
                    ' plus the same value divided by 100.00. An item without the separator throws,
                    ' and the strings keep whatever was built so far.
                    For Ctr As Int32 = 0 To lstDifferenceFlds.Items.Count - 1
                        Dim strToParse As String = lstDifferenceFlds.Items(Ctr).ToString
                        Dim strArray() As String = strToParse.Split(New String() {"--->"}, StringSplitOptions.None)

                        Dim Str_PrimaryTotalfld As String = "A.[Total_" & strArray(0).ToString() & "]"
                        Dim Str_Secndryfld As String = "B.[Total_" & strArray(1).ToString() & "]"

                        ColumnStr_1 = ColumnStr_1 & "(" & Str_Secndryfld & "-" & Str_PrimaryTotalfld & ") as [Diff_Pri_Sec_" & strArray(0).ToString() & "], (" & Str_Secndryfld & "-" & Str_PrimaryTotalfld & ")/100.00 as [PercentageOfDiff_Pri_Sec_" & strArray(0).ToString() & "],"
                        ' ColumnStr_2 serves rows found only in the earlier table and ColumnStr_3
                        ' rows found only in the later one. They reuse the same aliases so the
                        ' UNION ALL branches line up.
                        ColumnStr_2 = ColumnStr_2 & "(" & Str_PrimaryTotalfld & "-0) as [Diff_Pri_Sec_" & strArray(0).ToString() & "], (" & Str_PrimaryTotalfld & "-0)/100.00 as [PercentageOfDiff_Pri_Sec_" & strArray(0).ToString() & "],"
                        ColumnStr_3 = ColumnStr_3 & "(" & Str_Secndryfld & "-0) as [Diff_Pri_Sec_" & strArray(0).ToString() & "], (" & Str_Secndryfld & "-0)/100.00 as [PercentageOfDiff_Pri_Sec_" & strArray(0).ToString() & "],"
                    Next

                    ColumnStr_1 = ColumnStr_1.TrimEnd(",")
                    ColumnStr_2 = ColumnStr_2.TrimEnd(",")
                    ColumnStr_3 = ColumnStr_3.TrimEnd(",")

                    ' The leading comma is added only when at least one pair exists, so the text
                    ' can follow a column list directly.
                    If ColumnStr_1 IsNot Nothing Then
                        ColumnStr_1 = "," & ColumnStr_1
                        ColumnStr_2 = "," & ColumnStr_2
                        ColumnStr_3 = "," & ColumnStr_3
                    End If

                    ' Chk_DiffStatus receives the matched-row columns, or Nothing when
                    ' lstDifferenceFlds is empty.
                    Chk_DiffStatus = ColumnStr_1
                Catch ex As Exception

                End Try

                ' The comparison query is rebuilt from scratch on every run.
                gREQryStr = Nothing

                If gReGroupBy = Nothing Then

                    For Fld As Int32 = 0 To cboSecondarySheet.CheckedItems.Count - 1
                        ' For each neighbouring pair of tables, this builds three branches joined
                        ' by UNION ALL: keys in both tables, keys only in the earlier table (later
                        ' count and totals as 0), and keys only in the later table (earlier values
                        ' as 0). Difference_Count is earlier minus later in the first branch and
                        ' the present count in the other two. Comment tags the pair, for example
                        ' 'Comp_1_2'. Each pass ends with " Union All ", which is trimmed later.
                        gREQryStr = gREQryStr & "SELECT [" & Fld + 1 & "].[" & Str_PrimaryFld & "] as [" & Str_PrimaryFld & "],[" & Fld + 1 & "].[Count_" & Str_PrimaryFld & "] as [Count_" & Str_PrimaryFld & "_" & Fld + 1 & "],[" & Fld + 2 & "].[Count_" & Str_PrimaryFld & "] as [Count_" & Str_PrimaryFld & "_" & Fld + 2 & "], ([Count_" & Str_PrimaryFld & "_" & Fld + 1 & "]-[Count_" & Str_PrimaryFld & "_" & Fld + 2 & "]) as [Difference_Count], " & "[" & Fld + 1 & "]." & Str_ColName & " as [Total_" & Ary_PrimarySheet(0).ToString & "_" & Fld + 1 & "], [" & Fld + 2 & "]." & Str_ColName1 & " as [Total_" & Ary_SecondarySheet(0).ToString & "_" & Fld + 2 & "]" & ColumnStr_1 & ",'Comp_" & Fld + 1 & "_" & Fld + 2 & "' As Comment from [Com_" & Fld + 1 & "] as [" & Fld + 1 & "],[Com_" & Fld + 2 & "] as [" & Fld + 2 & "] where [" & Fld + 1 & "].[" & Str_PrimaryFld & "]=[" & Fld + 2 & "].[" & Str_PrimaryFld & "] " & " Union All " & "SELECT [" & Fld + 1 & "].[" & Str_PrimaryFld & "] as [" & Str_PrimaryFld & "],[" & Fld + 1 & "].[Count_" & Str_PrimaryFld & "] as [Count_" & Str_PrimaryFld & "_" & Fld + 1 & "],0 as [Count_" & Str_PrimaryFld & "_" & Fld + 2 & "], ([Count_" & Str_PrimaryFld & "_" & Fld + 1 & "]-[Count_" & Str_PrimaryFld & "_" & Fld + 2 & "]) as [Difference_Count], " & "[" & Fld + 1 & "]." & Str_ColName & " as [Total_" & Ary_PrimarySheet(0).ToString & "_" & Fld + 1 & "], " & Str_ColValue1 & " as [Total_" & Ary_SecondarySheet(0).ToString & "_" & Fld + 2 & "]" & ColumnStr_2 & ",'Comp_" & Fld + 1 & "_" & Fld + 2 & "' As Comment from [Com_" & Fld + 1 & "] as [" & Fld + 1 & "] WHERE NOT EXISTS (Select [" & Str_PrimaryFld & "] from [Com_" & Fld + 2 & "] as [" & Fld + 2 & "] where [" & Fld + 1 & "].[" & Str_PrimaryFld & "]=[" & Fld + 2 & "].[" & Str_PrimaryFld & "])" & " Union All " & "SELECT [" & Fld + 2 & "].[" & Str_PrimaryFld & "] as [" & Str_PrimaryFld & "],0 as [Count_" & Str_PrimaryFld & "_" & Fld + 1 & "],[" & Fld + 2 & "].[Count_" & Str_PrimaryFld & "] as [Count_" & Str_PrimaryFld & "_" & Fld + 2 & "], ([Count_" & Str_PrimaryFld & "_" & Fld + 2 & "]-[Count_" & Str_PrimaryFld & "_" & Fld + 1 & "]) as [Difference_Count], " & Str_ColValue & "  as [Total_" & Ary_PrimarySheet(0).ToString & "_" & Fld + 1 & "], [" & Fld + 2 & "]." & Str_ColName1 & " as [Total_" & Ary_SecondarySheet(0).ToString & "_" & Fld + 2 & "]" & ColumnStr_3 & ",'Comp_" & Fld + 1 & "_" & Fld + 2 & "' As Comment from [Com_" & Fld + 2 & "] as [" & Fld + 2 & "] WHERE NOT EXISTS (Select [" & Str_PrimaryFld & "] from [Com_" & Fld + 1 & "] as [" & Fld + 1 & "] where [" & Fld + 1 & "].[" & Str_PrimaryFld & "]=[" & Fld + 2 & "].[" & Str_PrimaryFld & "])" & " Union All "
                    Next

                Else
                    For Fld As Int32 = 0 To cboSecondarySheet.CheckedItems.Count - 1
                        ' Same three branches as above, plus the gReGroupBy column taken from
                        ' whichever table supplies the row.
                        gREQryStr = gREQryStr & "SELECT [" & Fld + 1 & "].[" & Str_PrimaryFld & "] as [" & Str_PrimaryFld & "],[" & Fld + 1 & "].[Count_" & Str_PrimaryFld & "] as [Count_" & Str_PrimaryFld & "_" & Fld + 1 & "],[" & Fld + 2 & "].[Count_" & Str_PrimaryFld & "] as [Count_" & Str_PrimaryFld & "_" & Fld + 2 & "], ([Count_" & Str_PrimaryFld & "_" & Fld + 1 & "]-[Count_" & Str_PrimaryFld & "_" & Fld + 2 & "]) as [Difference_Count], " & "[" & Fld + 1 & "]." & Str_ColName & " as [Total_" & Ary_PrimarySheet(0).ToString & "_" & Fld + 1 & "], [" & Fld + 2 & "]." & Str_ColName1 & " as [Total_" & Ary_SecondarySheet(0).ToString & "_" & Fld + 2 & "]" & ColumnStr_1 & ",[" & Fld + 1 & "].[" & gReGroupBy & "],'Comp_" & Fld + 1 & "_" & Fld + 2 & "' As Comment from [Com_" & Fld + 1 & "] as [" & Fld + 1 & "],[Com_" & Fld + 2 & "] as [" & Fld + 2 & "] where [" & Fld + 1 & "].[" & Str_PrimaryFld & "]=[" & Fld + 2 & "].[" & Str_PrimaryFld & "] " & " Union All " & "SELECT [" & Fld + 1 & "].[" & Str_PrimaryFld & "] as [" & Str_PrimaryFld & "],[" & Fld + 1 & "].[Count_" & Str_PrimaryFld & "] as [Count_" & Str_PrimaryFld & "_" & Fld + 1 & "],0 as [Count_" & Str_PrimaryFld & "_" & Fld + 2 & "], ([Count_" & Str_PrimaryFld & "_" & Fld + 1 & "]-[Count_" & Str_PrimaryFld & "_" & Fld + 2 & "]) as [Difference_Count], " & "[" & Fld + 1 & "]." & Str_ColName & " as [Total_" & Ary_PrimarySheet(0).ToString & "_" & Fld + 1 & "], " & Str_ColValue1 & " as [Total_" & Ary_SecondarySheet(0).ToString & "_" & Fld + 2 & "]" & ColumnStr_2 & ",[" & Fld + 1 & "].[" & gReGroupBy & "],'Comp_" & Fld + 1 & "_" & Fld + 2 & "' As Comment from [Com_" & Fld + 1 & "] as [" & Fld + 1 & "] WHERE NOT EXISTS (Select [" & Str_PrimaryFld & "] from [Com_" & Fld + 2 & "] as [" & Fld + 2 & "] where [" & Fld + 1 & "].[" & Str_PrimaryFld & "]=[" & Fld + 2 & "].[" & Str_PrimaryFld & "])" & " Union All " & "SELECT [" & Fld + 2 & "].[" & Str_PrimaryFld & "] as [" & Str_PrimaryFld & "],0 as [Count_" & Str_PrimaryFld & "_" & Fld + 1 & "],[" & Fld + 2 & "].[Count_" & Str_PrimaryFld & "] as [Count_" & Str_PrimaryFld & "_" & Fld + 2 & "], ([Count_" & Str_PrimaryFld & "_" & Fld + 2 & "]-[Count_" & Str_PrimaryFld & "_" & Fld + 1 & "]) as [Difference_Count], " & Str_ColValue & "  as [Total_" & Ary_PrimarySheet(0).ToString & "_" & Fld + 1 & "], [" & Fld + 2 & "]." & Str_ColName1 & " as [Total_" & Ary_SecondarySheet(0).ToString & "_" & Fld + 2 & "]" & ColumnStr_3 & ",[" & Fld + 2 & "].[" & gReGroupBy & "],'Comp_" & Fld + 1 & "_" & Fld + 2 & "' As Comment from [Com_" & Fld + 2 & "] as [" & Fld + 2 & "] WHERE NOT EXISTS (Select [" & Str_PrimaryFld & "] from [Com_" & Fld + 1 & "] as [" & Fld + 1 & "] where [" & Fld + 1 & "].[" & Str_PrimaryFld & "]=[" & Fld + 2 & "].[" & Str_PrimaryFld & "])" & " Union All "
                    Next
                End If

                Try
                    ' The member Qry is placed in front of the built text.
                    gREQryStr = Qry & gREQryStr
                Catch ex1 As Exception

                End Try
                ' Strips the final " Union All " one character group at a time. TrimEnd("l")
                ' removes both l's at once, so the second call does nothing. For example,
                ' "...[2].[K]) Union All " ends as "...[2].[K])".
                gREQryStr = gREQryStr.TrimEnd(" ").TrimEnd("l").TrimEnd("l").TrimEnd("A").TrimEnd(" ").TrimEnd("n").TrimEnd("o").TrimEnd("i").TrimEnd("n").TrimEnd("U").TrimEnd(" ")

                gReFirstFld = Nothing
                ' gReFirstFld holds the bracketed key, and gReSecFld holds the second sheet name
                ' with the $ suffix used for Excel sheets.
                gReFirstFld = "[" & Str_PrimaryFld & "]"
                Str_SecSheetName = ArryDynamicList(1).ToString
                gReSecFld = Str_SecSheetName & "$"
                gReIncrVal = Nothing

                Try
                    ' gReIncrVal becomes a bracketed, comma-separated list of SecFileFldOrder.
                    ' When that list is empty, TrimEnd throws on Nothing, and the value stays
                    ' Nothing.
                    For cnt As Int32 = 0 To SecFileFldOrder.Count - 1
                        gReIncrVal = gReIncrVal & "[" & SecFileFldOrder(cnt).ToString & "],"
                    Next
                    gReIncrVal = gReIncrVal.TrimEnd(",")
                Catch ex As Exception

                End Try

                ' Copies the current globals into the audit-log values. ALgRechkFunc and
                ' ALgRetypofFunc receive GFName before it is set to "CompareMultipleFiles" below,
                ' so they hold its earlier value.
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
                    ' In template mode, the generated SQL is stored with single quotes doubled and
                    ' logged through AddTo_TemplateLog(1), and the method returns without showing
                    ' results. The Finally block still disposes the connection.
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Relate- Compare Files"
                        ALgReMinVal = Str_DestinFile.Replace("'", "''")
                        ALgReMaxVal = StrTblName_2.Replace("'", "''")
                        gReintFld = gREQryStr.Replace("'", "''")
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If
                    ' frm4 is used in the With block only for DataGridView1.
                    Dim frm4 As New FrmNavigate
                    STartProgressBar()
                    With frm4
                        ' If this returns False, PRISAREX_Err_Msg is shown and nothing is written
                        ' to the audit log. An empty result goes to the empty-sheet loader instead
                        ' of the normal workbook loader.
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                Call Load_to_EmptyExcelSheet()
                            Else
                                Call Load_to_Excel_Sheet()
                            End If
                        Else
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                        ' Logs the row count of cDs.Tables(0), including zero after the
                        ' empty-sheet loader.
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        .DataGridView1.DoubleBuffered(True)
                    End With
                Catch ex1 As Exception
                    ' A failure while loading results stops the progress bar before the message is
                    ' shown.
                    EndProgressBar()
                    MessageBox.Show(ex1.Message(), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

            Catch ex As Exception
                MessageBox.Show(ex.Message(), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                ' Runs on every exit path, including both Exit Sub statements inside this Try, so
                ' the workbook connection is always released.
                If OleCon IsNot Nothing Then OleCon.Dispose()
            End Try

        Catch ex As Exception

        End Try
    End Sub

End Class
