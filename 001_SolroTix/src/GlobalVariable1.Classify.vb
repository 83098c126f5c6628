' Builds, without running it, the SQL text of a classify report: one row per distinct value of the
' classify field, optionally split by extra grouping fields. Each row can carry row counts, a
' percentage of all rows, and per-field sums, percentages, averages, minimums, maximums and a
' max-variance figure. It first copies report settings into shared flags. Then it runs two lookups
' on one connection: a SUM query whose totals divide the per-field percentages, and a COUNT(*)
' whose result divides the row percentage. Option Compare Text makes every string test here ignore
' letter case.
Option Compare Text
Imports System.Data.OleDb
Imports System.Security.Cryptography.X509Certificates
Imports WincerPF.CSVLib
Imports WincerPF.XLSLib
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports WincerPF.XMLLib
Imports Wincer_HtmlTextEditor
Imports System.Net.Mail

Partial Public Class GlobalVariable1


    ''' <summary>
    ''' Returns the SELECT text held in CLASSIFYSTR; the sum and count lookups are the only
    ''' statements this method executes. It returns Nothing when no branch matches the current
    ''' settings, or when a lookup query fails, because such errors reach the outer Catch before
    ''' CLASSIFYSTR is assigned.
    ''' </summary>
    Public Shared Function Classify() As String
        ' Stays Nothing unless a leaf of the branch tree below assigns it, so an unmatched
        ' combination of settings gives a Nothing result rather than an empty string.
        Dim CLASSIFYSTR As String = Nothing
        Dim dbcon As OleDbConnection
        Dim OleDbcmd As OleDbCommand
        Dim rs_Data As OleDbDataReader
        ' Row count read from the COUNT(*) lookup below. It is written into the SQL as a literal
        ' divisor with ".00000" appended, so 200 rows becomes the text 200.00000 in every PercOf
        ' expression.
        Dim ClassifyRecCnt As Int64
        ' Holds one entry per sum field, in the same order as the split field list, each being
        ' that field's overall total as invariant-culture text. Entry n is the divisor for field
        ' n's PercentageOf column.
        Dim LstFldValues As ArrayList
        Dim strsumfields As String ' purpose: for assign sum fields of main table
        Dim strmainfld As String ' purpose: for asign fields of main table.
        'Purpose: sum values of the decimal fields selected after the criteria in the Display Option of the Set Report Layout form.
        Dim sumQuery As String
        Dim strClassifyrecordcount As String ' purpose: for assing count of main table records.
        ' Collects a comma-separated fragment of SELECT-list aggregate expressions for the sum
        ' fields, for example Round(sum([Amount]),2) as [SumOfAmount],... It stays empty when no
        ' field is processed, and the branches below test for that emptiness to decide whether to
        ' splice it in.
        Dim TotalClassifyUniqueCount As String ' purpose: for assing percentage  value of main table
        Try
            ' This connection is replaced straight away by one of the two below; the final Catch
            ' closes whichever one dbcon holds.
            dbcon = New OleDbConnection
            ' When the demo flag is set, the data comes from a fixed Access database file through
            ' the ACE OLE DB provider; otherwise the Excel-format connection below takes its Data
            ' Source from s.
            If gREeCAATDemo = True Then
                dbcon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                ' HDR=YES tells the ACE Excel driver to read the first sheet row as column names,
                ' which lets the bracketed field names used in every query below match the sheet's
                ' headings.
                dbcon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            ' One open connection serves both lookups, the sum totals and then the row count; it
            ' is closed right after the count, before any report text is assembled.
            dbcon.Open()
            Try
                ' Each of these small blocks copies one setting into a flag that the rest of the
                ' method reads. Only "Yes" and "No" are copied; any other value, including
                ' Nothing, leaves the flag as it was, because the flags are not declared in this
                ' method and so outlive each call. Under Option Compare Text, "yes" or "YES" match
                ' as well.
                If gReMinVal = "Yes" Then 'Check GetMinMaxAvg for Classify, Statistic,GetMinMaxAvgSum
                    GetAvgMaxMin = "Yes"
                ElseIf gReMinVal = "No" Then
                    GetAvgMaxMin = "No"
                End If
            Catch ex As Exception
            End Try
            Try
                ' Controls whether an extra MVF_ column, (Max-Min)*100/Max, is added for each sum
                ' field; it is only looked at when GetAvgMaxMin is "Yes".
                If gReMinVal1 = "Yes" Then 'Check GetMinMaxAvgSum with MaxVariance
                    GetAvgMaxMinWithMaxVar = "Yes"
                ElseIf gReMinVal1 = "No" Then
                    GetAvgMaxMinWithMaxVar = "No"
                End If
            Catch ex As Exception
            End Try
            Try
                ' When this flag ends up "Yes", the sum-field block below is skipped, and the
                ' classify query carries only the classify value, counts and percentages, never
                ' the sum-field aggregates.
                If gRePeriodType = "Yes" Then ' Check only character value in Group By field or not.
                    OnlyCharacter = "Yes"
                ElseIf gRePeriodType = "No" Then
                    OnlyCharacter = "No"
                End If
            Catch ex As Exception
            End Try
            Try
                ' Align_Format decides the sort direction of every query built below: "Yes" orders
                ' by the classify field ascending and "No" orders it descending. Any other value
                ' leaves CLASSIFYSTR unassigned wherever the branches test this flag.
                If gCFTopLastOptions = "Yes" Then ' Check for Align Columns to First Row of Result Form or assign Sum Fields values.
                    Align_Format = "Yes"
                ElseIf gCFTopLastOptions = "No" Then
                    Align_Format = "No"
                End If
            Catch ex As Exception
            End Try
            Try
                ' Display_Condition picks where gReActualcond is applied. With "Default" it
                ' follows FROM, so rows are filtered before grouping and before the totals and
                ' count are taken. With "ResultForm" it is applied to the already grouped rows
                ' through an outer SELECT, and the totals and row count cover the whole table.
                If gReRngTo = "Default" Then ' Check for Show Report in value in Display option of set report layout form.
                    Display_Condition = "Default"
                ElseIf gReRngTo = "ResultForm" Then
                    Display_Condition = "ResultForm"
                End If
            Catch ex As Exception
            End Try
            ' These locals are reset on each call because they are built up by concatenation; the
            ' shared flags set above are not reset and keep their values.
            sumQuery = ""
            TotalClassifyUniqueCount = ""
            LstFldValues = New ArrayList
            ' Holds one field total at a time while it is converted to text for LstFldValues.
            Dim reccnt As Decimal
            strsumfields = ""
            strmainfld = ""
            ''Fetching main table's assigned sum fields
            Try
                ' gReSecFld is split on commas into the list of numeric fields to summarise. If it
                ' is Nothing, the call throws and this block's Catch skips all sum work, leaving
                ' TotalClassifyUniqueCount empty.
                Dim lst = gReSecFld.Split(","c)
                Dim tbl As Int32
                For tbl = 0 To lst.Count - 1
                    ' Each field becomes one SUM term; "Amount,Qty" yields
                    ' sum([Amount]),sum([Qty]) once the trailing comma is stripped below. Names
                    ' are used exactly as split, so a space after a comma stays inside the
                    ' brackets, as in [ Qty].
                    strsumfields = strsumfields & "sum([" & lst.ElementAt(tbl) & "])" & ","
                    strmainfld = strmainfld & "," & lst.ElementAt(tbl) & ""
                Next

                ' TrimEnd removes every trailing comma, so the SUM list does not end in a comma.
                strsumfields = strsumfields.TrimEnd(",")

                'Purpose : Trim comma from last position
                strmainfld = strmainfld.TrimEnd(",")

                ' Check whether Show Report in is Default or Result Form.
                If Display_Condition = "Default" Then
                    ' In the Default display the totals use the same gReActualcond filter as the
                    ' report rows, so each group's PercentageOf is its share of the filtered
                    ' total. The query returns one row with one total per field, in list order,
                    ' after the whole SUM list has been passed through AddSQLQuotes.
                    sumQuery = "Select " & AddSQLQuotes(strsumfields) & " from [" & tabname & "] " & gReActualcond & ""
                ElseIf Display_Condition = "ResultForm" Then ' If Show Result form is Result Form.
                    ' In the ResultForm display the totals cover the whole table without the
                    ' condition, because the condition is applied later to the grouped rows in the
                    ' outer query; percentages are then shares of the unfiltered total.
                    sumQuery = "Select " & AddSQLQuotes(strsumfields) & " from [" & tabname & "]"
                End If

                ' Runs on the connection opened above. If sumQuery is still empty because
                ' Display_Condition matched neither value, ExecuteReader throws and this block's
                ' Catch skips the sum work.
                Dim cmdselect As New OleDbCommand(sumQuery, dbcon)
                Dim reader As OleDbDataReader
                ' An aggregate query with no GROUP BY returns exactly one row, so a single Read is
                ' enough to reach the totals.
                reader = cmdselect.ExecuteReader()
                Try
                    ' strout is not used again; the loop below relies on the single row being
                    ' present rather than on the Read result.
                    Dim strout As String = reader.Read().ToString()
                    Dim fldCount As Integer = reader.FieldCount
                    ' The loop counts from 1 while the reader indexes from 0, hence reader(i - 1).
                    ' Column i - 1 matches entry i - 1 of the field list, which keeps LstFldValues
                    ' aligned with lst.
                    For i As Integer = 1 To fldCount
                        ' The total keeps its fraction, so a total of 600.4 is used as the
                        ' percentage divisor as it is. A Null total (empty table, or a field with
                        ' only empty values) counts as 0, so its PercentageOf is left empty below.
                        reccnt = If(IsDBNull(reader(i - 1)), 0D, CDec(reader(i - 1)))
                        ' Invariant culture keeps the decimal separator as "." so the total can be
                        ' pasted into SQL as a numeric literal. In a culture that uses a comma,
                        ' 600.4 would become 600,4 and break the expression at the comma. A zero
                        ' total becomes "0".
                        LstFldValues.Add(reccnt.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    Next
                Finally
                    ' Closing the reader in Finally frees the connection for the COUNT(*) command
                    ' below, since an OLE DB connection runs one open data reader at a time.
                    reader.Close()
                End Try
                ' Sum-field aggregates are only built when OnlyCharacter is "No"; for "Yes" or any
                ' other value, TotalClassifyUniqueCount stays empty.
                If OnlyCharacter = "No" Then
                    ' Three shapes follow. With GetAvgMaxMin "Yes", each field gets sum,
                    ' percentage, average, minimum and maximum, plus MVF_ when asked. With "No",
                    ' it gets sum and, when CountAndPercentage is "True", a percentage. With any
                    ' other value, it gets sum and percentage and may gain a leading sampling
                    ' count.
                    If GetAvgMaxMin = "Yes" Then 'Check GetMinMaxAvg for Classify, Statistic,GetMinMaxAvgSum
                        ' The loop walks lst and LstFldValues by the same index n. An entry
                        ' missing from LstFldValues throws inside the per-field Try, so only that
                        ' field is skipped.
                        For n As Integer = 0 To lst.Count - 1
                            Try

                                ' A total can come back as "0", or as text such as "0.00" when it
                                ' carries decimal places; the numeric comparison catches the
                                ' second form, which the string test alone would miss. Or does not
                                ' short-circuit, so both tests run.
                                If LstFldValues(n) = "0" Or LstFldValues(n) = 0 Then
                                    ' A zero total cannot serve as a divisor, so an empty text
                                    ' literal is emitted instead under the same PercentageOf
                                    ' alias; the columns keep the same names and order as for a
                                    ' field with a non-zero total.
                                    If GetAvgMaxMinWithMaxVar = "Yes" Then
                                        ' Sum values are rounded to 2 decimals to show properly in the form.
                                        TotalClassifyUniqueCount = TotalClassifyUniqueCount & "Round" & "(" & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "" & "," & "2" & ")" & " as " & "[" & "SumOf" & "" & lst.ElementAt(n) & "] " & "," & "'" & "'" & " as " & "[" & "PercentageOf" & "" & lst.ElementAt(n) & "]" & "," & "Avg" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "AvgOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "Min" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "MinOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "Max" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "MaxOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "(" & "(" & "Max" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " - " & "Min" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & ")" & " * " & "100" & " " & "/" & " " & "Max" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & ")" & " as " & "[" & "MVF_" & "" & lst.ElementAt(n) & "" & "]" & ","
                                    Else
                                        ' Same as above without MVF_: the order is SumOf,
                                        ' PercentageOf, AvgOf, MinOf, MaxOf, each followed by a
                                        ' comma that is stripped after the loop.
                                        TotalClassifyUniqueCount = TotalClassifyUniqueCount & "Round" & "(" & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "" & "," & "2" & ")" & " as " & "[" & "SumOf" & "" & lst.ElementAt(n) & "] " & "," & "'" & "'" & " as " & "[" & "PercentageOf" & "" & lst.ElementAt(n) & "]" & "," & "Avg" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "AvgOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "Min" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "MinOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "Max" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "MaxOf" & "" & lst.ElementAt(n) & "" & "]" & ","
                                    End If
                                Else
                                    ' Worked example for field Amount with a total of 600.4: a
                                    ' group summing 150.1 gives PercentageOfAmount =
                                    ' 150.1*100/600.4 = 25. A group with Min 20 and Max 80 gives
                                    ' MVF_Amount = (80-20)*100/80 = 75. SumOf is rounded, but the
                                    ' percentage uses the unrounded sum.
                                    If GetAvgMaxMinWithMaxVar = "Yes" Then
                                        ' Sum values are rounded to 2 decimals to show properly in the form.
                                        TotalClassifyUniqueCount = TotalClassifyUniqueCount & "Round" & "(" & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "" & "," & "2" & ")" & " as " & "[" & "SumOf" & "" & lst.ElementAt(n) & "] " & "," & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "*" & "100.00000" & "/" & "" & LstFldValues(n) & " as " & "[" & "PercentageOf" & "" & lst.ElementAt(n) & "]" & "," & "Avg" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "AvgOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "Min" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "MinOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "Max" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "MaxOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "(" & "(" & "Max" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " - " & "Min" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & ")" & " * " & "100" & " " & "/" & " " & "Max" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & ")" & " as " & "[" & "MVF_" & "" & lst.ElementAt(n) & "" & "]" & ","
                                    Else
                                        ' Sum values are rounded to 2 decimals to show properly in the form.
                                        TotalClassifyUniqueCount = TotalClassifyUniqueCount & "Round" & "(" & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "" & "," & "2" & ")" & " as " & "[" & "SumOf" & "" & lst.ElementAt(n) & "] " & "," & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "*" & "100.00000" & "/" & "" & LstFldValues(n) & " as " & "[" & "PercentageOf" & "" & lst.ElementAt(n) & "]" & "," & "Avg" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "AvgOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "Min" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "MinOf" & "" & lst.ElementAt(n) & "" & "]" & "," & "Max" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & " as " & "[" & "MaxOf" & "" & lst.ElementAt(n) & "" & "]" & ","
                                    End If
                                End If
                            Catch ex As Exception
                                ' A failure for one field is only written to the console and the
                                ' loop goes on, so the query simply lacks that field's columns.
                                Console.WriteLine(ex.Message)
                            End Try
                        Next

                        ' Removes the comma left by the last field so the fragment can be spliced
                        ' into a SELECT list between other columns.
                        TotalClassifyUniqueCount = TotalClassifyUniqueCount.TrimEnd(",")

                    ElseIf GetAvgMaxMin = "No" Then
                        ' Here the per-field columns depend on CountAndPercentage; neither
                        ' average, minimum, maximum nor MVF_ is produced in this branch.
                        For n As Integer = 0 To lst.Count - 1
                            Try
                                ' CountAndPercentage is compared with the text "True", not a
                                ' Boolean; any other text, such as "False" or an empty value,
                                ' leaves SumOf alone.
                                If CountAndPercentage = "True" Then
                                    If LstFldValues(n) = "0" Or LstFldValues(n) = 0 Then
                                        ' Sum values are rounded to 2 decimals to show properly in the form.
                                        TotalClassifyUniqueCount = TotalClassifyUniqueCount & "Round" & "(" & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "" & "," & "2" & ")" & " as " & "[" & "SumOf" & "" & lst.ElementAt(n) & "] " & "," & "'" & "'" & " as " & "[" & "PercentageOf" & "" & lst.ElementAt(n) & "]" & ","
                                    Else
                                        ' The percentage is the group's sum over the field's
                                        ' overall total; with a total of 1000 and a group sum of
                                        ' 125 this gives 12.5.
                                        TotalClassifyUniqueCount = TotalClassifyUniqueCount & "Round" & "(" & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "" & "," & "2" & ")" & " as " & "[" & "SumOf" & "" & lst.ElementAt(n) & "] " & "," & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "*" & "100.00000" & "/" & "" & LstFldValues(n) & " as " & "[" & "PercentageOf" & "" & lst.ElementAt(n) & "]" & ","
                                    End If
                                Else
                                    ' Sum values are rounded to 2 decimals to show properly in the form.
                                    TotalClassifyUniqueCount = TotalClassifyUniqueCount & "Round" & "(" & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "" & "," & "2" & ")" & " as " & "[" & "SumOf" & "" & lst.ElementAt(n) & "] " & ","
                                End If

                            Catch ex As Exception
                                Console.WriteLine(ex.Message)

                            End Try
                        Next
                        TotalClassifyUniqueCount = TotalClassifyUniqueCount.TrimEnd(",")

                    Else
                        ' Runs when GetAvgMaxMin holds neither "Yes" nor "No". Every field then
                        ' gets SumOf and PercentageOf whatever CountAndPercentage holds, and only
                        ' this branch can add the sampling count below.
                        For n As Integer = 0 To lst.Count - 1
                            Try
                                If LstFldValues(n) = "0" Or LstFldValues(n) = 0 Then
                                    ' Sum values are rounded to 2 decimals to show properly in the form.
                                    TotalClassifyUniqueCount = TotalClassifyUniqueCount & "Round" & "(" & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "" & "," & "2" & ")" & " as " & "[" & "SumOf" & "" & lst.ElementAt(n) & "] " & "," & "'" & "'" & " as " & "[" & "PercentageOf" & "" & lst.ElementAt(n) & "]" & ","
                                Else
                                    ' Example: a total of 250 and a group sum of 50 give
                                    ' PercentageOf = 50*100.00000/250 = 20, while SumOf shows 50
                                    ' rounded to two places.
                                    TotalClassifyUniqueCount = TotalClassifyUniqueCount & "Round" & "(" & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "" & "," & "2" & ")" & " as " & "[" & "SumOf" & "" & lst.ElementAt(n) & "] " & "," & "sum" & "(" & "[" & lst.ElementAt(n) & "]" & ")" & "*" & "100.00000" & "/" & "" & LstFldValues(n) & " as " & "[" & "PercentageOf" & "" & lst.ElementAt(n) & "]" & ","
                                End If


                            Catch ex As Exception
                                Console.WriteLine(ex.Message)

                            End Try
                        Next

                        TotalClassifyUniqueCount = TotalClassifyUniqueCount.TrimEnd(",")

                        ' Only in this branch, and only when Sampling_Status is True, is a
                        ' per-group row count put in front of the sum columns.
                        If Sampling_Status = True Then 'Sampling:The total dataset was divided into groups for reducing the sample and for increasing Performance.
                            Dim trimfstfld As String
                            trimfstfld = gReFirstFld
                            trimfstfld = trimfstfld.Replace("[", "")
                            trimfstfld = trimfstfld.Replace("]", "")
                            ' The alias drops the brackets from the field name, so for [Region]
                            ' this prepends Count(isnull([Region])) As [CountOfRegion], to the
                            ' fragment.
                            TotalClassifyUniqueCount = "Count" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " As [CountOf" & trimfstfld & "]" & "," & TotalClassifyUniqueCount
                        End If
                    End If
                End If

            Catch ex As Exception
            End Try
            'Fetching main table records count


            strClassifyrecordcount = ""
            ' The row count follows the same rule as the totals: it is filtered by gReActualcond
            ' in the Default display and covers the whole table in ResultForm. In the Default
            ' display the PercOf values of all groups therefore add up to 100.
            If Display_Condition = "Default" Then

                strClassifyrecordcount = "Select COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
            ElseIf Display_Condition = "ResultForm" Then

                strClassifyrecordcount = "Select COUNT(*) FROM [" & tabname & "]"
            End If
            ' Uses the same open connection; the sum reader has already been closed by its
            ' Finally.
            OleDbcmd = New OleDbCommand(strClassifyrecordcount, dbcon)
            ' If Display_Condition matched neither case, the command text is empty and executing
            ' it throws, which sends control to the outer Catch and makes the method return
            ' Nothing.
            rs_Data = OleDbcmd.ExecuteReader()
            rs_Data.Read()
            ' COUNT(*) yields exactly one row; its value is stored as Int64 and later written into
            ' the SQL text as a whole number.
            ClassifyRecCnt = rs_Data(0)
            rs_Data.Close()
            ' From here on only strings are built; the query being assembled is returned, not run
            ' here.
            dbcon.Close()


            ' strSampgrpFld is the classify field name cleaned for use inside the aliases
            ' ClassifyOn_, CountOf and PercOf.
            Dim strSampgrpFld As String = gReFirstFld
            strSampgrpFld = strSampgrpFld.TrimStart("[")
            strSampgrpFld = strSampgrpFld.TrimEnd("]")
            strSampgrpFld = strSampgrpFld.TrimStart("'")
            ' Example: [Cust Name] loses its leading bracket, trailing bracket and the space,
            ' becoming CustName and giving ClassifyOn_CustName, CountOfCustName and
            ' PercOfCustName. Only a leading quote is trimmed.
            strSampgrpFld = strSampgrpFld.Replace(" ", "")


            Dim dspflqry As String = Nothing
            Dim GrpflQry As String = Nothing

            'Display fields hold only the field names.
            If DisplayFlds = Nothing Then
                ' For a String, = Nothing is also true for an empty string, so an empty
                ' DisplayFlds adds nothing. Otherwise its columns go after the other columns with
                ' a leading comma. They are not added to GROUP BY here, so the engine accepts them
                ' only as aggregates or as fields also listed in DisplayGrpFlds.
                dspflqry = ""
            Else : dspflqry = "," & DisplayFlds
            End If
            If DisplayGrpFlds = Nothing Then
                ' DisplayGrpFlds comes first in every GROUP BY clause, so it takes a trailing
                ' comma rather than a leading one; "Branch" makes the clause group by Branch,
                ' [Region].
                GrpflQry = ""
            Else : GrpflQry = DisplayGrpFlds & ","
            End If

            ' The tree below combines display mode, whether gReGroupBy is set, OnlyCharacter,
            ' CountAndPercentage, sort direction, an empty or filled sum fragment, ClassifyDiff,
            ' and Classify_CountPercentage. The last one picks CountOf plus PercOf
            ' ("CountPercentage"), CountOf alone ("Count"), or neither ("Null"). Each leaf assigns
            ' CLASSIFYSTR once, and an unmatched combination leaves it Nothing.
            If Display_Condition = "Default" Then

                ' With no extra grouping fields, each output row is one distinct value of the
                ' classify field, split further only by DisplayGrpFlds when set.
                If gReGroupBy = Nothing Then
                    ' The OnlyCharacter "Yes" leaves never add sum-field aggregates or
                    ' ClassifyDiff; they select only the classify value, the count and percentage
                    ' columns, and DisplayFlds.
                    If OnlyCharacter = "Yes" Then
                        ' "Yes" orders the groups by the classify field ascending; the matching
                        ' "No" branch below builds the same queries ordered descending.
                        If Align_Format = "Yes" Then

                            If Classify_CountPercentage = "CountPercentage" Then
                                ' Worked example with [Region] and 200 filtered rows: a region
                                ' with 50 rows gives CountOfRegion 50 and PercOfRegion =
                                ' 50*100.00000/200.00000 = 25. Under ACE, isnull returns a
                                ' true/false value that is never Null, so COUNT counts every row
                                ' of the group, including rows where the field is empty.
                                CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & "" & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                            ElseIf Classify_CountPercentage = "Count" Then
                                ' Count mode keeps CountOf and drops the PercOf column.
                                CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                            ElseIf Classify_CountPercentage = "Null" Then
                                ' Null mode selects only the classify value and DisplayFlds, so
                                ' the result is the list of distinct values.
                                CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                            End If
                        ElseIf Align_Format = "No" Then
                            ' The same three query shapes as the ascending branch, differing only
                            ' in the Desc ordering.
                            If Classify_CountPercentage = "CountPercentage" Then
                                CLASSIFYSTR = "Select " & " " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & " " & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " Desc"
                            ElseIf Classify_CountPercentage = "Count" Then
                                CLASSIFYSTR = "Select " & " " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & " " & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " Desc"
                            ElseIf Classify_CountPercentage = "Null" Then
                                CLASSIFYSTR = "Select " & " " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & " " & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " Desc"
                            End If
                        End If
                    Else
                        'Purpose:- Add summary values of the fields when OnlyCharacter is not Yes.
                        If CountAndPercentage = "True" Then

                            ' When sum fields are allowed, the tests go sort direction, then
                            ' whether the fragment built above is empty, then ClassifyDiff, then
                            ' the count and percentage mode.
                            If Align_Format = "Yes" Then
                                ' An empty fragment means no per-field aggregates were built:
                                ' there were no sum fields, the sum block failed, or every field
                                ' failed. These shapes therefore match the count-only ones above,
                                ' with ClassifyDiff optionally appended.
                                If TotalClassifyUniqueCount = "" Then
                                    ' As with DisplayFlds, an empty ClassifyDiff counts as
                                    ' Nothing. When set, it becomes the last item of the SELECT
                                    ' list, after DisplayFlds and with its own leading comma. Like
                                    ' DisplayFlds it is not grouped, so its columns must be
                                    ' aggregates or grouped fields.
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            ' Column order here is classify value, CountOf,
                                            ' PercOf, DisplayFlds, then ClassifyDiff.
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        End If

                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            ' With a filled fragment, the sum aggregates follow
                                            ' PercOf directly, as in
                                            ' PercOfRegion,Round(sum([Amount]),2) as
                                            ' [SumOfAmount],..., and DisplayFlds comes after them.
                                            ' The fragment was trimmed of its last comma, so
                                            ' DisplayFlds' own leading comma is the only
                                            ' separator.
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            ' In Null mode the aggregates follow the classify
                                            ' value directly, with no CountOf or PercOf columns.
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        End If

                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            ' The fullest Default shape: classify value, CountOf,
                                            ' PercOf, sum aggregates, DisplayFlds and
                                            ' ClassifyDiff, grouped by DisplayGrpFlds and the
                                            ' classify field.
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReFirstFld & " order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " order by " & gReFirstFld & " " & "Asc"
                                        End If
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then

                                ' The descending branch mirrors the ascending one leaf for leaf;
                                ' only the ORDER BY direction differs.
                                If TotalClassifyUniqueCount = "" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        End If

                                    End If
                                Else
                                    ' Descending leaves with a filled fragment keep the same
                                    ' column order as the ascending ones above.
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        End If

                                    End If
                                End If
                            End If
                        Else
                            ' When CountAndPercentage is not "True" there is no CountOf or PercOf
                            ' column at all, whatever Classify_CountPercentage holds; only the sum
                            ' fragment, DisplayFlds and ClassifyDiff vary.
                            If Align_Format = "Yes" Then
                                If TotalClassifyUniqueCount = "" Then
                                    If ClassifyDiff = Nothing Then
                                        ' The simplest Default shape: distinct classify values
                                        ' with DisplayFlds, grouped and sorted ascending.
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                    Else
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                    Else
                                        CLASSIFYSTR = "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If TotalClassifyUniqueCount = "" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                    Else
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                    Else
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                    End If
                                End If
                            End If
                        End If
                    End If

                Else

                    ' With gReGroupBy set, the groups are split further by those fields.
                    ' gReGroupByQry supplies them to the SELECT list, and gReGroupBy places them
                    ' in GROUP BY before the classify field.
                    If OnlyCharacter = "Yes" Then
                        ' gReGroupBy is rewritten in place: every trailing comma is trimmed and
                        ' exactly one is added back. Both "Year,," and "Year" become "Year,", so
                        ' repeated calls leave it unchanged. That single comma separates it from
                        ' the classify field in GROUP BY.
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        If Align_Format = "Yes" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                ' Example with gReGroupByQry [Year]: SELECT [Region] as
                                ' ClassifyOn_Region,[Year], COUNT(...) as CountOfRegion,... group
                                ' by [Year], [Region]. Counts are per Region and Year pair, while
                                ' PercOf still divides by the single overall row count.
                                CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & ", " & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                            ElseIf Classify_CountPercentage = "Count" Then
                                CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                            ElseIf Classify_CountPercentage = "Null" Then
                                CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                            End If
                        ElseIf Align_Format = "No" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                            ElseIf Classify_CountPercentage = "Count" Then
                                CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                            ElseIf Classify_CountPercentage = "Null" Then
                                CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                            End If
                        End If
                    Else
                        'Purpose:- Add Sum Values when OnlyCharacter is not Yes
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        ' In the grouped path the test on the sum fragment comes before the sort
                        ' direction, the reverse of the ungrouped path; the leaves are otherwise
                        ' built the same way.
                        If CountAndPercentage = "True" Then

                            If TotalClassifyUniqueCount = "" Then
                                If Align_Format = "Yes" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            ' The fragment is empty in this branch, so it adds
                                            ' nothing and the SELECT reads classify value, then
                                            ' the grouping fields.
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        End If
                                    End If
                                ElseIf Align_Format = "No" Then
                                    ' Descending counterparts of the ascending leaves above.
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        End If
                                    End If

                                End If
                            Else
                                ' With a filled fragment, the CountPercentage and Count leaves
                                ' place it after PercOf or CountOf, while the Null leaf places it
                                ' before gReGroupByQry, so the column order differs between modes.
                                If Align_Format = "Yes" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                        End If

                                    End If

                                ElseIf Align_Format = "No" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                        End If
                                    End If

                                End If
                            End If
                        Else
                            ' Without CountAndPercentage "True", the grouped query carries no
                            ' count or percentage columns. The leaves differ only in whether the
                            ' fragment is present, in ClassifyDiff and in sort direction.
                            If TotalClassifyUniqueCount = "" Then
                                If Align_Format = "Yes" Then
                                    If ClassifyDiff = Nothing Then
                                        ' The fragment is empty here, so the comma before it
                                        ' directly precedes gReGroupByQry.
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "" & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                    Else
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "" & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                    End If
                                ElseIf Align_Format = "No" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "" & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                    Else
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "" & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                    End If
                                End If
                            Else
                                ' With a filled fragment, it sits between the classify value and
                                ' gReGroupByQry, with commas on both sides.
                                If Align_Format = "Yes" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                    Else
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc"
                                    End If
                                ElseIf Align_Format = "No" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                    Else
                                        CLASSIFYSTR = "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & "" & " group by " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc"
                                    End If
                                End If
                            End If

                        End If
                    End If
                End If

            ElseIf Display_Condition = "ResultForm" Then
                ' ResultForm builds the same inner queries without gReActualcond after FROM, wraps
                ' each as Select * From (...) As Table1 and appends gReActualcond to the outer
                ' query. A condition there filters grouped rows and can refer to aliases such as
                ' CountOfRegion.
                If gReGroupBy = Nothing Then
                    If OnlyCharacter = "Yes" Then
                        If Align_Format = "Yes" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                ' Example: with 200 rows in the whole table and gReActualcond of
                                ' Where CountOfRegion > 10, only regions with more than 10 rows
                                ' come back. Their PercOf values are shares of all 200 rows, not
                                ' of the returned ones.
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Count" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Null" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                            End If
                        ElseIf Align_Format = "No" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Count" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Null" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                            End If
                        End If
                    Else
                        ' The sum-field leaves below mirror the Default ones, each wrapped in the
                        ' outer query.
                        If CountAndPercentage = "True" Then

                            If Align_Format = "Yes" Then
                                If TotalClassifyUniqueCount = "" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            ' Same inner SELECT as the Default CountPercentage
                                            ' leaf, but ClassifyRecCnt here counts the whole
                                            ' table, because the count lookup ignored the
                                            ' condition in this mode.
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If

                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then

                                ' Descending counterparts of the ResultForm leaves above.
                                If TotalClassifyUniqueCount = "" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If

                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            ' GrpflQry is joined directly to the classify field
                                            ' here. It is either empty or ends with a comma, so
                                            ' the GROUP BY clause still separates the two names.
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000    as PercOf" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Without CountAndPercentage "True", these ResultForm leaves select
                            ' only the classify value, the optional sum fragment, DisplayFlds and
                            ' ClassifyDiff.
                            If Align_Format = "Yes" Then
                                If TotalClassifyUniqueCount = "" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    Else
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    Else
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If TotalClassifyUniqueCount = "" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    Else
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    Else
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' The grouped ResultForm path normalises the shared gReGroupBy the same way as
                    ' the grouped Default path, so it ends with exactly one comma before the
                    ' classify field.
                    If OnlyCharacter = "Yes" Then
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        If Align_Format = "Yes" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Count" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Null" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                            End If
                        ElseIf Align_Format = "No" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Count" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & "" & gReFirstFld & "" & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Null" Then
                                CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                            End If
                        End If
                    Else
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        If CountAndPercentage = "True" Then

                            ' As in the grouped Default path, the empty-fragment test comes before
                            ' the sort direction.
                            If TotalClassifyUniqueCount = "" Then
                                If Align_Format = "Yes" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    End If

                                ElseIf Align_Format = "No" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    End If
                                End If
                            Else
                                ' Filled-fragment leaves: the fragment goes after PercOf or
                                ' CountOf, or before gReGroupByQry in Null mode, and the whole
                                ' query is wrapped as Table1.
                                If Align_Format = "Yes" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    End If

                                ElseIf Align_Format = "No" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & "" & ")" & ")" & "" & "*" & "" & "100.00000" & "/" & "" & ClassifyRecCnt & "" & ".00000 " & " as " & "" & "PercOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & gReGroupByQry & "," & "COUNT" & "(" & "isnull" & "(" & gReFirstFld & ")" & ")" & " as " & "" & "CountOf" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "" & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' No count columns here: classify value, optional fragment, grouping
                            ' fields, DisplayFlds and ClassifyDiff, wrapped and then filtered by
                            ' the outer condition.
                            If TotalClassifyUniqueCount = "" Then
                                If Align_Format = "Yes" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "" & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    Else
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "" & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    End If
                                ElseIf Align_Format = "No" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "" & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    Else
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "" & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    End If
                                End If
                            Else
                                If Align_Format = "Yes" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    Else
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Asc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    End If
                                ElseIf Align_Format = "No" Then
                                    If ClassifyDiff = Nothing Then
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    Else
                                        CLASSIFYSTR = "Select " & "* From " & "(" & "Select  " & gReFirstFld & " as " & "ClassifyOn_" & strSampgrpFld & "," & TotalClassifyUniqueCount & "," & gReGroupByQry & " " & dspflqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & "group by" & " " & GrpflQry & " " & gReGroupBy & " " & gReFirstFld & " " & "order by " & gReFirstFld & " " & "Desc" & ") " & "As Table1" & " " & gReActualcond & ""
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure after the connection was created lands here, such as an unmatched
            ' Display_Condition or a failed lookup. The connection is closed and CLASSIFYSTR keeps
            ' its current value, which is Nothing when the failure happens during the lookups.
            If dbcon IsNot Nothing Then dbcon.Close()
        End Try
        ' These shared values are set after the Try, so they are written on both the success and
        ' the failure paths; the caller sees this table name and the "Classify" tag even when the
        ' result is Nothing.
        DrilFileName = tabname ' table name used for the drilldown result set
        GFName = "Classify"

        ' Only the SQL text is returned; a Nothing result means no query was built for the current
        ' settings.
        Return CLASSIFYSTR

    End Function

End Class
