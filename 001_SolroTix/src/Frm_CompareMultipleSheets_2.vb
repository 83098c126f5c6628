' Compares one worksheet against several others by a key column. Option Compare Text makes = and
' <> on strings in this file ignore letter case. AllCombinationOption checks the chosen numeric
' fields and turns the user's condition into a WHERE clause whose fields carry the alias A. It
' then runs one SELECT INTO per sheet over an OLE DB connection, grouping by the key into tables
' Com_1, Com_2 and onward. Next it builds one long Union All query comparing pairs of those
' tables, which QualifyDiffCols finishes, and stores it with audit values in shared fields before
' the template log or the result loading runs.
Option Compare Text

Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole comparison in one pass and reports failures in message boxes rather than
    ''' throwing. The steps must run in this order, because the union query refers to the Count_ and
    ''' Total_ columns that the SELECT INTO steps create. The validation exits near the top leave
    ''' every shared query field as it was.
    ''' </summary>
    Private Sub AllCombinationOption()
        Try
            Dim SecSheetName As String
            ' Names of the numeric fields checked for the primary file. Position j pairs with
            ' position j of ArySecondaryNumtoCalc in every Sum and difference column built later.
            Dim AryPrimaryNumtoCalc As New ArrayList
            Dim ArySecondaryNumtoCalc As New ArrayList
            Dim PrimaryNumericCnt, SecondaryNumericCnt As Integer

            PrimaryNumericCnt = 0
            SecondaryNumericCnt = 0
            ' Field lists are collected and checked only when Opt_Both is checked. Otherwise both
            ' lists stay empty and the per-sheet queries get no Sum columns.
            If Opt_Both.Checked = True Then
                ' Checked items are taken in list order, so the nth checked primary field pairs
                ' with the nth checked secondary field whatever their names.
                For j As Integer = 0 To (CheckedListBox1.Items.Count - 1)
                    If CheckedListBox1.GetItemChecked(j) = True Then
                        AryPrimaryNumtoCalc.Add(CheckedListBox1.Items.Item(j).ToString)
                        PrimaryNumericCnt = PrimaryNumericCnt + 1
                    End If
                Next
                ' An empty primary selection stops here, before the secondary list is read.
                If PrimaryNumericCnt = 0 Then
                    ' Brings the first tab forward before the message, and exits before any query
                    ' runs or any shared field changes.
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                For j As Integer = 0 To (CheckedListBox2.Items.Count - 1)
                    If CheckedListBox2.GetItemChecked(j) = True Then
                        ArySecondaryNumtoCalc.Add(CheckedListBox2.Items.Item(j).ToString)
                        SecondaryNumericCnt = SecondaryNumericCnt + 1
                    End If
                Next
                If SecondaryNumericCnt = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Equal counts are required because later loops index both lists by the same
                ' position. With 2 primary fields and 1 secondary field,
                ' ArySecondaryNumtoCalc.Item(1) would not exist.
                If PrimaryNumericCnt <> SecondaryNumericCnt Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Selected numeric fields under Primary file and Secondary file are not the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Try
                ' Four cases set the shown condition and the WHERE clause. Example: OptRange with
                ' an empty condition, From 10 and To 20 gives ' WHERE  sc_no BETWEEN 10 AND 20'
                ' and an empty gReCondtoDisp. A blank box tests equal to vbNullString because VB
                ' treats Nothing and "" as equal. With neither option checked, both globals keep
                ' their earlier values.
                If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    ' The user's text is used as typed after WHERE. Its field names get their
                    ' alias further down.
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    ' txtFrom and txtTo are inserted as typed, so they must already be valid SQL
                    ' operands such as plain numbers.
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                ' Only a non-empty clause is rewritten. Removing the brackets leaves field names
                ' bare, so the regex below adds exactly one pair of brackets with the A alias.
                If gReActualcond <> vbNullString Then
                    gReActualcond = gReActualcond.Replace("[", "")
                    gReActualcond = gReActualcond.Replace("]", "")
                    Dim fldNames As New List(Of String)
                    ' Keeps only the field names that occur somewhere in the clause. Each is
                    ' escaped so that characters such as dots or parentheses in a name match
                    ' literally in the alternation.
                    For c As Integer = 0 To gCFAllFields.Count - 1
                        If gReActualcond.Contains(gCFAllFields(c)) Then
                            fldNames.Add(System.Text.RegularExpressions.Regex.Escape(gCFAllFields(c)))
                        End If
                    Next
                    If fldNames.Count > 0 Then
                        ' Sorts longest first because regex alternation takes the first branch
                        ' that fits. With fields Amount and Amount Due, 'Amount Due > 5' would
                        ' otherwise match Amount alone, since the following space passes (?!\w),
                        ' and leave ' Due' without the alias.
                        fldNames.Sort(Function(x, y) y.Length.CompareTo(x.Length))
                        ' The \w lookarounds stop a match inside a longer word. The last lookahead
                        ' requires an even number of single quotes after the match, so names
                        ' inside quoted literals are skipped. Example: ' WHERE Region = 'Region''
                        ' becomes ' WHERE A.[Region]  = 'Region''. The trailing space in the
                        ' replacement only adds whitespace.
                        gReActualcond = System.Text.RegularExpressions.Regex.Replace(gReActualcond, "(?<!\w)(" & String.Join("|", fldNames) & ")(?!\w)(?=(?:[^']*'[^']*')*[^']*$)", "A.[$1] ")
                    End If

                    ' The range column sc_no gets the A alias here, because the range cases above
                    ' add it as bare text.
                    If LCase(gReActualcond).Contains("sc_no") Then
                        gReActualcond = gReActualcond.Replace("sc_no", "A.[sc_no]")
                    End If

                End If
            Catch ex As Exception

            End Try
            ' The progress bar starts only after validation, so the early exits above never leave
            ' it running.
            STartProgressBar()
            Try
                Dim prmQry As String = vbNullString
                Dim ReSqlstr As String = vbNullString
                Dim SecQry As String = vbNullString
                Dim pQry As String = vbNullString
                ' PrimarySheet holds the column chosen in CboGroupBy, not a sheet name. Every
                ' per-sheet query groups and counts by it, and every union branch joins on it. If
                ' nothing is selected, ToString fails and the outer Catch shows the error.
                Dim PrimarySheet As String = CboGroupBy.SelectedItem.ToString

                ' HDR=YES makes the provider read the first row of each sheet as column names,
                ' which lets the queries use [field] names. The Using block closes the connection
                ' on every exit from it, including the Exit Sub further down.
                Using itms1 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Dim Mycmd As System.Data.OleDb.OleDbCommand = Nothing
                Dim objda As System.Data.OleDb.OleDbDataAdapter = Nothing
                itms1.Open()

                ' Select list for the primary aggregate table: the key, its row count and one Sum
                ' per field pair. Example with key Cust and pair Amt/Value: 'A.[Cust] as [Cust],
                ' count(A.[Cust]) as [Count_Cust],Sum(A.[Amt]) as [Total_Amt],Sum(A.[Value]) as
                ' [Total_Value]'.
                ReSqlstr = " A.[" + PrimarySheet + "] as [" + PrimarySheet + "], count(A.[" + PrimarySheet + "]) as [Count_" + PrimarySheet + "],"
                For j As Integer = 0 To (AryPrimaryNumtoCalc.Count - 1)
                    ' When the paired names match, ignoring case, one Sum is enough. Otherwise
                    ' both fields are summed, so the table has a Total_ column for either name.
                    If (AryPrimaryNumtoCalc.Item(j).ToString = ArySecondaryNumtoCalc.Item(j).ToString) Then
                        ReSqlstr = ReSqlstr & "Sum(A.[" & AryPrimaryNumtoCalc.Item(j) & "]) as [Total_" & AryPrimaryNumtoCalc.Item(j).ToString & "],"
                    Else
                        ReSqlstr = ReSqlstr & "Sum(A.[" & AryPrimaryNumtoCalc.Item(j) & "]) as [Total_" & AryPrimaryNumtoCalc.Item(j).ToString & "],Sum(A.[" & ArySecondaryNumtoCalc.Item(j) & "]) as [Total_" & ArySecondaryNumtoCalc.Item(j).ToString & "],"
                    End If
                Next
                ' Removes the comma left by the last fragment. TrimEnd touches only trailing
                ' commas, so the commas between columns stay.
                ReSqlstr = ReSqlstr.TrimEnd(",")
                ' Without gReGroupBy the table holds one row per key. With it, the table holds one
                ' row per key and group value.
                If gReGroupBy = vbNullString Then
                    ' SELECT ... INTO with a [;database=...] prefix makes the provider create
                    ' table Com_1 in the named Access database from the grouped rows of the first
                    ' sheet. The $ suffix addresses a whole worksheet, and the alias A matches the
                    ' aliases added to gReActualcond.
                    prmQry = "Select " & ReSqlstr & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1" & "] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & PrimarySheet & "]"
                Else
                    ' The grouping column goes into both the select list and GROUP BY, as every
                    ' non-aggregated column must.
                    prmQry = "Select " & ReSqlstr & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1" & "] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & PrimarySheet & "],[A].[" & gReGroupBy & "]"
                End If

                ' SELECT INTO fails if the target table already exists, so a Com_1 left from an
                ' earlier run is dropped first.
                DropIfExists("Com_1")
                Mycmd = New OleDbCommand(prmQry, itms1)
                Mycmd.ExecuteNonQuery()
                Mycmd.Cancel()


                ' Count_Qry1 to Count_Qry4 are shared fragments rebuilt from scratch on each run.
                ' Each loop pass adds the piece that links table j+1 with table j+2.
                Count_Qry1 = Nothing
                Count_Qry2 = Nothing
                Count_Qry3 = Nothing
                Count_Qry4 = Nothing
                ' One pass per checked secondary sheet: pass j reads sheet ArryDynamicList(j + 1)
                ' into Com_(j+2). With three checked sheets the tables are Com_2, Com_3 and Com_4,
                ' next to Com_1. So ArryDynamicList needs at least one more entry than the checked
                ' count.
                For j As Integer = 0 To (cboSecondarySheet.CheckedItems.Count - 1)
                    ' Example for j = 0 and key Cust: Count_Qry1 gains '[2].[Count_Cust] as
                    ' [Count_Cust_2],', Count_Qry2 gains '([Count_Cust_2]-[Count_Cust_1]) as
                    ' [Diff_2_1],', Count_Qry3 gains '[Com_2] as [2],' and Count_Qry4 gains
                    ' '[1].[Cust] = [2].[Cust] And '.
                    Count_Qry1 = Count_Qry1 & "[" & (j + 2) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 2) & "],"
                    Count_Qry2 = Count_Qry2 & "([Count_" & PrimarySheet & "_" & (j + 2) & "]-[Count_" & PrimarySheet & "_" & (j + 1) & "]) as [Diff_" & (j + 2) & "_" & (j + 1) & "],"
                    Count_Qry3 = Count_Qry3 & "[Com_" & (j + 2) & "] as [" & (j + 2) & "],"
                    Count_Qry4 = Count_Qry4 & "[" & (j + 1) & "].[" & PrimarySheet & "] = [" & (j + 2) & "].[" & PrimarySheet & "] And "

                    pQry = Nothing
                    ' Same shape as the primary select list, but each pair puts the secondary Sum
                    ' first. When the names differ, the secondary table also has Total_ columns
                    ' for both names.
                    pQry = " A.[" + PrimarySheet + "] as [" + PrimarySheet + "], count(A.[" + PrimarySheet + "]) as [Count_" + PrimarySheet + "],"
                    For i As Integer = 0 To (ArySecondaryNumtoCalc.Count - 1)
                        If (AryPrimaryNumtoCalc.Item(i).ToString = ArySecondaryNumtoCalc.Item(i).ToString) Then
                            pQry = pQry & "Sum(A.[" & ArySecondaryNumtoCalc.Item(i) & "]) as [Total_" & ArySecondaryNumtoCalc.Item(i).ToString & "],"
                        Else
                            pQry = pQry & "Sum(A.[" & ArySecondaryNumtoCalc.Item(i) & "]) as [Total_" & ArySecondaryNumtoCalc.Item(i).ToString & "],Sum(A.[" & AryPrimaryNumtoCalc.Item(i) & "]) as [Total_" & AryPrimaryNumtoCalc.Item(i).ToString & "],"
                        End If
                    Next
                    pQry = pQry.TrimEnd(",")
                    If gReGroupBy = vbNullString Then
                        ' Each secondary table is filtered by the same gReActualcond as Com_1, so
                        ' every field in the condition must exist on every compared sheet.
                        SecQry = "Select " & pQry & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & (j + 2) & "] from [" & ArryDynamicList(j + 1) & "$] A " & gReActualcond & " group by A.[" & PrimarySheet & "]"
                    Else
                        SecQry = "Select " & pQry & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & (j + 2) & "] from [" & ArryDynamicList(j + 1) & "$] A " & gReActualcond & " group by A.[" & PrimarySheet & "],[A].[" & gReGroupBy & "]"
                    End If

                    ' Drops the old Com_(j+2) before recreating it. SecQry is overwritten on each
                    ' pass, so after the loop it holds only the last sheet's query.
                    DropIfExists("Com_" & (j + 2))
                    Mycmd = New OleDbCommand(SecQry, itms1)
                    Mycmd.ExecuteNonQuery()
                    Mycmd.Cancel()
                Next

                Count_Qry1 = Count_Qry1.TrimEnd(",")
                Count_Qry2 = Count_Qry2.TrimEnd(",")
                Count_Qry3 = Count_Qry3.TrimEnd(",")
                ' Removes the trailing ' And ' from Count_Qry4 one character at a time: space, d,
                ' n, A, then the space before them. Example: '[1].[Cust] = [2].[Cust] And '
                ' becomes '[1].[Cust] = [2].[Cust]'. The closing bracket stops the trimming.
                Count_Qry4 = Count_Qry4.TrimEnd(" ")
                Count_Qry4 = Count_Qry4.TrimEnd("d")
                Count_Qry4 = Count_Qry4.TrimEnd("n")
                Count_Qry4 = Count_Qry4.TrimEnd("A")
                Count_Qry4 = Count_Qry4.TrimEnd(" ")
                Dim SumPrimaryfld As String
                Dim sumsecondaryfld As String
                Dim Tot_Prim As String
                Dim Tot_refSec As String

                SumPrimaryfld = Nothing
                sumsecondaryfld = Nothing
                Tot_Prim = Nothing
                Tot_refSec = Nothing
                Try
                    ' Builds the list of primary Total_ columns and an equally long list of
                    ' literal zeros. The zeros replace the primary totals in union branches where
                    ' a key exists only in the right-hand table. Example with Amt and Tax:
                    ' '[Total_Amt],[Total_Tax]' and '0,0'.
                    For i As Integer = 0 To (AryPrimaryNumtoCalc.Count - 1)
                        ' Primary Field
                        SumPrimaryfld = SumPrimaryfld & "[Total_" & AryPrimaryNumtoCalc.Item(i) & "],"
                        Tot_Prim = Tot_Prim & "0" & ","
                    Next
                    ' With no primary fields both strings stay Nothing and add nothing when
                    ' concatenated later.
                    If (SumPrimaryfld Is Nothing) = False Then
                        SumPrimaryfld = SumPrimaryfld.TrimEnd(",")
                        Tot_Prim = Tot_Prim.TrimEnd(",")
                    End If


                    ' Secondary Field
                    Count_Qry5 = Nothing
                    ' Cleared first so that names from an earlier run do not carry over.
                    Ary_CalcPercentage.Clear()
                    ' For each secondary field i, Count_Qry5 subtracts alias [i+1] from alias
                    ' [i+2] for that field's total, and Ary_CalcPercentage keeps the bracketed
                    ' result name. Example for i = 0 and field Value:
                    ' '([2].[Total_Value]-[1].[Total_Value]) as [Diff_2_1_Value]'. Here the
                    ' aliases follow the field index, not the sheet index.
                    For i As Integer = 0 To (ArySecondaryNumtoCalc.Count - 1)
                        ' Secondary Field
                        sumsecondaryfld = sumsecondaryfld & "[Total_" & ArySecondaryNumtoCalc.Item(i) & "],"
                        ' One zero per secondary field. These replace the secondary totals where a
                        ' key exists only in the left-hand table.
                        Tot_refSec = Tot_refSec & "0" & ","
                        Count_Qry5 = Count_Qry5 & "([" & (i + 2) & "].[Total_" & ArySecondaryNumtoCalc.Item(i) & "]-[" & (i + 1) & "].[Total_" & ArySecondaryNumtoCalc.Item(i) & "]) as [Diff_" & (i + 2) & "_" & (i + 1) & "_" & ArySecondaryNumtoCalc.Item(i) & "],"
                        Ary_CalcPercentage.Add("[Diff_" & (i + 2) & "_" & (i + 1) & "_" & "" & ArySecondaryNumtoCalc.Item(i) & "]")
                    Next

                    ' These trims have no Nothing check. With an empty secondary list the first
                    ' one raises, the Catch below ignores it, and Count_Qry5 stays Nothing.
                    sumsecondaryfld = sumsecondaryfld.TrimEnd(",")
                    Tot_refSec = Tot_refSec.TrimEnd(",")
                    Count_Qry5 = Count_Qry5.TrimEnd(",")
                Catch ex As Exception

                End Try
                Dim ref_CalPercentage As String
                Dim tot_FirstSht As String
                Dim tot_SecSht As String

                ref_CalPercentage = Nothing
                tot_FirstSht = Nothing
                tot_SecSht = Nothing
                Try
                    ' Each entry has the form "primary--->secondary". The split at the arrow
                    ' puts the primary field in words(0) and the secondary field in
                    ' words(1). An entry without the arrow makes words(1) throw, and the Catch
                    ' keeps the strings built so far.
                    For i As Integer = 0 To (lstDifferenceFlds.Items.Count - 1)
                        Dim Chkstr As String = Nothing
                        Chkstr = lstDifferenceFlds.Items.Item(i).ToString
                        Dim words() As String = Chkstr.Split(New String() {"--->"}, StringSplitOptions.None)
                        ' Difference columns use the placeholder aliases A for the primary total
                        ' and B for the secondary total. QualifyDiffCols later swaps in the table
                        ' numbers of each compared pair.
                        Dim FirstStr As String = "A.[" & "Total_" & words(0).ToString & "]"
                        Dim SecStr As String = "B.[" & "Total_" & words(1).ToString & "]"
                        ' Three variants per entry, all named after the primary field. Example for
                        ' 'Amt--->Value': ref_CalPercentage gains '(B.[Total_Value]-A.[Total_Amt])
                        ' as [Diff_Pri_Sec_Amt], (B.[Total_Value]-A.[Total_Amt])/100.00 as
                        ' [PercentageOfDiff_Pri_Sec_Amt],'. The one-sided variants use
                        ' A.[Total_Amt]-0 or B.[Total_Value]-0, so every union branch keeps the
                        ' same column count.
                        ref_CalPercentage = ref_CalPercentage & "(" & SecStr & "-" & FirstStr & ") as [Diff_Pri_Sec_" & words(0).ToString & "], (" & SecStr & "-" & FirstStr & ")/100.00 as [PercentageOfDiff_Pri_Sec_" & words(0).ToString & "]" & ","
                        tot_FirstSht = tot_FirstSht & "(" & FirstStr & "-" & 0 & ") as [Diff_Pri_Sec_" & words(0).ToString & "], (" & FirstStr & "-" & 0 & ")/100.00 as [PercentageOfDiff_Pri_Sec_" & words(0).ToString & "]" & ","
                        tot_SecSht = tot_SecSht & "(" & SecStr & "-" & 0 & ") as [Diff_Pri_Sec_" & words(0).ToString & "], (" & SecStr & "-" & 0 & ")/100.00 as [PercentageOfDiff_Pri_Sec_" & words(0).ToString & "]" & ","
                    Next
                    ' With an empty list all three strings are still Nothing, TrimEnd raises, and
                    ' the Catch leaves them Nothing. They then add nothing to the select lists, so
                    ' no difference columns appear.
                    ref_CalPercentage = ref_CalPercentage.TrimEnd(",")
                    tot_FirstSht = tot_FirstSht.TrimEnd(",")
                    tot_SecSht = tot_SecSht.TrimEnd(",")

                    ' The leading comma lets each fragment be appended directly after the last
                    ' Total_ column of a select list.
                    If (ref_CalPercentage Is Nothing) = False Then
                        ref_CalPercentage = "," & ref_CalPercentage
                        tot_FirstSht = "," & tot_FirstSht
                        tot_SecSht = "," & tot_SecSht
                    End If

                    ' Chk_DiffStatus gets the difference fragment with its A and B placeholders,
                    ' or Nothing when no difference fields are listed.
                    Chk_DiffStatus = ref_CalPercentage
                Catch ex As Exception

                End Try

                ' gREQryStr is rebuilt from Nothing on each run. Every SELECT branch below ends
                ' with ' Union All ', and the last separator is trimmed once all blocks are added.
                gREQryStr = Nothing
                ' Adjacent pairs: pass j compares table j+1 with table j+2 in three branches. The
                ' first joins keys found in both tables. The second takes keys found only on the
                ' left, using 0 for the right count and Tot_refSec for the right totals. The third
                ' takes keys found only on the right, using 0 and Tot_Prim for the left side. The
                ' 'Comp_a_b' Comment label tags each row.
                If gReGroupBy = vbNullString Then
                    For j As Integer = 0 To (cboSecondarySheet.CheckedItems.Count - 1)
                        ' Example with key Cust, field Amt and j = 0: the matched branch selects
                        ' [1].[Cust], [1].[Count_Cust] as [Count_Cust_1], [2].[Count_Cust] as
                        ' [Count_Cust_2], their difference as Difference_Count, [1].[Total_Amt] as
                        ' [Total_Amt_1], [2].[Total_Amt] as [Total_Amt_2] and 'Comp_1_2' As
                        ' Comment, from [Com_1] and [Com_2] joined on Cust.
                        gREQryStr = gREQryStr & "SELECT [" & (j + 1) & "].[" & PrimarySheet & "] as [" & PrimarySheet & "],[" & (j + 1) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 1) & "],[" & (j + 2) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 2) & "], ([Count_" & PrimarySheet & "_" & (j + 1) & "]-" & "[Count_" & PrimarySheet & "_" & (j + 2) & "]) as [Difference_Count], " & "[" & (j + 1) & "]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_" & (j + 1) & "], [" & (j + 2) & "]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 2) & "]" & ref_CalPercentage & ",'Comp_" & (j + 1) & "_" & (j + 2) & "' As Comment" & " from [Com_" & (j + 1) & "] as [" & (j + 1) & "],[Com_" & (j + 2) & "] as [" & (j + 2) & "] where [" & (j + 1) & "].[" & PrimarySheet & "]=[" & (j + 2) & "].[" & PrimarySheet & "] " & " Union All " & "SELECT [" & (j + 1) & "].[" & PrimarySheet & "] as [" & PrimarySheet & "],[" & (j + 1) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 1) & "],0 as [Count_" & PrimarySheet & "_" & (j + 2) & "], ([Count_" & PrimarySheet & "_" & (j + 1) & "]-" & "[Count_" & PrimarySheet & "_" & (j + 2) & "]) as [Difference_Count], " & "[" & (j + 1) & "]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_" & (j + 1) & "], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 2) & "]" & tot_FirstSht & ",'Comp_" & (j + 1) & "_" & (j + 2) & "' As Comment from [Com_" & (j + 1) & "] as [" & (j + 1) & "] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_" & (j + 2) & "] as [" & (j + 2) & "] where [" & (j + 1) & "].[" & PrimarySheet & "]=[" & (j + 2) & "].[" & PrimarySheet & "])" & " Union All " & "SELECT [" & (j + 2) & "].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_" & (j + 1) & "],[" & (j + 2) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 2) & "], ([Count_" & PrimarySheet & "_" & (j + 2) & "]-" & "[Count_" & PrimarySheet & "_" & (j + 1) & "]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_" & (j + 1) & "], [" & (j + 2) & "]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 2) & "]" & tot_SecSht & ",'Comp_" & (j + 1) & "_" & (j + 2) & "' As Comment from [Com_" & (j + 2) & "] as [" & (j + 2) & "] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_" & (j + 1) & "] as [" & (j + 1) & "] where [" & (j + 1) & "].[" & PrimarySheet & "]=[" & (j + 2) & "].[" & PrimarySheet & "])" & " Union All "
                    Next
                Else
                    ' Same three branches, plus the grouping column from whichever table supplies
                    ' the row. It sits before Comment, so every branch has the same column order.
                    For j As Integer = 0 To (cboSecondarySheet.CheckedItems.Count - 1)
                        gREQryStr = gREQryStr & "SELECT [" & (j + 1) & "].[" & PrimarySheet & "] as [" & PrimarySheet & "],[" & (j + 1) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 1) & "],[" & (j + 2) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 2) & "], ([Count_" & PrimarySheet & "_" & (j + 1) & "]-" & "[Count_" & PrimarySheet & "_" & (j + 2) & "]) as [Difference_Count], " & "[" & (j + 1) & "]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_" & (j + 1) & "], [" & (j + 2) & "]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 2) & "]" & ref_CalPercentage & ",[" & (j + 1) & "].[" & gReGroupBy & "],'Comp_" & (j + 1) & "_" & (j + 2) & "' As Comment" & " from [Com_" & (j + 1) & "] as [" & (j + 1) & "],[Com_" & (j + 2) & "] as [" & (j + 2) & "] where [" & (j + 1) & "].[" & PrimarySheet & "]=[" & (j + 2) & "].[" & PrimarySheet & "] " & " Union All " & "SELECT [" & (j + 1) & "].[" & PrimarySheet & "] as [" & PrimarySheet & "],[" & (j + 1) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 1) & "],0 as [Count_" & PrimarySheet & "_" & (j + 2) & "], ([Count_" & PrimarySheet & "_" & (j + 1) & "]-" & "[Count_" & PrimarySheet & "_" & (j + 2) & "]) as [Difference_Count], " & "[" & (j + 1) & "]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_" & (j + 1) & "], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 2) & "]" & tot_FirstSht & ",[" & (j + 1) & "].[" & gReGroupBy & "],'Comp_" & (j + 1) & "_" & (j + 2) & "' As Comment from [Com_" & (j + 1) & "] as [" & (j + 1) & "] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_" & (j + 2) & "] as [" & (j + 2) & "] where [" & (j + 1) & "].[" & PrimarySheet & "]=[" & (j + 2) & "].[" & PrimarySheet & "])" & " Union All " & "SELECT [" & (j + 2) & "].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_" & (j + 1) & "],[" & (j + 2) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 2) & "], ([Count_" & PrimarySheet & "_" & (j + 2) & "]-" & "[Count_" & PrimarySheet & "_" & (j + 1) & "]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_" & (j + 1) & "], [" & (j + 2) & "]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 2) & "]" & tot_SecSht & ",[" & (j + 2) & "].[" & gReGroupBy & "],'Comp_" & (j + 1) & "_" & (j + 2) & "' As Comment from [Com_" & (j + 2) & "] as [" & (j + 2) & "] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_" & (j + 1) & "] as [" & (j + 1) & "] where [" & (j + 1) & "].[" & PrimarySheet & "]=[" & (j + 2) & "].[" & PrimarySheet & "])" & " Union All "
                    Next
                End If

                ' Pairs table 1 with each table not next to it: pass j compares Com_1 with
                ' Com_(j+3). With three checked sheets this adds pairs 1-3 and 1-4 to the adjacent
                ' pairs 1-2, 2-3 and 3-4.
                If gReGroupBy = vbNullString Then
                    For j As Integer = 0 To (cboSecondarySheet.CheckedItems.Count - 2)
                        ' Branch structure and column order match the adjacent-pair block, so
                        ' Union All can join them. Only the left table is fixed at [1].
                        gREQryStr = gREQryStr & "SELECT [1].[" & PrimarySheet & "] as [" & PrimarySheet & "],[1].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_1],[" & (j + 3) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 3) & "], ([Count_" & PrimarySheet & "_1]-" & "[Count_" & PrimarySheet & "_" & (j + 3) & "]) as [Difference_Count], " & "[1]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_1], [" & (j + 3) & "]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 3) & "]" & ref_CalPercentage & ",'Comp_1_" & (j + 3) & "' As Comment" & " from [Com_1] as [1],[Com_" & (j + 3) & "] as [" & (j + 3) & "] where [1].[" & PrimarySheet & "]=[" & (j + 3) & "].[" & PrimarySheet & "] " & " Union All " & "SELECT [1].[" & PrimarySheet & "] as [" & PrimarySheet & "],[1].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_1],0 as [Count_" & PrimarySheet & "_" & (j + 3) & "], ([Count_" & PrimarySheet & "_1]-" & "[Count_" & PrimarySheet & "_" & (j + 3) & "]) as [Difference_Count], " & "[1]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_1], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 3) & "]" & tot_FirstSht & ",'Comp_1_" & (j + 3) & "' As Comment from [Com_1] as [1] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_" & (j + 3) & "] as [" & (j + 3) & "] where [1].[" & PrimarySheet & "]=[" & (j + 3) & "].[" & PrimarySheet & "])" & " Union All " & "SELECT [" & (j + 3) & "].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_1],[" & (j + 3) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 3) & "], ([Count_" & PrimarySheet & "_" & (j + 3) & "]-" & "[Count_" & PrimarySheet & "_1]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_1], [" & (j + 3) & "]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 3) & "]" & tot_SecSht & ",'Comp_1_" & (j + 3) & "' As Comment from [Com_" & (j + 3) & "] as [" & (j + 3) & "] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_1] as [1] where [1].[" & PrimarySheet & "]=[" & (j + 3) & "].[" & PrimarySheet & "])" & " Union All "
                    Next
                Else
                    ' Grouping-column form of the table-1 pairs. The group value comes from [1] or
                    ' from [j+3], depending on which table supplies the row.
                    For j As Integer = 0 To (cboSecondarySheet.CheckedItems.Count - 2)
                        gREQryStr = gREQryStr & "SELECT [1].[" & PrimarySheet & "] as [" & PrimarySheet & "],[1].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_1],[" & (j + 3) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 3) & "], ([Count_" & PrimarySheet & "_1]-" & "[Count_" & PrimarySheet & "_" & (j + 3) & "]) as [Difference_Count], " & "[1]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_1], [" & (j + 3) & "]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 3) & "]" & ref_CalPercentage & ",[1].[" & gReGroupBy & "],'Comp_1_" & (j + 3) & "' As Comment" & " from [Com_1] as [1],[Com_" & (j + 3) & "] as [" & (j + 3) & "] where [1].[" & PrimarySheet & "]=[" & (j + 3) & "].[" & PrimarySheet & "] " & " Union All " & "SELECT [1].[" & PrimarySheet & "] as [" & PrimarySheet & "],[1].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_1],0 as [Count_" & PrimarySheet & "_" & (j + 3) & "], ([Count_" & PrimarySheet & "_1]-" & "[Count_" & PrimarySheet & "_" & (j + 3) & "]) as [Difference_Count], " & "[1]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_1], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 3) & "]" & tot_FirstSht & ",[1].[" & gReGroupBy & "],'Comp_1_" & (j + 3) & "' As Comment from [Com_1] as [1] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_" & (j + 3) & "] as [" & (j + 3) & "] where [1].[" & PrimarySheet & "]=[" & (j + 3) & "].[" & PrimarySheet & "])" & " Union All " & "SELECT [" & (j + 3) & "].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_1],[" & (j + 3) & "].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_" & (j + 3) & "], ([Count_" & PrimarySheet & "_" & (j + 3) & "]-" & "[Count_" & PrimarySheet & "_1]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_1], [" & (j + 3) & "]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_" & (j + 3) & "]" & tot_SecSht & ",[" & (j + 3) & "].[" & gReGroupBy & "],'Comp_1_" & (j + 3) & "' As Comment from [Com_" & (j + 3) & "] as [" & (j + 3) & "] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_1] as [1] where [1].[" & PrimarySheet & "]=[" & (j + 3) & "].[" & PrimarySheet & "])" & " Union All "
                    Next
                End If

                ' Adds the pairs that neither loop produces, written out for exactly three and
                ' four checked sheets. With three sheets (tables 1 to 4) this is 2-4, completing
                ' all six pairs. With four (tables 1 to 5) it is 2-4, 2-5 and 3-5, completing all
                ' ten. With one or two sheets the loops already cover every pair.
                If gReGroupBy = vbNullString Then
                    If cboSecondarySheet.CheckedItems.Count = 3 Then
                        gREQryStr = gREQryStr & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],[4].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_4]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [4]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & ref_CalPercentage & ",'Comp_2_4' As Comment" & " from [Com_2] as [2],[Com_4] as [4] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "] " & " Union All " & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],0 as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_4]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & tot_FirstSht & ",'Comp_2_4' As Comment from [Com_2] as [2] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_4] as [4] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "])" & " Union All " & "SELECT [4].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_2],[4].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_4]-" & "[Count_" & PrimarySheet & "_2]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [4]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & tot_SecSht & ",'Comp_2_4' As Comment from [Com_4] as [4] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_2] as [2] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "])" & " Union All "
                    ElseIf cboSecondarySheet.CheckedItems.Count = 4 Then
                        gREQryStr = gREQryStr & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],[4].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_4]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [4]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & ref_CalPercentage & ",'Comp_2_4' As Comment" & " from [Com_2] as [2],[Com_4] as [4] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "] " & " Union All " & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],0 as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_4]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & tot_FirstSht & ",'Comp_2_4' As Comment from [Com_2] as [2] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_4] as [4] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "])" & " Union All " & "SELECT [4].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_2],[4].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_4]-" & "[Count_" & PrimarySheet & "_2]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [4]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & tot_SecSht & ",'Comp_2_4' As Comment from [Com_4] as [4] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_2] as [2] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "])" & " Union All " & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],[5].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_5]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [5]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & ref_CalPercentage & ",'Comp_2_5' As Comment" & " from [Com_2] as [2],[Com_5] as [5] where [2].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "] " & " Union All " & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],0 as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_5]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & tot_FirstSht & ",'Comp_2_5' As Comment from [Com_2] as [2] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_5] as [5] where [2].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "])" & " Union All " & "SELECT [5].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_2],[5].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_5]-" & "[Count_" & PrimarySheet & "_2]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [5]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & tot_SecSht & ",'Comp_2_5' As Comment from [Com_5] as [5] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_2] as [2] where [2].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "])" & " Union All " & "SELECT [3].[" & PrimarySheet & "] as [" & PrimarySheet & "],[3].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_3],[5].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_3]-" & "[Count_" & PrimarySheet & "_5]) as [Difference_Count], " & "[3]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_3], [5]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & ref_CalPercentage & ",'Comp_3_5' As Comment" & " from [Com_3] as [3],[Com_5] as [5] where [3].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "] " & " Union All " & "SELECT [3].[" & PrimarySheet & "] as [" & PrimarySheet & "],[3].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_3],0 as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_3]-" & "[Count_" & PrimarySheet & "_5]) as [Difference_Count], " & "[3]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_3], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & tot_FirstSht & ",'Comp_3_5' As Comment from [Com_3] as [3] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_5] as [5] where [3].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "])" & " Union All " & "SELECT [5].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_3],[5].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_5]-" & "[Count_" & PrimarySheet & "_3]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_3], [5]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & tot_SecSht & ",'Comp_3_5' As Comment from [Com_5] as [5] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_3] as [3] where [3].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "])" & " Union All "
                    End If
                Else
                    ' Grouping-column form of the same fixed pairs. The group value comes from the
                    ' table that supplies each branch's row.
                    If cboSecondarySheet.CheckedItems.Count = 3 Then
                        gREQryStr = gREQryStr & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],[4].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_4]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [4]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & ref_CalPercentage & ",[2].[" & gReGroupBy & "],'Comp_2_4' As Comment" & " from [Com_2] as [2],[Com_4] as [4] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "] " & " Union All " & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],0 as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_4]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & tot_FirstSht & ",[2].[" & gReGroupBy & "],'Comp_2_4' As Comment from [Com_2] as [2] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_4] as [4] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "])" & " Union All " & "SELECT [4].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_2],[4].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_4]-" & "[Count_" & PrimarySheet & "_2]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [4]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & tot_SecSht & ",[4].[" & gReGroupBy & "],'Comp_2_4' As Comment from [Com_4] as [4] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_2] as [2] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "])" & " Union All "
                    ElseIf cboSecondarySheet.CheckedItems.Count = 4 Then
                        gREQryStr = gREQryStr & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],[4].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_4]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [4]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & ref_CalPercentage & ",[2].[" & gReGroupBy & "],'Comp_2_4' As Comment" & " from [Com_2] as [2],[Com_4] as [4] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "] " & " Union All " & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],0 as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_4]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & tot_FirstSht & ",[2].[" & gReGroupBy & "],'Comp_2_4' As Comment from [Com_2] as [2] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_4] as [4] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "])" & " Union All " & "SELECT [4].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_2],[4].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_4], ([Count_" & PrimarySheet & "_4]-" & "[Count_" & PrimarySheet & "_2]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [4]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_4]" & tot_SecSht & ",[4].[" & gReGroupBy & "],'Comp_2_4' As Comment from [Com_4] as [4] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_2] as [2] where [2].[" & PrimarySheet & "]=[4].[" & PrimarySheet & "])" & " Union All " & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],[5].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_5]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [5]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & ref_CalPercentage & ",[2].[" & gReGroupBy & "],'Comp_2_5' As Comment" & " from [Com_2] as [2],[Com_5] as [5] where [2].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "] " & " Union All " & "SELECT [2].[" & PrimarySheet & "] as [" & PrimarySheet & "],[2].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_2],0 as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_2]-" & "[Count_" & PrimarySheet & "_5]) as [Difference_Count], " & "[2]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & tot_FirstSht & ",[2].[" & gReGroupBy & "],'Comp_2_5' As Comment from [Com_2] as [2] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_5] as [5] where [2].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "])" & " Union All " & "SELECT [5].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_2],[5].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_5]-" & "[Count_" & PrimarySheet & "_2]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_2], [5]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & tot_SecSht & ",[5].[" & gReGroupBy & "],'Comp_2_5' As Comment from [Com_5] as [5] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_2] as [2] where [2].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "])" & " Union All " & "SELECT [3].[" & PrimarySheet & "] as [" & PrimarySheet & "],[3].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_3],[5].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_3]-" & "[Count_" & PrimarySheet & "_5]) as [Difference_Count], " & "[3]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_3], [5]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & ref_CalPercentage & ",[3].[" & gReGroupBy & "],'Comp_3_5' As Comment" & " from [Com_3] as [3],[Com_5] as [5] where [3].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "] " & " Union All " & "SELECT [3].[" & PrimarySheet & "] as [" & PrimarySheet & "],[3].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_3],0 as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_3]-" & "[Count_" & PrimarySheet & "_5]) as [Difference_Count], " & "[3]." & SumPrimaryfld & " as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_3], " & Tot_refSec & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & tot_FirstSht & ",[3].[" & gReGroupBy & "],'Comp_3_5' As Comment from [Com_3] as [3] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_5] as [5] where [3].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "])" & " Union All " & "SELECT [5].[" & PrimarySheet & "] as [" & PrimarySheet & "],0 as [Count_" & PrimarySheet & "_3],[5].[Count_" & PrimarySheet & "] as [Count_" & PrimarySheet & "_5], ([Count_" & PrimarySheet & "_5]-" & "[Count_" & PrimarySheet & "_3]) as [Difference_Count], " & Tot_Prim & "  as [Total_" & AryPrimaryNumtoCalc.Item(0).ToString & "_3], [5]." & sumsecondaryfld & " as [Total_" & ArySecondaryNumtoCalc.Item(0).ToString & "_5]" & tot_SecSht & ",[5].[" & gReGroupBy & "],'Comp_3_5' As Comment from [Com_5] as [5] WHERE NOT EXISTS (" & "Select [" & PrimarySheet & "] from [Com_3] as [3] where [3].[" & PrimarySheet & "]=[5].[" & PrimarySheet & "])" & " Union All "
                    End If
                End If

                ' Points the A and B references of the difference columns at each pair's tables.
                gREQryStr = QualifyDiffCols(gREQryStr)
                ' Whatever the shared Qry string holds goes in front of the union text.
                ' QualifyDiffCols has already run at this point, so the text in Qry is not
                ' rewritten by it.
                Try
                    gREQryStr = Qry & gREQryStr
                Catch ex As Exception

                End Try
                ' Removes the final ' Union All ' one character at a time. Trace on ') Union All
                ' ': the space, both l's in one call (TrimEnd removes runs), A, the space, n, o,
                ' i, n, U and the last space go, leaving the closing parenthesis. The second
                ' TrimEnd("l") finds nothing to remove.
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

                ' gReFirstFld holds the bracketed key column. gReSecFld holds ArryDynamicList(1),
                ' the sheet read into Com_2, with the worksheet $ suffix.
                gReFirstFld = Nothing
                gReFirstFld = "[" & PrimarySheet & "]"
                SecSheetName = ArryDynamicList(1).ToString
                gReSecFld = SecSheetName & "$"

                ' Builds a bracketed, comma-separated list from SecFileFldOrder, e.g.
                ' '[Cust],[Amt]'. If SecFileFldOrder is empty the trim raises on Nothing and the
                ' Catch leaves gReIncrVal as Nothing.
                gReIncrVal = Nothing
                Try
                    For j As Integer = 0 To (SecFileFldOrder.Count - 1)
                        gReIncrVal = gReIncrVal & "[" & SecFileFldOrder.Item(j).ToString & "],"
                    Next
                    gReIncrVal = gReIncrVal.TrimEnd(",")
                Catch ex As Exception

                End Try


                ' Audit fields are cleared, then copied from the current shared values. GFName is
                ' copied before it is set to CompareMultipleFiles below, so ALgRechkFunc and
                ' ALgRetypofFunc record the value it had on entry.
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
                    ' The Yes test ignores case under Option Compare Text. In template mode the
                    ' comparison is not run; the query texts are stored with single quotes doubled
                    ' so they can sit inside a quoted SQL literal. ALgReMinVal, ALgReMaxVal and
                    ' gReintFld now hold the primary, last secondary and union queries, replacing
                    ' the values copied above.
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Relate- Compare Files"
                        ALgReMinVal = prmQry.Replace("'", "''")
                        ALgReMaxVal = SecQry.Replace("'", "''")
                        gReintFld = gREQryStr.Replace("'", "''")
                        AddTo_TemplateLog(1)
                    Else
                        Dim FrmObj As FrmNavigate
                        FrmObj = New FrmNavigate
                        ' The progress bar restarts before the results load. The empty-result,
                        ' failure and error paths call EndProgressBar here; the path that loads
                        ' rows does not call it in this method.
                        STartProgressBar()
                        With FrmObj
                            ' cDs.Tables(0) is read only after FrmResultsEarlyBinding returns
                            ' True, so the code relies on cDs holding the result table by then. A
                            ' zero-row result goes to Load_to_EmptyExcelSheet after the progress
                            ' bar ends, and any other result goes to Load_to_Excel_Sheet.
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    Load_to_EmptyExcelSheet()
                                Else
                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                ' On failure the text comes from WINCER_Err_Msg, and no audit
                                ' entry is written. Exit Sub still passes through the Using block,
                                ' so the connection is closed.
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                            ' The audit entry records the result row count in both the empty and
                            ' the loaded case.
                            Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                            ' DoubleBuffered is the extension method from the ExtensionMethods
                            ' import, applied to the grid of the FrmNavigate instance.
                            .DataGridView1.DoubleBuffered(True)
                        End With
                    End If
                Catch ex As Exception
                    ' Errors from template logging or result loading are shown here and the
                    ' progress bar stops. Control then leaves the Using block normally.
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                End Try
                End Using
            Catch ex As Exception
                ' Errors from query building and the SELECT INTO steps land here, for example a
                ' sheet or column named in a query that does not exist.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits the union text on ' Union All ' and finds the 'Comp_a_b' label in each branch. In
    ''' that branch only, it rewrites A.[ to [a].[ and B.[ to [b].[. Example: in a branch labelled
    ''' 'Comp_1_3', (B.[Total_Value]-A.[Total_Amt]) becomes ([3].[Total_Value]-[1].[Total_Amt]).
    ''' Join puts the separators back, so the trailing one remains for the later trim.
    ''' </summary>
    Private Function QualifyDiffCols(ByVal qryStr As String) As String
        ' Nothing is returned as it is, since Split cannot be called on it.
        If qryStr Is Nothing Then Return qryStr
        ' The text ends with the separator, so the last element is empty. It has no label and
        ' passes through unchanged.
        Dim parts() As String = qryStr.Split(New String() {" Union All "}, StringSplitOptions.None)
        For p As Integer = 0 To parts.Length - 1
            ' Each branch built above holds one label, and \d+ also matches table numbers of more
            ' than one digit.
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(parts(p), "'Comp_(\d+)_(\d+)' As Comment")
            If m.Success Then
                ' Replace changes every A.[ and B.[ in the branch. The condition's A aliases never
                ' reach this text, because gReActualcond goes only into the per-sheet SELECT INTO
                ' queries.
                parts(p) = parts(p).Replace("A.[", "[" & m.Groups(1).Value & "].[").Replace("B.[", "[" & m.Groups(2).Value & "].[")
            End If
        Next
        Return String.Join(" Union All ", parts)
    End Function
End Class
