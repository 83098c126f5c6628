' Turns the form's comparison settings into Access SQL and runs or logs it. With the manual option
' it first records the checked total field. It then checks that the primary and secondary numeric
' field choices match, and builds a WHERE clause whose field names carry the alias A. Over one OLE
' DB connection to the workbook at s, it writes a grouped summary table per sheet: Com_1 from
' ArryDynamicList(0), and Com_2 onward from each checked secondary sheet. It then assembles
' gREQryStr, which joins those tables on the grouped field, and copies the shared globals into the
' audit-log variables. Option Compare Text makes every = and <> string test here case-insensitive.
Option Compare Text

Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WINCER_GRD
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters in this method: the WHERE clause, the Com_n tables and the Count_Qry strings
    ''' must all exist before gREQryStr is built and the audit variables are copied.
    ''' </summary>
    Private Sub SequencialOption_Manual()
        ' Any error in the manual step is swallowed by the empty Catch, so the method carries on
        ' with whatever Cond1 holds.
        Try

            ' Only in manual mode does this call add an entry to Ary_gQryTotal2 and Ary_TotCond.
            If Rb_Manual.Checked = True Then
                Cond1 = vbNullString
                Cond2 = vbNullString
                Cond3 = vbNullString

                Dim myList As ArrayList

                myList = New ArrayList

                ' Only checked items are collected; the order follows the list box, not the order
                ' of clicking.
                For i As Integer = 0 To CheckedListBox2.Items.Count - 1 ' Numeric Fields Without Primary Key
                    If CheckedListBox2.GetItemChecked(i) = True Then


                        myList.Add(CheckedListBox2.Items(i).ToString)

                    End If
                Next
                ' Items are appended with no separator, so checking just "Amount" gives Cond1 =
                ' "Amount".
                For j As Integer = 0 To myList.Count - 1
                    Cond1 = Cond1 + myList.Item(j).ToString()
                Next
                ' Only trailing commas are removed; commas inside the joined text stay.
                Cond1 = Cond1.TrimEnd(","c)

                ' Entry j of Ary_gQryTotal2 is later read as the total field of secondary table
                ' Com_(j+2). Entries therefore have to line up with the order of the checked
                ' secondary sheets.
                Ary_gQryTotal2.Add(Cond1)

                Ary_TotCond.Add(Cond1) ' Total Qry Cond Used in Sequencial Query

            End If



        Catch ex As Exception

        End Try
        Try
            Dim Fphysical As String = Nothing
            Dim Fphysical2 As String = Nothing
            Dim ResNumarray As ArrayList = New ArrayList()
            Dim ResNumarray3 As ArrayList = New ArrayList()
            Dim NoTotCompCol1 As Integer = 0
            Dim NoTotCompCol2 As Integer = 0
            ' These checks run only when Opt_Both is set. Otherwise ResNumarray and ResNumarray3
            ' stay empty, and the Sum loops further down add no columns.
            If Opt_Both.Checked Then
                For i = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(i) Then
                        ResNumarray.Add(CheckedListBox1.Items(i).ToString())

                        NoTotCompCol1 = NoTotCompCol1 + 1
                    End If
                Next

                If NoTotCompCol1 = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                For i = 0 To CheckedListBox2.Items.Count - 1
                    If CheckedListBox2.GetItemChecked(i) Then
                        ResNumarray3.Add(CheckedListBox2.Items(i).ToString())

                        NoTotCompCol2 = NoTotCompCol2 + 1
                    End If
                Next

                If NoTotCompCol2 = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Equal counts keep ResNumarray3.Item(i) and ResNumarray.Item(i) in range when the
                ' two lists are walked by the same index below.
                If NoTotCompCol1 <> NoTotCompCol2 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Selected numeric fields under Primary file and Secondary file are not the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            End If
            Try

                ' Four cases set the clause. If neither OptAll nor OptRange is checked,
                ' gReCondtoDisp and gReActualcond keep their previous values. Example: OptAll with
                ' "Amount > 100" gives " WHERE Amount > 100".
                If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then

                    gReCondtoDisp = vbNullString
                    gReActualcond = vbNullString

                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then


                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then

                    gReCondtoDisp = Trim(txtCondition.Text)
                    ' The range values are pasted unquoted, so txtFrom and txtTo must hold values
                    ' that read correctly in SQL against sc_no.
                    gReActualcond = " WHERE " & " " & "sc_no" & " " & "BETWEEN" & " " & txtFrom.Text & " " & "AND" & " " & txtTo.Text

                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then


                    gReCondtoDisp = Trim(txtCondition.Text)
                    ' The user condition and the sc_no range are joined with AND. Example: " WHERE
                    ' Amount > 100 AND  sc_no BETWEEN 1 AND 50".
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " " & "sc_no" & " " & "BETWEEN" & " " & txtFrom.Text & " " & "AND" & " " & txtTo.Text

                End If

                ' Brackets are stripped first, so user-typed [Field] and plain Field end up in the
                ' same form before the prefix is added.
                If gReActualcond <> vbNullString Then
                    gReActualcond = gReActualcond.Replace("[", "")
                    gReActualcond = gReActualcond.Replace("]", "")

                    Dim flds As New List(Of String)
                    For i As Integer = 0 To gCFAllFields.Count - 1
                        ' String.Contains is case-sensitive. Field names typed in a different case
                        ' are not picked up for prefixing.
                        If gReActualcond.Contains(gCFAllFields(i)) Then
                            flds.Add(System.Text.RegularExpressions.Regex.Escape(gCFAllFields(i).ToString()))
                        End If

                    Next
                    If flds.Count > 0 Then
                        ' Sorting longest-first lets the regex alternation try "Amount_Net" before
                        ' "Amount", so the shorter name cannot claim part of the longer one.
                        flds.Sort(Function(x, y) y.Length.CompareTo(x.Length))
                        ' The lookarounds only match whole identifiers. Example: " WHERE Amount >
                        ' 100" becomes " WHERE A.[Amount]  > 100", with the extra space coming
                        ' from the replacement text.
                        gReActualcond = System.Text.RegularExpressions.Regex.Replace(gReActualcond, "(?<!\w)(" & String.Join("|", flds) & ")(?!\w)", "A.[$1] ")
                    End If
                    ' The test ignores case, but Replace is case-sensitive, so only lowercase
                    ' "sc_no" is rewritten to A.[sc_no].
                    If LCase(gReActualcond).Contains("sc_no") Then
                        gReActualcond = gReActualcond.Replace("sc_no", "A.[sc_no]")
                    End If

                End If

            Catch ex As Exception

            End Try
            STartProgressBar()
            Try

                Dim Extqry As String = Nothing
                Dim sqryname As String = Nothing
                Dim sqry2 As String = Nothing
                Dim sqry As String = Nothing
                Dim strdupfldname As String
                ' With no group-by field selected this throws, and the Catch further down shows
                ' the message box.
                strdupfldname = CboGroupBy.SelectedItem.ToString()

                ' HDR=YES makes the first worksheet row supply column names. That is why fields
                ' can be addressed as [Name], and sheets as [Sheet$].
                Using connsec As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Dim sCmd_Sec As OleDbCommand = Nothing
                Dim sAdapter_Sec As OleDbDataAdapter = Nothing
                connsec.Open()
                ' The select list starts with the grouped field and its row count. For Invoice it
                ' is " A.[Invoice] as [Invoice], count(A.[Invoice]) as [Count_Invoice],".
                sqry2 = " A.[" & strdupfldname & "] as [" & strdupfldname & "], count(A.[" & strdupfldname & "]) as [Count_" & strdupfldname & "]," ' Count of Dup Fld Name
                For i = 0 To ResNumarray.Count - 1

                    ' This compares the highlighted (selected) items, not the checked ones. The
                    ' comparison ignores case because of Option Compare Text. When they match,
                    ' only the primary total is summed.
                    If CheckedListBox1.SelectedItem.ToString() = CheckedListBox2.SelectedItem.ToString() Then
                        sqry2 = sqry2 & "Sum(A.[" & ResNumarray.Item(i) & "]) as [Total_" & ResNumarray.Item(i).ToString() & "]" & ","
                    Else
                        sqry2 = sqry2 & "Sum(A.[" & ResNumarray.Item(i) & "]) as [Total_" & ResNumarray.Item(i).ToString() & "]" & "," & "Sum(A.[" & ResNumarray3.Item(i) & "]) as [Total_" & ResNumarray3.Item(i).ToString() & "]" & ","
                    End If

                Next
                ' Removes the last comma. With no total fields this is the comma after the count
                ' column.
                sqry2 = sqry2.TrimEnd(","c)

                If gReGroupBy = vbNullString Then
                    ' SELECT ... INTO with the bracketed database path writes the grouped rows of
                    ' the primary sheet into table Com_1 of that Access file.
                    sqry = "Select " & sqry2 & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & strdupfldname & "]"

                Else
                    ' The extra gReGroupBy column is both selected and added to GROUP BY, so each
                    ' row is one key and group-value pair.
                    sqry = "Select " & sqry2 & "," & "[A].[" & gReGroupBy & "]" & " as [" & gReGroupBy & "]" & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & ArryDynamicList(0) & "$] A " & gReActualcond & " group by A.[" & strdupfldname & "]" & "," & "[A].[" & gReGroupBy & "]"
                End If

                ' SELECT ... INTO cannot create a table that already exists, so any old Com_1 is
                ' dropped first.
                DropIfExists("Com_1")
                sCmd_Sec = New OleDbCommand(sqry, connsec)
                sCmd_Sec.ExecuteNonQuery()
                sCmd_Sec.Cancel()
                sCmd_Sec.Dispose()
                Count_Qry1 = vbNullString
                Count_Qry2 = vbNullString
                Count_Qry3 = vbNullString
                Count_Qry4 = vbNullString

                ' For each checked secondary sheet j, table number k = j + 2. Four fragments are
                ' built: the count column, its difference from table 1, the FROM alias, and a join
                ' condition linking table j+1 to table j+2. For j = 0 this gives "[Com_2] as [2]"
                ' and "[1].[Invoice] = [2].[Invoice] And ".
                For j = 0 To cboSecondarySheet.CheckedItems.Count - 1
                    Count_Qry1 = Count_Qry1 & "[" & j + 2 & "]." & "[" & "Count_" & strdupfldname & "]" & " as [Count_" & strdupfldname & "_" & j + 2 & "]" & ","
                    Count_Qry2 = Count_Qry2 & "(" & "[Count_" & strdupfldname & "_" & j + 2 & "]" & "-" & "[Count_" & strdupfldname & "_" & "1]" & ") as [" & "Diff_" & j + 2 & "_1" & "]" & ","
                    Count_Qry3 = Count_Qry3 & "[" & "Com_" & j + 2 & "]" & " as " & "[" & j + 2 & "]" & ","
                    Count_Qry4 = Count_Qry4 & "[" & j + 1 & "]" & ".[" & strdupfldname & "]" & " = " & "[" & j + 2 & "]" & ".[" & strdupfldname & "]" & " And "

                    sqry2 = vbNullString
                    sqry2 = " A.[" & strdupfldname & "] as [" & strdupfldname & "], count(A.[" & strdupfldname & "]) as [Count_" & strdupfldname & "]," ' Count of Dup Fld Name
                    ' Each pass appends the sum of the same Ary_gQryTotal2 entry j. This needs
                    ' Ary_gQryTotal2 to have at least as many entries as there are checked
                    ' secondary sheets.
                    For i = 0 To ResNumarray3.Count - 1

                        If CheckedListBox1.SelectedItem.ToString() = CheckedListBox2.SelectedItem.ToString() Then
                            sqry2 = sqry2 & "Sum(A.[" & Ary_gQryTotal2.Item(j) & "]) as [Total_" & Ary_gQryTotal2.Item(j).ToString() & "]" & ","
                        Else
                            sqry2 = sqry2 & "Sum(A.[" & Ary_gQryTotal2.Item(j) & "]) as [Total_" & Ary_gQryTotal2.Item(j).ToString() & "]" & "," & "Sum(A.[" & ResNumarray.Item(i) & "]) as [Total_" & ResNumarray.Item(i).ToString() & "]" & ","
                        End If

                    Next
                    sqry2 = sqry2.TrimEnd(","c)

                    If gReGroupBy = vbNullString Then
                        ' Secondary sheet j is read from ArryDynamicList(j + 1) and stored as
                        ' Com_(j+2), so ArryDynamicList must list the primary sheet first and the
                        ' secondaries in checked order.
                        Extqry = "Select " & sqry2 & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & j + 2 & "]" & " from [" & ArryDynamicList(j + 1) & "$] A " & gReActualcond & " group by A.[" & strdupfldname & "]"

                    Else
                        Extqry = "Select " & sqry2 & "," & "[A].[" & gReGroupBy & "]" & " as [" & gReGroupBy & "]" & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & j + 2 & "]" & " from [" & ArryDynamicList(j + 1) & "$] A " & gReActualcond & " group by A.[" & strdupfldname & "]" & "," & "[A].[" & gReGroupBy & "]" ' Query For 2nd File Modified
                    End If
                    DropIfExists("Com_" & j + 2)
                    sCmd_Sec = New OleDbCommand(Extqry, connsec)
                    sCmd_Sec.ExecuteNonQuery()
                    sCmd_Sec.Cancel()
                    sCmd_Sec.Dispose()
                Next

                ' Trailing commas and the final " And " are stripped. "[1].[X] = [2].[X] And "
                ' loses its spaces, then d, n, A and spaces again, leaving "[1].[X] = [2].[X]".
                Count_Qry1 = Count_Qry1.TrimEnd(","c)
                Count_Qry2 = Count_Qry2.TrimEnd(","c)
                Count_Qry3 = Count_Qry3.TrimEnd(","c)
                Count_Qry4 = Count_Qry4.TrimEnd(" "c)
                Count_Qry4 = Count_Qry4.TrimEnd("d"c)
                Count_Qry4 = Count_Qry4.TrimEnd("n"c)
                Count_Qry4 = Count_Qry4.TrimEnd("A"c)
                Count_Qry4 = Count_Qry4.TrimEnd(" "c)
                ' For 1st File
                Dim AryTot_1 As String = Nothing
                Dim Newfld_1 As String = Nothing
                Dim AryTot_21 As String = Nothing
                Dim AryTot_2 As String = Nothing
                Dim Newfld_2 As String = Nothing
                Dim AryTot_22 As String = Nothing

                Try ' Added on 12.10.2017
                    For i = 0 To ResNumarray.Count - 1
                        ' Example: for Amount this adds "[1].[Total_Amount] as [Total_Amount_1],".
                        ' The trailing comma is kept on purpose, to separate it from AryTot_2 in
                        ' gREQryStr.
                        AryTot_1 = AryTot_1 + "[1].[Total_" & ResNumarray.Item(i) & "]" & " as " & "[" & "Total_" & ResNumarray.Item(i).ToString & "_1" & "]" & ","
                        AryTot_21 = AryTot_21 + "0" + " as " + "[" + "Total_" + ResNumarray.Item(i).ToString + "_1" + "]" + ","
                    Next
                    ' The leading comma lets AryTot_1 follow Count_Qry2 directly. When it is
                    ' Nothing, If(AryTot_1, ",") supplies a single comma instead.
                    If AryTot_1 IsNot Nothing Then
                        AryTot_1 = "," + AryTot_1
                        AryTot_21 = "," + AryTot_21
                    End If

                    ' For 2nd File
                    For j = 0 To cboSecondarySheet.CheckedItems.Count - 1
                        AryTot_2 = AryTot_2 & "[" & j + 2 & "]" & "." & "[" & "Total_" & Ary_gQryTotal2.Item(j) & "]" & " as " & "[" & "Total_" & Ary_gQryTotal2.Item(j).ToString() & "_" & j + 2 & "]" & ","
                        AryTot_22 = AryTot_22 + "0" + " as " + "[" + "Total_" & Ary_gQryTotal2.Item(j).ToString() & "_" & j + 2 & "]" + ","
                    Next
                    AryTot_2 = AryTot_2.TrimEnd(","c)
                    AryTot_22 = AryTot_22.TrimEnd(","c)

                    Count_Qry5 = vbNullString
                    Ary_CalcPercentage.Clear()
                    For o = 0 To Ary_gQryTotal2.Count - 1
                        ' Each entry yields a column such as "([2].[Total_Qty]-[1].[Total_Amount])
                        ' as [Diff_Qty_Amount]". Its alias is also kept in Ary_CalcPercentage for
                        ' later percentage work.
                        Count_Qry5 = Count_Qry5 & "(" & "[" & o + 2 & "]" & "." & "[" & "Total_" & Ary_gQryTotal2.Item(o) & "]" & "-" & "[1].[Total_" & CheckedListBox1.SelectedItem.ToString() & "]" & ") as [Diff_" & Ary_gQryTotal2.Item(o) & "_" & CheckedListBox1.SelectedItem.ToString() & "]" & ","
                        Ary_CalcPercentage.Add("[" & "Diff_" & Ary_gQryTotal2.Item(o) & "_" & CheckedListBox1.SelectedItem.ToString() & "]")

                    Next
                    Count_Qry5 = Count_Qry5.TrimEnd(","c)
                Catch ex As Exception
                    ' Rethrowing sends the failure to the outer Catch, which shows the message and
                    ' skips building the query.
                    Throw
                End Try

                Dim Diffls As String = Nothing
                Dim Diffls2 As String = Nothing
                Dim Diffls3 As String = Nothing
                Try ' Added on 12.10.2017
                    For o = 0 To lstDifferenceFlds.Items.Count - 1
                        Dim Tx As String = lstDifferenceFlds.Items(o).ToString()
                        ' Items are expected as "Primary--->Secondary". The arrow becomes a comma,
                        ' so Ktx(0) is the primary field and Ktx(1) the secondary. An item without
                        ' the arrow makes Ktx(1) fail.
                        Tx = Tx.Replace("--->", ",")

                        Dim Ktx As String() = Tx.Split(","c)
                        Dim ProDif As String = "A.[Total_" & Ktx(0).ToString() & "]"
                        Dim SDif As String = "B.[Total_" & Ktx(1).ToString() & "]"
                        Diffls = Diffls + "(" & SDif & "-" & ProDif & ")" & " as [" & "Diff_Pri_Sec_" & Ktx(0).ToString() & "]" & "," & " (" & SDif & "-" & ProDif & ")/100.00" & " as [" & "PercentageOfDiff_Pri_Sec_" & Ktx(0).ToString() & "]" & ","
                        Diffls2 = Diffls2 + "(" & ProDif & "-0)" & " as [" & "Diff_Pri_Sec_" & Ktx(0).ToString() & "]" & "," & " (" & ProDif & "-0)/100.00" & " as [" & "PercentageOfDiff_Pri_Sec_" & Ktx(0).ToString() & "]"
                        Diffls3 = Diffls3 + "(" & SDif & "-0)" & " as [" & "Diff_Pri_Sec_" & Ktx(0).ToString() & "]" & "," & " (" & SDif & "-0)/100.00" & " as [" & "PercentageOfDiff_Pri_Sec_" & Ktx(0).ToString() & "]"

                    Next
                    ' When the list is empty, Diffls is Nothing, so this call throws. The empty
                    ' Catch then leaves Chk_DiffStatus at its previous value.
                    Diffls = Diffls.TrimEnd(","c)
                    Diffls2 = Diffls2.TrimEnd(","c)
                    Diffls3 = Diffls3.TrimEnd(","c)
                    If Diffls IsNot Nothing Then
                        Diffls = "," + Diffls
                        Diffls2 = "," + Diffls2
                        Diffls3 = "," + Diffls3
                    End If
                    Chk_DiffStatus = Diffls
                Catch ex As Exception

                End Try

                ' Listing the Com tables in FROM and joining them through Count_Qry4 acts as an
                ' inner join. Only keys present in every table reach the result.
                If gReGroupBy = vbNullString Then

                    If Count_Qry5 = vbNullString Then

                        ' Example with one secondary sheet and no totals: "Select [1].[Invoice] as
                        ' [Invoice],[1].[Count_Invoice] as [Count_Invoice_1],[2].[Count_Invoice]
                        ' as [Count_Invoice_2], ([Count_Invoice_2]-[Count_Invoice_1]) as
                        ' [Diff_2_1] , ... from [Com_1] as [1],[Com_2] as [2] where [1].[Invoice]
                        ' = [2].[Invoice]".
                        gREQryStr = "Select [1].[" + strdupfldname + "] as [" + strdupfldname + "]" + "," + "[1].[" + "Count_" + strdupfldname + "]" + " as [" + "Count_" & strdupfldname + "_1" + "]," + Count_Qry1 + ", " + Count_Qry2 + " " + If(AryTot_1, ",") + " " + AryTot_2 + " " + " from [" + "Com_1" + "]" + " as [1]," + Count_Qry3 + " where " + Count_Qry4

                    Else
                        gREQryStr = "Select [1].[" + strdupfldname + "] as [" + strdupfldname + "]" + "," + "[1].[" + "Count_" + strdupfldname + "]" + " as [" + "Count_" & strdupfldname + "_1" + "]," + Count_Qry1 + ", " + Count_Qry2 + " " + If(AryTot_1, ",") + " " + AryTot_2 + "," + Count_Qry5 + " from [" + "Com_1" + "]" + " as [1]," + Count_Qry3 + " where " + Count_Qry4

                    End If
                Else

                    If Count_Qry5 = vbNullString Then
                        ' The group-by column is taken from table 1 only. The join still matches
                        ' tables on the grouped field alone.
                        gREQryStr = "SELECT [1].[" + strdupfldname + "] as [" + strdupfldname + "]" + "," + "[1].[" + "Count_" + strdupfldname + "]" + " as [" + "Count_" & strdupfldname + "_1" + "]," + Count_Qry1 + ", " + Count_Qry2 + " " + If(AryTot_1, ",") + " " + AryTot_2 + "," + "[1].[" & gReGroupBy + "]" + " from [" + "Com_1" + "]" + " as [1]," + Count_Qry3 + " where " + Count_Qry4
                    Else
                        gREQryStr = "SELECT [1].[" + strdupfldname + "] as [" + strdupfldname + "]" + "," + "[1].[" + "Count_" + strdupfldname + "]" + " as [" + "Count_" & strdupfldname + "_1" + "]," + Count_Qry1 + ", " + Count_Qry2 + " " + If(AryTot_1, ",") + " " + AryTot_2 + "," + Count_Qry5 + "," _
                            + "[1].[" & gReGroupBy + "]" + " from [" + "Com_1" + "]" + " as [1]," + Count_Qry3 + " where " + Count_Qry4
                    End If

                End If

                gReFirstFld = vbNullString
                gReFirstFld = "[" & strdupfldname & "]"

                gReSecFld = Fphysical2 & "$"
                gReIncrVal = vbNullString

                Try

                    ' Builds a bracketed list such as "[A],[B]" from SecFileFldOrder. A failure
                    ' here leaves gReIncrVal partly built.
                    For j = 0 To SecFileFldOrder.Count - 1
                        gReIncrVal = gReIncrVal & "[" & SecFileFldOrder(j).ToString & "]" & ","


                    Next
                    gReIncrVal = gReIncrVal.TrimEnd(","c)
                Catch ex As Exception

                End Try

                EmptyAuditLogVariables()
                ' GFName is copied here, before it is reset to "CompareMultipleFiles" below, so
                ' the audit variables hold its earlier value.
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = setabname ' Not Needed But assigned
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld
                Try
                    GFName = "CompareMultipleFiles"
                    ' In template mode the queries are not executed. Single quotes are doubled so
                    ' the SQL text can be stored inside a quoted literal. Extqry holds only the
                    ' query for the last secondary sheet.
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Relate- Compare Files"
                        ALgReMinVal = sqry.Replace("'", "''") ' For Code Optimization Log Should Always Show The Exact Query Caz Field Name To Be Inserted Has To Be Replaced As Minval And MaxVal
                        ALgReMaxVal = Extqry.Replace("'", "''")
                        gReintFld = gREQryStr.Replace("'", "''")
                        AddTo_TemplateLog(1)
                    Else


                        Dim Frmshownav As New FrmNavigate
                        STartProgressBar()
                        With Frmshownav

                            ' After a True result, cDs.Tables(0) is read for the row count. A
                            ' False result shows WINCER_Err_Msg and leaves the method without
                            ' writing the audit log.
                            If FrmResultsEarlyBinding() Then

                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar() 'Ex: 3.8.18
                                    Load_to_EmptyExcelSheet()
                                Else
                                    Load_to_Excel_Sheet()
                                End If

                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar() 'Ex: 3.8.18
                                Exit Sub
                            End If

                            ' The audit entry records the number of result rows. An empty result,
                            ' loaded to the empty sheet, is logged with 0.
                            AddToAuditLog(cDs.Tables(0).Rows.Count)


                            .DataGridView1.DoubleBuffered(True)


                        End With

                    End If
                Catch ex As Exception
                    ' A failure while running or logging only stops the progress bar and reports.
                    ' The Using block still disposes the workbook connection.
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                End Using
            Catch ex As Exception

                ' This Catch covers everything from the group-by lookup onward, including the
                ' rethrow from the totals step.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        Catch ex As Exception

        End Try


    End Sub

End Class
