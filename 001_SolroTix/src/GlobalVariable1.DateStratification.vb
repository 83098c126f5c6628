' Builds an Access SQL query that buckets the rows of a table by date and returns it as text
' without running it. Before building the text, it opens an OleDb connection to either a fixed
' .mdb file or the workbook at GlobalVariable1.s and reads the row count and the total of the
' value field. Those two numbers are then pasted into the text as percentage divisors. Shared
' fields supply the table, the fields, the filter, the grouping and the bound lists, and other
' shared fields are set once the text is ready. Option Compare Text makes string comparisons such
' as Stratify_CountStatus = "True" case-insensitive, so "true" matches too.
Option Compare Text
Imports SolroTix.ModGlobal
Imports System.Data.OleDb
Imports System.Math
Partial Public Class GlobalVariable1


#Region "Functions for Stratification"

#Region "Function to Load Lower and the Upper Bound Values to ArrayList"
    ''' <summary>
    ''' Returns a new 26-item list of the lowercase letters a to z in order, built fresh on each
    ''' call.
    ''' </summary>
    Public Shared Function LoadValuesToArrayList() As ArrayList
        Dim alphabets As ArrayList
        alphabets = New ArrayList
        Try

            alphabets.Add("a")
            alphabets.Add("b")
            alphabets.Add("c")
            alphabets.Add("d")
            alphabets.Add("e")
            alphabets.Add("f")
            alphabets.Add("g")
            alphabets.Add("h")
            alphabets.Add("i")
            alphabets.Add("j")
            alphabets.Add("k")
            alphabets.Add("l")
            alphabets.Add("m")
            alphabets.Add("n")
            alphabets.Add("o")
            alphabets.Add("p")
            alphabets.Add("q")
            alphabets.Add("r")
            alphabets.Add("s")
            alphabets.Add("t")
            alphabets.Add("u")
            alphabets.Add("v")
            alphabets.Add("w")
            alphabets.Add("x")
            alphabets.Add("y")
            alphabets.Add("z")
        Catch ex As Exception

        End Try

        Return alphabets
    End Function
#End Region

#Region "Date Stratification"
    ''' <summary>
    ''' The query is a UNION ALL of labelled subsets wrapped as derived table t and grouped by
    ''' label. Rows before the first lower bound are labelled Lower Bound, rows within each bound
    ''' pair are labelled Strata n, rows after the last upper bound are labelled Upper Bound, and
    ''' null dates are labelled Blanks. The result is Nothing when neither Stratify_CountStatus nor
    ''' Stratify_PercentageStatus equals "True".
    ''' </summary>
    Public Shared Function DateStratification() As String
        Dim strsql As String = Nothing
        Dim unifiedstring As String = Nothing
        Dim i As Integer = 0

        '*For Total Record Count
        Dim count As Long

        Dim sum As Decimal
        Dim connection As OleDbConnection
        ' Both branches open the connection here, because the count and sum queries below need it
        ' open and it is closed before the SQL text is built.
        If gREeCAATDemo = True Then
            connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;") '--for eCAAT Trail version
            ''**For Table Record
            connection.Open()
        Else
            ' HDR=YES makes the first sheet row supply the column names that gReFirstFld and
            ' gReSecFld refer to.
            connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended" _
                               & " Properties=""Excel 12.0;HDR=YES;""")
            ''**For Table Record
            connection.Open()
        End If

        '*For Total Count
        Try
            ' IsNull returns True or False and never Null, so COUNT here counts every row that
            ' passes gReActualcond, blanks included. A failure closes the connection and is
            ' rethrown to the caller.
            Dim countsql As String = "SELECT COUNT(isnull(" & gReFirstFld & ")) FROM [" & tabname & "] " & (gReActualcond) & ""
            Dim countcommand As OleDbCommand = New OleDbCommand(countsql, connection)
            Dim countdataderder As OleDbDataReader = countcommand.ExecuteReader

            While countdataderder.Read()
                ' COUNT yields one row, so count ends up as the filtered row total used as the
                ' divisor for the first-field percentages.
                count = countdataderder.Item(0)

            End While
            countdataderder.Close()
            countcommand.Cancel()
        Catch
            connection.Close()
            Throw
        End Try

        ' Errors are swallowed, so sum stays 0 when the query fails, for example when gReSecFld is
        ' empty. sum keeps its fraction and is pasted as a divisor in the invariant culture.
        Try

            '*For Total Sum
            Dim sumsql As String = "SELECT (SUM(" & gReSecFld & ")) FROM [" & tabname & "] " & (gReActualcond) & ""

            Dim sumcommand As OleDbCommand = New OleDbCommand(sumsql, connection)

            Dim sumdataderder As OleDbDataReader = sumcommand.ExecuteReader

            While sumdataderder.Read()

                If sumdataderder.Item(0) Is DBNull.Value Then
                    sum = 0
                Else
                    sum = sumdataderder.Item(0)

                End If
            End While
            sumdataderder.Close()
            sumcommand.Cancel()


        Catch ex As Exception

        End Try

        connection.Close()


        ' Comparing with vbNullString treats Nothing and "" alike, so either one selects the
        ' count-only branch further down. The filter is rewritten in the same way in every subset.
        ' For example, "Where [Amt] > 5" is lowercased, its first "where" becomes " and ", and the
        ' text is uppercased to " AND  [AMT] > 5", so it extends each subset's own WHERE. An empty
        ' filter adds nothing. i is still 0 here, so the Lower Bound subset compares against the
        ' first lower bound.
        If gReSecFld <> vbNullString Then
            '*For Lower Bound Values
            unifiedstring = "SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & "< CDate('" & gLowerBound(i) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
            '*For Between Values


            For i = 0 To gLowerBound.Count - 1
                ' Bounds are paired by index, so gUpperBound needs at least as many items as
                ' gLowerBound. Both ends are inclusive and each bound is pasted as text inside
                ' CDate('...'). For three pairs the loop emits labels Strata 1 to Strata 3, each
                ' followed by ">=" the lower bound and "- <=" the upper bound.
                unifiedstring = unifiedstring & "select " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ",'Strata " & (i + 1) & " >=" & gLowerBound(i) & " - <= " & gUpperBound(i) & "' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & " >=CDate('" & gLowerBound(i) & "') AND " & gReFirstFld & "<=CDate('" & gUpperBound(i) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
            Next

            '*For Upper Bound Values
            unifiedstring = unifiedstring & "SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Upper Bound' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & "> CDate('" & gUpperBound(gUpperBound.Count - 1) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

            ' The closing ") t" in this Blanks select ends the "FROM ( " that strsql opens below,
            ' so this text must stay last and strsql must be prefixed to it. The sort takes
            ' characters 8 and 9 of the label: "Strata 12 >=..." gives 12, while "Lower Bound",
            ' "Upper Bound" and "Blanks" give 0 and sort ahead of the strata.
            If gReGroupBy = vbNullString Then
                unifiedstring = unifiedstring & "SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks'  as Range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & ") t GROUP BY t.Range1  order by val(mid(t.range1,8,2))"
            Else unifiedstring = unifiedstring & "SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks'  as Range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & ") t GROUP BY " & gReGroupBy & " t.Range1  order by val(mid(t.range1,8,2))"

            End If


            ' Surrounding brackets are stripped so that "[Amt]" becomes "Amt" and the alias reads
            ' [Count_Amt] rather than nesting brackets.
            Dim field1Name As String = gReFirstFld
            field1Name = field1Name.TrimStart("[")
            field1Name = field1Name.TrimEnd("]")

            Dim field2Name As String = gReSecFld
            field2Name = field2Name.TrimStart("[")
            field2Name = field2Name.TrimEnd("]")

            If gReGroupBy = vbNullString Then

                ' COUNT(*) counts every row in a label, but COUNT(gReFirstFld) skips nulls. In the
                ' Blanks row, the count column therefore shows its rows while the first-field
                ' percentage shows 0.
                If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then

                    If (sum = 0) Or (sum = 0) Then

                        ' When the total is 0, the second-field percentage is returned as an empty
                        ' text column instead of dividing by the sum.
                        strsql = "SELECT t.Range1  AS [Range], COUNT(*) AS [Count_" & field1Name & "], (((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "], '' AS [PercentageOf_" & field2Name & "] FROM ( " & unifiedstring
                    Else
                        ' With count = 200 and a label holding 50 rows, the first percentage is
                        ' 50*100/200 = 25. The invariant culture keeps a decimal point in the
                        ' pasted sum, for example 1234.5, regardless of regional settings.
                        strsql = "SELECT t.Range1  AS [Range], COUNT(*) AS [Count_" & field1Name & "], (((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "], ((((SUM(" & gReSecFld & "))*100)/" & sum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOf_" & field2Name & "] FROM ( " & unifiedstring
                    End If

                ElseIf Stratify_CountStatus = "True" Then


                    ' Both arms build the same text, so with only counts chosen the result does
                    ' not depend on the sum.
                    If (sum = 0) Or (sum = 0) Then

                        strsql = "SELECT t.Range1  AS [Range], COUNT(*) AS [Count_" & field1Name & "],  " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "] FROM ( " & unifiedstring
                    Else
                        strsql = "SELECT t.Range1  AS [Range], COUNT(*) AS [Count_" & field1Name & "],  " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "] FROM ( " & unifiedstring
                    End If


                ElseIf Stratify_PercentageStatus = "True" Then


                    If (sum = 0) Or (sum = 0) Then

                        strsql = "SELECT t.Range1  AS [Range], (((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "], '' AS [PercentageOf_" & field2Name & "] FROM ( " & unifiedstring
                    Else
                        strsql = "SELECT t.Range1  AS [Range], (((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "], ((((SUM(" & gReSecFld & "))*100)/" & sum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOf_" & field2Name & "] FROM ( " & unifiedstring
                    End If

                End If
            Else


                ' When grouping is chosen, gReGroupByQry adds its columns to the outer select.
                ' gReGroupBy sits directly before the first field in each subset and before
                ' t.Range1 in GROUP BY, so its text must carry its own trailing separator.
                If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then

                    If (sum = 0) Or (sum = 0) Then

                        strsql = "SELECT t.Range1  AS [Range], " & gReGroupByQry & ",COUNT(*) AS [Count_" & field1Name & "], (((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "], '' AS [PercentageOf_" & field2Name & "] FROM ( " & unifiedstring
                    Else
                        strsql = "SELECT t.Range1  AS [Range], " & gReGroupByQry & ",COUNT(*) AS [Count_" & field1Name & "], (((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "], ((((SUM(" & gReSecFld & "))*100)/" & sum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOf_" & field2Name & "] FROM ( " & unifiedstring
                    End If

                ElseIf Stratify_CountStatus = "True" Then


                    If (sum = 0) Or (sum = 0) Then

                        strsql = "SELECT t.Range1  AS [Range], " & gReGroupByQry & ",COUNT(*) AS [Count_" & field1Name & "], " & "  (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "] FROM ( " & unifiedstring
                    Else
                        strsql = "SELECT t.Range1  AS [Range], " & gReGroupByQry & ",COUNT(*) AS [Count_" & field1Name & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "] " & " FROM ( " & unifiedstring
                    End If


                ElseIf Stratify_PercentageStatus = "True" Then


                    If (sum = 0) Or (sum = 0) Then

                        strsql = "SELECT t.Range1  AS [Range], " & gReGroupByQry & ",(((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "], '' AS [PercentageOf_" & field2Name & "] FROM ( " & unifiedstring
                    Else
                        strsql = "SELECT t.Range1  AS [Range], " & gReGroupByQry & ",(((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & field2Name & "], ((((SUM(" & gReSecFld & "))*100)/" & sum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOf_" & field2Name & "] FROM ( " & unifiedstring
                    End If

                End If
            End If

        Else


            ' Without a value field each subset selects only the date field and the label, so the
            ' outer query can only count rows and give first-field percentages. i is 0 here as
            ' well, because the loop above did not run.
            unifiedstring = "SELECT " & gReGroupBy & " " & gReFirstFld & ", 'Lower Bound' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & "< CDate('" & gLowerBound(i) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

            For i = 0 To gLowerBound.Count - 1

                unifiedstring = unifiedstring & "select " & gReGroupBy & " " & gReFirstFld & ",'Strata " & (i + 1) & " >=" & gLowerBound(i) & " - <= " & gUpperBound(i) & "' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & " >=CDate('" & gLowerBound(i) & "') AND " & gReFirstFld & "<=CDate('" & gUpperBound(i) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "


            Next
            unifiedstring = unifiedstring & "SELECT " & gReGroupBy & " " & gReFirstFld & ",'Upper Bound' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & "> CDate('" & gUpperBound(gUpperBound.Count - 1) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

            If gReGroupBy = vbNullString Then
                ' As in the other branch, the closing ") t", the grouping and the ordering by the
                ' label's characters 8 and 9 end the text that the FROM ( below opens.
                unifiedstring = unifiedstring & "SELECT " & gReGroupBy & " " & gReFirstFld & ", 'Blanks'  as Range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & ") t GROUP BY t.Range1  order by val(mid(t.range1,8,2))"
            Else unifiedstring = unifiedstring & "SELECT " & gReGroupBy & " " & gReFirstFld & ",'Blanks'  as Range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & ") t GROUP BY " & gReGroupBy & " t.Range1  order by val(mid(t.range1,8,2))"

            End If


            Dim field1Name As String

            field1Name = gReFirstFld

            field1Name = field1Name.TrimStart("[")
            field1Name = field1Name.TrimEnd("]")



            ' Each combination of the two status flags selects one outer SELECT, and the Range
            ' column always comes first. If both flags are something other than "True", strsql
            ' stays Nothing.
            If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                '*If Group By Selected then
                If gReGroupBy = vbNullString Then
                    strsql = "SELECT t.Range1  AS [Range], COUNT(*) AS [Count_" & field1Name & "], (((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "]" & "   FROM ( " & unifiedstring
                Else
                    strsql = "SELECT t.Range1  AS [Range], " & gReGroupByQry & ",COUNT(*) AS [Count_" & field1Name & "], (((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "]" & "   FROM ( " & unifiedstring
                End If
            ElseIf Stratify_CountStatus = "True" Then
                    '*If Group By Selected then
                    If gReGroupBy = vbNullString Then
                        strsql = "SELECT t.Range1  AS [Range], COUNT(*) AS [Count_" & field1Name & "]" & "   FROM ( " & unifiedstring
                    Else
                        strsql = "SELECT t.Range1  AS [Range], " & gReGroupByQry & ",COUNT(*) AS [Count_" & field1Name & "]" & "    FROM ( " & unifiedstring
                    End If
            ElseIf Stratify_PercentageStatus = "True" Then

                        '*If Group By Selected then
                        If gReGroupBy = vbNullString Then
                            strsql = "SELECT t.Range1  AS [Range], (((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "]" & "   FROM ( " & unifiedstring
                        Else
                            strsql = "SELECT t.Range1  AS [Range], " & gReGroupByQry & ",(((COUNT(" & gReFirstFld & ")*100)/" & count & ")) AS [PercentageOf_" & field1Name & "]" & "   FROM ( " & unifiedstring
                        End If


            End If

        End If

        ' These shared fields are set on every return, including when strsql is Nothing.
        DrilFileName = tabname
        GFName = "SDate"
        Return strsql
    End Function
#End Region


#End Region

End Class
