' Compares a primary and a secondary worksheet by a chosen key field and shows or logs the result.
' It checks the form's selections, turns the filter options into a WHERE clause, and groups each
' sheet by the key into two scratch tables, Com_1 and Com_2, with OLE DB SELECT INTO. It then
' composes a three-part UNION ALL query over those tables into gREQryStr and copies the run's
' parameters into the audit-log globals. The steps must run in this order, because each later
' query string reads columns or tables the earlier ones create. Option Compare Text makes every =
' and <> between strings here case-insensitive, including the workbook-name match and the Compare
' By versus Group By check.
Option Compare Text
Imports System.Data.OleDb
Imports WINCER_TAB.CustomTabControl
Imports WINCER_Tab
Imports System.IO
Imports ExcelODBCConn
Imports Microsoft.Office.Interop
Imports System.Drawing.Imaging
Imports System.IO.Path
Imports WINCER_GRD
Imports SolroTix.ExtensionMethods
Imports System.Management

Imports Microsoft.Win32.TaskScheduler

Partial Public Class Frm_CompareFiles
    Inherits Form

#Region "Mul_LoadWorkBooks"
    ''' <summary>
    ''' Builds and runs the comparison for each workbook in AryWorkbookList, reading the sheet,
    ''' field and option choices from this form's controls and leaving its results in shared
    ''' globals.
    ''' </summary>
    Private Sub Load_MultipleWorkbook()
        Call STartProgressBar()

        ErrorProvider1.Clear()

        ' Clears the shared globals first, so values left from an earlier run cannot leak into
        ' this one's query or audit record.
        Call EmptyGlobalVariables()

        ' The three required choices are checked in order, and the first one missing is flagged on
        ' its own control before the method returns.
        If (Mul_cboPrimarySheet.SelectedItem Is Nothing) Then
            ErrorProvider1.SetError(Mul_cboPrimarySheet, "Select Primary sheet")
            Exit Sub
        End If

        If (Mul_cboSecondarySheet.SelectedItem Is Nothing) Then
            ErrorProvider1.SetError(Mul_cboSecondarySheet, "Select Secondary sheet")
            Exit Sub
        End If

        If (Mul_CboGroupBy.SelectedItem Is Nothing) Then
            ErrorProvider1.SetError(Mul_CboGroupBy, "Select Compare by field")
            Exit Sub
        End If


        ' When several boxes are checked, the last checked item wins, because each match
        ' overwrites gReGroupBy.
        For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
            If lstGrpSelFlds.GetItemChecked(i) = True Then
                gReGroupBy = lstGrpSelFlds.Items(i).ToString
            End If
        Next

        ' A string compared with Nothing in VB counts as empty, so this block runs only when some
        ' Group By field was checked.
        If gReGroupBy <> Nothing Then
            If SecLstFld.Contains(gReGroupBy) = False Then
                MessageBox.Show("Selected Group By Field is not available in the secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Tab_Main.SelectedIndex = 2
                Exit Sub
            Else

                ' This check is case-insensitive, so "Region" and "REGION" count as the same field
                ' and are rejected.
                If Mul_CboGroupBy.SelectedItem.ToString = gReGroupBy Then
                    MessageBox.Show("Compare By field and Group By field cannot be the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Tab_Main.SelectedIndex = 0
                    Exit Sub
                End If
            End If
        End If

        Dim PrimarySumfield As New ArrayList
        Dim SecondarySumfield As New ArrayList

        Dim pri_count As Integer = 0
        Dim sec_count As Integer = 0

        ' Sum fields are gathered only in the Both mode. Each side needs at least one checked
        ' field, and both sides need the same number of them.
        If Mul_Opt_Both.Checked = True Then

            For i As Integer = 0 To Mul_Chlb_PriFld.Items.Count - 1
                If Mul_Chlb_PriFld.GetItemChecked(i) Then
                    PrimarySumfield.Add(Mul_Chlb_PriFld.Items(i).ToString)
                    pri_count = pri_count + 1

                End If
            Next

            If pri_count = 0 Then
                Tab_Main.SelectedIndex = 0
                MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            For i As Integer = 0 To Mul_Chlb_SecFld.Items.Count - 1
                If Mul_Chlb_SecFld.GetItemChecked(i) Then

                    SecondarySumfield.Add(Mul_Chlb_SecFld.Items(i).ToString)

                    sec_count = sec_count + 1

                End If
            Next

            If sec_count = 0 Then
                Tab_Main.SelectedIndex = 0
                MessageBox.Show("Select a numeric field to total in the Secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Only the counts are compared. The names are not, and the two lists need not line up
            ' by position, since differences are paired later through lstDifferenceFlds.
            If pri_count <> sec_count Then
                Tab_Main.SelectedIndex = 0
                MessageBox.Show("Selected numeric fields under Primary file and Secondary file are not the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
        End If
        Try

            ' An empty condition box equals Nothing here. For example, Range mode with From 5, To
            ' 9 and the condition Qty > 0 gives " WHERE Qty > 0 AND  sc_no BETWEEN 5 AND 9".
            If OptAll.Checked And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text)
            ElseIf OptRange.Checked And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + " sc_no BETWEEN " + txtFrom.Text + " AND " + txtTo.Text
            ElseIf OptRange.Checked And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text) + " AND " + " sc_no BETWEEN " + txtFrom.Text + " AND " + txtTo.Text

            End If

            'Added on 30-06-2021
            If gReActualcond <> Nothing Then


                ' Square brackets are stripped so that every field name appears bare before it is
                ' requalified with the A alias that both aggregate queries use.
                gReActualcond = gReActualcond.Replace("[", "")
                gReActualcond = gReActualcond.Replace("]", "")
                Dim fldNames As New List(Of String)
                ' Collects, escaped for a regex, each known field name found anywhere in the
                ' condition text. This is a plain substring test, and the regex below then limits
                ' the matches to whole words.
                For i As Integer = 0 To gCFAllFields.Count - 1
                    If gReActualcond.Contains(gCFAllFields(i)) Then
                        fldNames.Add(System.Text.RegularExpressions.Regex.Escape(gCFAllFields(i)))
                    End If
                Next
                If fldNames.Count > 0 Then
                    ' Sorting longest first makes the alternation try "Amount Due" before
                    ' "Amount", so the longer name is not cut at its prefix.
                    fldNames.Sort(Function(x, y) y.Length.CompareTo(x.Length))
                    ' Each whole-word field name outside single quotes becomes A.[name]; the
                    ' lookahead checks that an even number of quotes follows. Example: "Amount > 5
                    ' AND Region = 'Amount'" becomes "A.[Amount]  > 5 AND A.[Region]  = 'Amount'".
                    gReActualcond = System.Text.RegularExpressions.Regex.Replace(gReActualcond, "(?<!\w)(" & String.Join("|", fldNames) & ")(?!\w)(?=(?:[^']*'[^']*')*[^']*$)", "A.[$1] ")
                End If

                ' The range column added by Range mode is not requalified by the regex unless it
                ' is in gCFAllFields, so it is qualified here.
                If LCase(gReActualcond).Contains("sc_no") Then
                    gReActualcond = gReActualcond.Replace("sc_no", "A.[sc_no]")
                End If


            End If


        Catch ex As Exception

        End Try

        Try
            ' For each listed workbook, the open active one is read through its FullName, and any
            ' other is opened from xDirect.
            For i As Integer = 0 To AryWorkbookList.Count - 1
                If AryWorkbookList(i).ToString = Globals.ThisAddIn.Application.ActiveWorkbook.Name Then

                    Wrkbk = AryWorkbookList(i).ToString
                    Wrkbk1 = AryWorkbookList(i).ToString
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Else

                    Wrkbk = AryWorkbookList(i).ToString
                    Wrkbk1 = AryWorkbookList(i).ToString
                    s = xDirect & Wrkbk

                    ' Opening a workbook makes it the active one, which the ShtName line below
                    ' relies on.
                    Globals.ThisAddIn.Application.Workbooks.Open(xDirect & Wrkbk)

                End If

                ShtName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Drops the last five characters, so "Sales.xlsx" gives "Sales".
                ShtName = ShtName.Substring(0, ShtName.Length - 5)

                Try
                    Dim ViewStr As String = Nothing
                    Dim View_Str As String = Nothing
                    Dim FinalQryStr As String = Nothing
                    Dim Final_Qry_Str As String = Nothing
                    Dim StrGroupBy As String = Mul_CboGroupBy.SelectedItem.ToString

                    Dim newViewStr As String = Nothing
                    Dim new_ViewStr As String = Nothing

                    Dim PriFieldsView As String = Nothing
                    Dim SecFieldsView As String = Nothing

                    Dim PriFieldsZero As String = Nothing
                    Dim SecFieldsZero As String = Nothing

                    ' Each checked primary field becomes a selected column plus its count, e.g.
                    ' "A.[Region] as [Region], Count(A.[Region]) as [Count_Region],", and is also
                    ' added to PriFieldsView for the GROUP BY.
                    For k As Integer = 0 To Chk_PrimaryShtFlds.CheckedItems.Count - 1
                        Dim PriFields As String = Nothing
                        PriFields = Chk_PrimaryShtFlds.CheckedItems(k).ToString

                        newViewStr = newViewStr + "A.[" + PriFields + "] as [" + PriFields + "], Count(A.[" + PriFields + "]) as [Count_" + PriFields + "]" + ","
                        PriFieldsView = PriFieldsView + "A.[" + PriFields + "]" + ","

                    Next

                    Try
                        ' When no field is checked, PriFieldsView is Nothing and TrimEnd throws.
                        ' The empty Catch keeps it Nothing, and the checks below treat that as no
                        ' extra columns.
                        PriFieldsView = PriFieldsView.TrimEnd(",")
                    Catch ex As Exception

                    End Try

                    For k As Integer = 0 To Chk_SecondaryShtFlds.CheckedItems.Count - 1
                        Dim SecFields As String = Nothing
                        SecFields = Chk_SecondaryShtFlds.CheckedItems(k).ToString

                        new_ViewStr = new_ViewStr + "A.[" + SecFields + "] as [" + SecFields + "], Count(A.[" + SecFields + "]) as [Count_" + SecFields + "]" + ","
                        SecFieldsView = SecFieldsView + "A.[" + SecFields + "]" + ","

                    Next

                    Try
                        SecFieldsView = SecFieldsView.TrimEnd(",")
                    Catch ex As Exception

                    End Try

                    ' Both select lists begin with the key column and its count. For key Id this
                    ' gives " A.[Id] as [Id], count(A.[Id]) as [Count_Id]," followed by the extra
                    ' field columns.
                    ViewStr = " A.[" + StrGroupBy + "] as [" + StrGroupBy + "]" + ", count(A.[" + StrGroupBy + "]) as [Count_" + StrGroupBy + "]," + newViewStr
                    View_Str = " A.[" + StrGroupBy + "] as [" + StrGroupBy + "]" + ", count(A.[" + StrGroupBy + "]) as [Count_" + StrGroupBy + "]," + new_ViewStr

                    For p As Integer = 0 To PrimarySumfield.Count - 1
                        ViewStr = ViewStr + "Sum(A.[" & PrimarySumfield(p) & "]) as [Total_" & PrimarySumfield(p).ToString & "],"

                    Next
                    ' Drops the last separator, which is the comma after Count_ when there are
                    ' neither extra fields nor sums.
                    ViewStr = ViewStr.TrimEnd(",")

                    For p As Integer = 0 To SecondarySumfield.Count - 1

                        View_Str = View_Str + "Sum(A.[" & SecondarySumfield(p) & "]) as [Total_" & SecondarySumfield(p).ToString & "],"

                    Next
                    View_Str = View_Str.TrimEnd(",")

                    Dim NewPriFieldsView As String = Nothing
                    Dim NewSecFieldsView As String = Nothing

                    ' Extra selected fields are not aggregated, so they must also appear in GROUP
                    ' BY. The leading comma appends them after the key.
                    If PriFieldsView = Nothing Then
                    Else
                        NewPriFieldsView = "," + PriFieldsView
                    End If

                    If SecFieldsView = Nothing Then
                    Else
                        NewSecFieldsView = "," + SecFieldsView
                    End If

                    If gReGroupBy = Nothing Then

                        ' SELECT INTO writes the grouped primary rows into table Com_1 of the
                        ' external Access database named in the bracketed path. The filter text is
                        ' the same one that the regex above qualified with alias A.
                        FinalQryStr = "Select " + ViewStr + " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" + tabname + "] A " + gReActualcond +
                                       " group by A.[" + StrGroupBy + "] " + NewPriFieldsView

                        ' The trailing $ is how the Excel OLE DB provider names a whole worksheet
                        ' as a table.
                        Final_Qry_Str = "Select " + View_Str + " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_2] from [" + Mul_cboSecondarySheet.SelectedItem.ToString + "$] A " + gReActualcond +
                                        " group by A.[" + StrGroupBy + "] " + NewSecFieldsView

                    Else

                        ' With a Group By field, that field is both selected and grouped, so each
                        ' key is split further by its value.
                        FinalQryStr = "Select " + ViewStr + ",[A].[" + gReGroupBy + "] as [" + gReGroupBy + "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" + tabname + "] A " + gReActualcond +
                                       " group by A.[" + StrGroupBy + "],[A].[" + gReGroupBy + "] " + NewPriFieldsView

                        Final_Qry_Str = "Select " + View_Str + ",[A].[" + gReGroupBy + "] as [" + gReGroupBy + "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_2] from [" + Mul_cboSecondarySheet.SelectedItem.ToString + "$] A " + gReActualcond +
                                        " group by A.[" + StrGroupBy + "],[A].[" + gReGroupBy + "] " + NewSecFieldsView

                    End If



                    ' SELECT INTO fails if the target table already exists, so both scratch tables
                    ' are dropped before they are rebuilt.
                    Call DropIfExists("Com_1")
                    Call DropIfExists("Com_2")

                    ' HDR=YES makes the first sheet row supply the column names used in the
                    ' bracketed field references.
                    Dim MyConn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    Dim MyCommand As OleDbCommand = Nothing
                    Dim MyAdapter As OleDbDataAdapter = Nothing


                    ' Both SELECT INTO statements run on one connection to workbook s, and the
                    ' Finally releases it even if one of them throws.
                    MyConn.Open()
                    Try
                        MyCommand = New OleDbCommand(FinalQryStr, MyConn)
                        MyCommand.ExecuteNonQuery()
                        MyCommand.Cancel()

                        MyCommand = New OleDbCommand(Final_Qry_Str, MyConn)
                        MyCommand.ExecuteNonQuery()
                        MyCommand.Cancel()
                    Finally
                        MyConn.Dispose()
                    End Try

                    Dim pris As String = Nothing
                    Dim secs As String = Nothing
                    Dim diffs As String = Nothing

                    Dim Pri_Priqry As String = Nothing
                    Dim Pri_Secqry As String = Nothing

                    Dim Sec_Priqry As String = Nothing
                    Dim Sec_Secqry As String = Nothing


                    Try
                        'pri_sec_sum_fields
                        For k As Integer = 0 To PrimarySumfield.Count - 1
                            ' pris keeps its trailing comma because secs or Sec_Priqry follows it
                            ' directly in the final query, so that comma is the separator between
                            ' them.
                            pris = pris + "A.[Total_" & PrimarySumfield(k) & "] as [Pri_Total_" & PrimarySumfield(k).ToString & "],"


                            ' Sec_Secqry holds zero primary totals for secondary-only rows, with
                            ' the same Pri_Total_ aliases, so the UNION ALL columns line up by
                            ' position.
                            Sec_Secqry = Sec_Secqry + "0 as [Pri_Total_" + PrimarySumfield(k).ToString + "],"
                        Next

                        If pris IsNot Nothing Then

                            pris = "," + pris

                            Sec_Secqry = "," + Sec_Secqry
                        End If

                        For k As Integer = 0 To SecondarySumfield.Count - 1
                            secs = secs + "B.[Total_" & SecondarySumfield(k) & "] as [Sec_Total_" & SecondarySumfield(k).ToString & "],"

                            Sec_Priqry = Sec_Priqry + "0 as [Sec_Total_" + SecondarySumfield(k).ToString + "],"

                        Next

                        ' With no sum fields, secs is Nothing and TrimEnd throws. The Catch then
                        ' leaves the total strings empty, and the queries carry no total columns.
                        secs = secs.TrimEnd(",")

                        Sec_Priqry = Sec_Priqry.TrimEnd(",")

                    Catch ex As Exception

                    End Try

                    Try

                        For k As Integer = 0 To lstDifferenceFlds.Items.Count - 1

                            Dim txtItemVal As String = Nothing
                            txtItemVal = lstDifferenceFlds.Items(k).ToString
                            ' Items have the form "Pri--->Sec" and are split at the arrow. For
                            ' example, "Amount--->Amt" gives Diff_Pri_Sec_Amount =
                            ' A.[Total_Amount] - B.[Total_Amt]. Both names must be among the
                            ' summed fields, or the Total_ columns do not exist.
                            Dim spIt As String() = txtItemVal.Split(New String() {"--->"}, StringSplitOptions.None)

                            Dim PriTotField As String = Nothing
                            Dim SecTotField As String = Nothing

                            PriTotField = "A.[Total_" + spIt(0).ToString + "]"
                            SecTotField = "B.[Total_" + spIt(1).ToString + "]"

                            diffs = diffs + "(" + PriTotField + "-" + SecTotField + ") as [Diff_Pri_Sec_" + spIt(0).ToString + "],"

                            ' Rows present on only one side use the single existing total minus
                            ' zero under the same Diff_Pri_Sec_ alias, so every UNION branch has
                            ' the same columns. Secondary-only rows keep the secondary total
                            ' positive.
                            Pri_Priqry = Pri_Priqry + "(" + PriTotField + "-0) as [Diff_Pri_Sec_" + spIt(0).ToString + "],"
                            Pri_Secqry = Pri_Secqry + "(" + SecTotField + "-0) as [Diff_Pri_Sec_" + spIt(0).ToString + "],"

                        Next

                        diffs = diffs.TrimEnd(",")
                        Pri_Priqry = Pri_Priqry.TrimEnd(",")
                        Pri_Secqry = Pri_Secqry.TrimEnd(",")

                        ' The leading commas are added only when at least one difference pair
                        ' exists, so an empty list adds nothing to the SELECT.
                        If diffs IsNot Nothing Then

                            diffs = "," + diffs
                            Pri_Priqry = "," + Pri_Priqry
                            Pri_Secqry = "," + Pri_Secqry

                        End If

                    Catch ex As Exception

                    End Try


                    Try
                        ' Only a non-empty PriFieldsView gets the leading comma it needs after the
                        ' Difference column.
                        If PriFieldsView = Nothing Then
                            SecFieldsView = SecFieldsView.TrimStart(",")
                        Else
                            PriFieldsView = "," + PriFieldsView
                            PriFieldsZero = ",0"
                        End If


                        If SecFieldsView = Nothing Then

                        Else
                            ' SecFieldsView was built with alias A for the Com_2 query. In the
                            ' final query Com_2 is aliased B, so the prefix is switched.
                            SecFieldsView = SecFieldsView.Replace("A.", "B.")
                            SecFieldsView = "," + SecFieldsView
                            SecFieldsZero = ",0"
                        End If


                    Catch ex As Exception

                    End Try

                    If gReGroupBy = Nothing Then

                        ' Three UNION ALL parts: keys found in both tables, keys only in Com_1
                        ' with a secondary count of 0, and keys only in Com_2 with a primary count
                        ' of 0. Each part lists its columns in the same order.
                        gREQryStr = "SELECT A.[" + StrGroupBy + "] as [" + StrGroupBy + "],A.[Count_" + StrGroupBy + "] as [Pri_Count_" + StrGroupBy + "],B.[Count_" + StrGroupBy + "] as [Sec_Count_" + StrGroupBy + "], ([Pri_Count_" + StrGroupBy + "]-[Sec_Count_" + StrGroupBy + "]) as [Difference]  " + PriFieldsView + " " + SecFieldsView + " " + pris + " " + secs + diffs + " from [Com_1] as [A],[Com_2] as [B] where A.[" + StrGroupBy + "]=B.[" + StrGroupBy + "]" +
                        "  " +
                        "Union All SELECT A.[" + StrGroupBy + "] as [" + StrGroupBy + "],A.[Count_" + StrGroupBy + "] as [Pri_Count_" + StrGroupBy + "],0 as [Sec_Count_" + StrGroupBy + "], ([Pri_Count_" + StrGroupBy + "]-[Sec_Count_" + StrGroupBy + "]) as [Difference]    " + PriFieldsView + " " + SecFieldsView + " " + pris + " " + Sec_Priqry + Pri_Priqry + " from [Com_1] as [A] WHERE NOT EXISTS (Select [" + StrGroupBy + "] from [Com_2] as [B] where A.[" + StrGroupBy + "]=B.[" + StrGroupBy + "])" +
                        " union All SELECT B.[" + StrGroupBy + "] as [" + StrGroupBy + "],0 as [Pri_Count_" + StrGroupBy + "],B.[Count_" + StrGroupBy + "] as [Sec_Count_" + StrGroupBy + "], ([Sec_Count_" + StrGroupBy + "]-[Pri_Count_" + StrGroupBy + "]) as [Difference]    " + PriFieldsView + " " + SecFieldsView + " " + Sec_Secqry + " " + secs + Pri_Secqry + " from [Com_2] as [B] WHERE NOT EXISTS (Select [" + StrGroupBy + "] from [Com_1] as [A] where A.[" + StrGroupBy + "]=B.[" + StrGroupBy + "])"

                    Else

                        ' Same three parts, but a row matches only when both the key and the Group
                        ' By value agree, and that value is appended as the last column of each
                        ' part.
                        gREQryStr = "SELECT A.[" + StrGroupBy + "] as [" + StrGroupBy + "],A.[Count_" + StrGroupBy + "] as [Pri_Count_" + StrGroupBy + "],B.[Count_" + StrGroupBy + "] as [Sec_Count_" + StrGroupBy + "], ([Pri_Count_" + StrGroupBy + "]-[Sec_Count_" + StrGroupBy + "]) as [Difference]  " + PriFieldsView + " " + SecFieldsView + " " + pris + " " + secs + diffs +
                        ",[A].[" + gReGroupBy + "] from [Com_1] as [A],[Com_2] as [B] where A.[" + StrGroupBy + "]=B.[" + StrGroupBy + "]" +
                        "  and [A].[" + gReGroupBy + "]=[B].[" + gReGroupBy + "] Union All SELECT A.[" + StrGroupBy + "] as [" + StrGroupBy + "],A.[Count_" + StrGroupBy + "] as [Pri_Count_" + StrGroupBy + "],0 as [Sec_Count_" + StrGroupBy + "], ([Pri_Count_" + StrGroupBy + "]-[Sec_Count_" + StrGroupBy + "]) as [Difference]    " + PriFieldsView + " " + SecFieldsView + " " + pris + " " + Sec_Priqry + Pri_Priqry +
                        ",[A].[" + gReGroupBy + "] from [Com_1] as [A] WHERE NOT EXISTS (Select [" + StrGroupBy + "] from [Com_2] as [B] where A.[" + StrGroupBy + "]=B.[" + StrGroupBy + "] and [A].[" + gReGroupBy + "]=[B].[" + gReGroupBy + "]) union All SELECT B.[" + StrGroupBy + "] as [" + StrGroupBy + "],0 as [Pri_Count_" + StrGroupBy + "],B.[Count_" + StrGroupBy + "] as [Sec_Count_" + StrGroupBy + "], ([Sec_Count_" + StrGroupBy + "]-[Pri_Count_" + StrGroupBy + "]) as [Difference]    " + PriFieldsView + " " + SecFieldsView + " " + Sec_Secqry + " " + secs + Pri_Secqry +
                        ",[B].[" + gReGroupBy + "] from [Com_2] as [B] WHERE NOT EXISTS (Select [" + StrGroupBy + "] from [Com_1] as [A] where A.[" + StrGroupBy + "]=B.[" + StrGroupBy + "] and [A].[" + gReGroupBy + "]=[B].[" + gReGroupBy + "])"

                    End If


                    gReFirstFld = Nothing
                    ' gReFirstFld holds the key in bracketed form, e.g. "[Id]".
                    gReFirstFld = "[" & StrGroupBy & "]"

                    gReSecFld = Mul_cboSecondarySheet.SelectedItem.ToString & "$"

                    gReIncrVal = Nothing

                    Try

                        ' Joins the secondary field order into a bracketed list: {"Id","Amt"}
                        ' gives "[Id],[Amt]". An empty list leaves Nothing, and TrimEnd then
                        ' throws into the empty Catch.
                        For k As Integer = 0 To SecFileFldOrder.Count - 1
                            gReIncrVal = gReIncrVal + "[" + SecFileFldOrder(k).ToString + "]" + ","
                        Next
                        gReIncrVal = gReIncrVal.TrimEnd(",")

                    Catch ex As Exception

                    End Try


                    Call EmptyAuditLogVariables()

                    ' These take GFName as it stands before the block below sets it to
                    ' "CompareFiles".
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

                        GFName = "CompareFiles"

                        ' In template mode the run is only recorded in the template log. No
                        ' results window opens.
                        If eCTemp = "Yes" Then
                            temp_GFunName = "Relate- Compare Files"
                            AddTo_TemplateLog(1)
                        Else

                            Dim frmsearch As New FrmNavigate
                            Call STartProgressBar()

                            With frmsearch
                                ' A False return shows WINCER_Err_Msg. A True return with zero
                                ' rows in cDs.Tables(0) shows "No Records Found". Either case
                                ' returns before the dialog opens.
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                    Else
                                        Call EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    Exit Sub
                                End If
                                Call EndProgressBar()

                                Call DataGridView2.DoubleBuffered(True)
                                ' ShowDialog blocks until the results window closes, and only then
                                ' is it disposed.
                                .ShowDialog()
                                .Dispose()
                            End With

                        End If


                    Catch ex As Exception
                        Call EndProgressBar()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try

                    ' The form closes after the first workbook that gets this far.
                    Call Me.Close()


                Catch ex As Exception

                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try


            Next
        Catch ex As Exception

        End Try


        ' Reached after the loop or after an error caught by the outer Try. It stops the progress
        ' bar and closes the form.
        Call EndProgressBar()

        Call Me.Close()

        ' Turns Excel alert dialogs and screen redraw back on before control returns to the
        ' workbook.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub

#End Region

End Class
