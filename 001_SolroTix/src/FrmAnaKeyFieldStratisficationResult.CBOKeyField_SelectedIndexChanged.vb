' Recomputes the stratification table for only those rows whose key field matches the value chosen
' in CBOKeyField, or reloads the unfiltered strata through LoadStrataResults when "None" is
' chosen. The chosen value is first written as a SQL literal that fits the field's type. The
' handler then reads the filtered table's overall count and sum to use as divisors, and builds one
' UNION ALL query with a Blanks branch, a Lower Bound branch, one branch per stratum and an Upper
' Bound branch. That query is wrapped in an outer grouping query whose result fills DataGridView1.
' It depends on shared state set outside this handler: gReFirstFld, gReSecFld, gReActualcond,
' gReGroupBy, gReGroupByQry, the gLowerBound and gUpperBound lists, tabname and s. Option Compare
' Text makes every string = in the file case-insensitive, so "none", "TEXT" or "date" also match.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word
Imports ChartSamples.Charts.ChartUI
Imports SolroTix.ExcelFunctionalities
Imports SolroTix.CustomTabControl
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports SolroTix.ExtensionMethods.ExtensionMethods
Imports System.Web.UI.WebControls
Imports SolroTix.ExpandableGridView
Imports BrightIdeasSoftware
Imports SolroTix.JSONClass
Imports Microsoft.Office.Interop
Imports DataTable = System.Data.DataTable
Imports System.Net.Http
Imports Microsoft.Win32.TaskScheduler
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    Private Sub CBOKeyField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBOKeyField.SelectedIndexChanged
        ' Each path out of this handler, including the error path, reaches EndPrb to match this
        ' call.
        StartPrB()
        If CBOKeyField.SelectedItem.ToString = "None" Then
            LoadStrataResults()
            EndPrb()
        Else
            Dim wherecondBi As String
            Dim wherecondSum As String
            Dim wherecondBis As String
            Dim conn As OleDbConnection = Nothing
            Try
                Dim i As Integer
                i = 0
                Dim stinser As String
                Dim cylength As Long
                Dim sumylength As Double
                Dim strsql As String = Nothing

                Dim CBOKeyFieldValueCoversion As String = Nothing
                ' The field type is looked up only on the local path. When Svr_sCAAT_Active is
                ' set, strsql stays Nothing, which matches neither "text" nor "Date", so the plain
                ' branch is taken.
                If Not Svr_sCAAT_Active Then
                    strsql = CompPriFlds(LabelIndex.Text)
                End If

                If (strsql = "text") Then
                    ' Text values become SQL string literals with apostrophes doubled, e.g. O'Neil
                    ' becomes 'O''Neil'.
                    CBOKeyFieldValueCoversion = "'" & Replace(Me.CBOKeyField.Text, "'", "''") & "'"
                ElseIf (strsql = "Date") Then
                    Dim CBOKeyFieldVal As String = Me.CBOKeyField.Text
                    ' Maps a Nothing text to an empty string so the later Len check reads 0.
                    Dim CBOKeyFieldVal1 As String = If(CStr(CBOKeyFieldVal) Is Nothing, "", Me.CBOKeyField.Text)
                    CBOKeyFieldVal = CStr(CBOKeyFieldVal1)
                    If Svr_sCAAT_Active = False Then
                        ' Dates are wrapped in the ACE CDate function so the key field is compared
                        ' with a date value; in server mode the converted value is left as
                        ' Nothing.
                        CBOKeyFieldValueCoversion = "CDate('" & Replace(CBOKeyFieldVal, "'", "''") & "')"
                    End If
                Else
                    Dim CBOKeyFieldVal As String = Me.CBOKeyField.Text
                    Dim CBOKeyFieldVal1 As String = If(CStr(CBOKeyFieldVal) Is Nothing, "", Me.CBOKeyField.Text)
                    CBOKeyFieldVal = CStr(CBOKeyFieldVal1)
                    ' Other types, such as numbers, go into the SQL unquoted, e.g. 250 gives
                    ' [Field]=250.
                    CBOKeyFieldValueCoversion = CBOKeyFieldVal
                End If
                'Exchange data to datagridview


                If Svr_sCAAT_Active = False Then
                    ' gREeCAATDemo selects the Access database; otherwise the workbook at s is
                    ' opened through the ACE Excel driver with the first row read as headers.
                    If gREeCAATDemo Then
                        conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                    conn.Open()
                    ' COUNT over the first field with the same saved condition gives the divisor
                    ' for PercentageOfCount; SQL COUNT(column) skips nulls. The aggregate returns
                    ' a single row, so the loop stores one value.
                    wherecondBi = " SELECT COUNT(" & (gReFirstFld) & ") FROM [" & tabname & "] " & gReActualcond & ""
                    Dim cmdB As OleDbCommand = New OleDbCommand(wherecondBi, conn)
                    Dim drB As OleDbDataReader = cmdB.ExecuteReader()
                    While drB.Read()
                        cylength = (drB(0))
                    End While
                    drB.Close()
                    cmdB.Cancel()

                    wherecondSum = " SELECT SUM(" & (gReSecFld) & ")  FROM [" & tabname & "] " & gReActualcond & ""
                    Dim cmdSum As OleDbCommand = New OleDbCommand(wherecondSum, conn)
                    drB = cmdSum.ExecuteReader()
                    While drB.Read()
                        ' The SUM is assigned to a Double, so a fractional total such as 1234.56
                        ' is kept as the divisor; a null SUM leaves it at 0.
                        If Not IsDBNull(drB(0)) Then sumylength = (drB(0))

                    End While
                    drB.Close()
                    cmdSum.Cancel()

                    ' An empty key value makes every branch filter with isnull([key]) instead of
                    ' an equality test, since an empty literal would not match null cells.
                    Dim length As Integer = Len(CBOKeyField.Text)
                    ' When the stratified field and the summed field are the same column, each
                    ' branch selects it only once, so the derived table t has a single column of
                    ' that name for the outer COUNT and SUM.
                    If LCase(gReFirstFld) = LCase(gReSecFld) Then
                        If length = 0 Then
                            ' Each branch tags its rows with a fixed range1 label. Replace swaps
                            ' only the first WHERE of gReActualcond, matched case-insensitively,
                            ' for " and ", so the saved filter joins this branch's own WHERE; e.g.
                            ' "WHERE Region='N'" becomes " and  Region='N'".
                            wherecondBis = " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") and isnull([" & LabelIndex.Text & "]) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " Union all"
                        Else
                            wherecondBis = " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " Union all"
                        End If

                    Else
                        If length = 0 Then
                            wherecondBis = " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") and isnull([" & LabelIndex.Text & "]) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " Union all"
                        Else
                            wherecondBis = " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " Union all"
                        End If
                    End If
                    If LCase(gReFirstFld) = LCase(gReSecFld) Then
                        If length = 0 Then
                            ' Lower Bound collects values below the first stratum's lower bound,
                            ' gLowerBound(0).
                            wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & " and isnull([" & LabelIndex.Text & "]) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " Union all"
                        Else
                            wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & " and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " Union all"
                        End If

                    Else
                        If length = 0 Then
                            wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & " and isnull([" & LabelIndex.Text & "]) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " Union all"
                        Else
                            wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & " and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " Union all"
                        End If
                    End If

                    If LCase(gReFirstFld) = LCase(gReSecFld) Then
                        If length = 0 Then
                            ' One branch per stratum, inclusive at both ends, labelled e.g.
                            ' 'Strata 2 >=100 to <= 500'. After the loop i equals
                            ' gLowerBound.Count, so gUpperBound(i - 1) below is the last stratum's
                            ' upper bound.
                            For i = 0 To gLowerBound.Count - 1
                                Dim b = i + 1
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata " & b & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " and isnull([" & LabelIndex.Text & "])  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " union all"
                            Next

                        Else
                            For i = 0 To gLowerBound.Count - 1
                                Dim b = i + 1
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata " & b & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " union all"
                            Next
                        End If
                        ' Under Option Compare Text, = Nothing is also true for an empty string,
                        ' so this covers both unset and blank grouping.
                        If gReGroupBy = Nothing Then
                            If length = 0 Then
                                ' This last branch closes the derived table t that stinser opens.
                                ' Ordering by val(mid(range1,8,2)) reads the two characters after
                                ' "Strata ": "Strata 3 >=..." gives val("3 ")=3 and "Strata 12
                                ' ..." gives 12, while Blanks, Lower Bound and Upper Bound all
                                ' give 0 and sort ahead of the strata.
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " and isnull([" & LabelIndex.Text & "]) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
                            Else
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
                            End If

                        Else
                            ' gReGroupBy carries a trailing comma so it can sit directly before
                            ' the next column in the strata branches. Here the comma is dropped so
                            ' that ", " and "GROUP BY x, t.range1" can be written explicitly. The
                            ' shared variable is changed in place and restored further down.
                            gReGroupBy = gReGroupBy.TrimEnd(",")
                            If length = 0 Then
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " and isnull([" & LabelIndex.Text & "]) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & ")t  GROUP BY " & gReGroupBy & ", t.range1 order by val(mid(t.range1,8,2))"
                            Else
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " )t  GROUP BY " & gReGroupBy & ", t.range1 order by val(mid(t.range1,8,2))"
                            End If

                        End If


                    End If
                    If LCase(gReFirstFld) <> LCase(gReSecFld) Then
                        If length = 0 Then
                            For i = 0 To gLowerBound.Count - 1
                                Dim b = i + 1
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & b & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " and isnull([" & LabelIndex.Text & "]) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " union all"
                            Next

                        Else
                            For i = 0 To gLowerBound.Count - 1
                                Dim b = i + 1
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & b & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " union all"
                            Next
                        End If
                        If gReGroupBy = Nothing Then
                            If length = 0 Then
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " and isnull([" & LabelIndex.Text & "]) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & ")t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
                            Else
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
                            End If
                        Else
                            ' In this branch gReGroupBy still ends with its comma, which is what
                            ' separates it from t.range1, e.g. "GROUP BY Region, t.range1".
                            If length = 0 Then
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " and isnull([" & LabelIndex.Text & "]) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & ")t  GROUP BY " & gReGroupBy & " " & "t.range1 order by val(mid(t.range1,8,2))"
                            Else
                                wherecondBis = wherecondBis & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " and [" & LabelIndex.Text & "]=" & CBOKeyFieldValueCoversion & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " )t  GROUP BY " & gReGroupBy & " " & "t.range1 order by val(mid(t.range1,8,2))"
                            End If

                        End If

                    End If
                    ' Brackets are stripped only to build the output column aliases, e.g. [Amount]
                    ' yields Count_Amount and Sum_Amount; the bracketed name is still used inside
                    ' the aggregates.
                    Dim Firstfldtrim = gReFirstFld
                    Firstfldtrim = Firstfldtrim.TrimStart("[")
                    Firstfldtrim = Firstfldtrim.TrimEnd("]")

                    Dim secondfldTrim = gReSecFld
                    secondfldTrim = secondfldTrim.TrimStart("[")
                    secondfldTrim = secondfldTrim.TrimEnd("]")
                    If gReGroupBy = Nothing Then
                        ' The outer query ends with "FROM (" and wherecondBis supplies the
                        ' subquery plus its closing ")t GROUP BY ...". Each range's count and sum
                        ' are divided by the totals read above, e.g. 30 of 120 rows gives 25. The
                        ' sum is written with the invariant culture, so a total such as 1234.56
                        ' keeps a period whatever the regional setting.
                        stinser = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & Firstfldtrim & "], " & " round((((COUNT(" & gReFirstFld & ")*100)/" & cylength & ")),2) AS [PercentageOfCount_" & Firstfldtrim & "],  " & "(SUM(" & gReSecFld & ")) AS [Sum_" & secondfldTrim & "], " & " round(((((SUM(" & gReSecFld & "))*100)/" & sumylength.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & secondfldTrim & "] " & " FROM  ( " & wherecondBis
                    Else
                        ' With grouping, gReGroupByQry adds the grouping columns to the outer
                        ' select list.
                        stinser = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & Firstfldtrim & "], " & " round((((COUNT(" & gReFirstFld & ")*100)/" & cylength & ")),2) AS [PercentageOfCount_" & Firstfldtrim & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & secondfldTrim & "], " & " round(((((SUM(" & gReSecFld & "))*100)/" & sumylength.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & secondfldTrim & "] ," & gReGroupByQry & " FROM  ( " & wherecondBis
                    End If
                    'Data source
                    'Fill Data grid view
                    Try
                        ' Puts gReGroupBy back into its comma-terminated form by trimming commas
                        ' and appending one, which the strata branches expect on the next run. An
                        ' unset or empty value is left alone.
                        If gReGroupBy = Nothing Or gReGroupBy = "" Then

                        Else

                            gReGroupBy = gReGroupBy.Trim(",")
                            gReGroupBy = gReGroupBy & ","
                        End If

                    Catch ex As Exception

                    End Try
                    ' The final query runs through FillDataset rather than conn; conn serves only
                    ' the two totals above.
                    cDs = FillDataset(stinser, Data.CommandType.Text, Nothing)
                    DataGridView1.DoubleBuffered(True)
                    DataGridView1.DataSource = cDs.Tables(0)

                    conn.Close()
                End If
                EndPrb()

            Catch ex As Exception
                ' On any failure the form is closed and a generic message is shown. The handler
                ' then exits before the grid settings and record count below are refreshed.
                If conn IsNot Nothing Then conn.Close()
                EndPrb()
                Me.Close()
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The Excel cursor is reset here because Exit Sub skips the reset further down.
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End Try

            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            ' Reapplies grid formatting to the new rows and then updates the record label.
            ' TotalRec is read from the same grid, so the label shows matching figures such as
            ' "6/6 Records".
            ResultDataGridViewSettings()
            TotalRec = DataGridView1.RowCount
            lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"
            Me.Cursor = Cursors.Default
            UpDateMyStatus()

            EndPrb()
        End If
    End Sub

End Class
