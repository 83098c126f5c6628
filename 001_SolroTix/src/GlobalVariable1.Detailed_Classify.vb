' Builds the SQL text of a classify report, which groups a table's rows by the field in
' gReFirstFld, and returns that text without running it. Before choosing the text it opens an OLE
' DB connection and runs two queries. The first sums each field listed in gReSecFld to get the
' denominators of the per-field percentage columns. The second runs COUNT(*) to get the
' denominator of the group-count percentage. Nested tests on shared string settings then pick one
' of many SELECT ... GROUP BY templates, and the method rewrites gReGroupBy and sets DrilFileName
' and GFName. Option Compare Text makes every string test here case-insensitive, so "yes", "YES"
' and "Yes" all take the same branch.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Prisarex.StringExtensions
Imports System.Text.RegularExpressions

Partial Public Class GlobalVariable1
#Region "Detailed_Classify"
    ''' <summary>
    ''' Every input comes from shared fields, so they must all be filled before the call: the source
    ''' settings, tabname, gReFirstFld, gReSecFld, gReActualcond, the optional ClassifyDiff,
    ''' gReGroupBy and gReGroupByQry, and the flag strings. The result is Nothing when the flags
    ''' match no template or when any step throws, so callers must handle Nothing as well as a query
    ''' string.
    ''' </summary>
    Public Shared Function Detailed_Classify() As String
        ' Stays Nothing unless one leaf of the template tree below assigns it. An unmatched flag
        ' value or an exception before that point returns Nothing.
        Dim GRStr As String = Nothing
        ' Created empty here so the outer Catch always has an object to close, even when building
        ' or opening the real connection in the next steps throws.
        Dim con As New OleDbConnection
        Try
            ' With the demo flag set, the data comes from a fixed Access database file opened
            ' through the ACE provider.
            If gREeCAATDemo = True Then
                con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                ' Otherwise s becomes the Data Source of an Excel 12.0 connection with HDR=YES.
                ' The first sheet row then supplies the column names that the bracketed [field]
                ' references in every query depend on.
                con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            ' A failure to open jumps to the outer Catch. There con is closed, GRStr stays
            ' Nothing, and DrilFileName and GFName are still set before returning.
            con.Open()

            ' Holds one total per field of gReSecFld, as text and in the same order as vals. Index
            ' iii in the loops below therefore picks the total of field vals(iii).
            Dim arfirstrecord As New ArrayList

            ' Receives the per-field aggregate columns. It stays empty unless OnlyCharacter is
            ' "No" and the totals query succeeded, and the templates test it for emptiness so they
            ' never leave a stray comma before FROM.
            Dim Firstqry As String = ""
            Dim SumFile As String = ""
            Dim SumFileNoAlias As String = ""
            ' Declared outside the inner Try so its Catch can close a reader that was opened
            ' before the failure.
            Dim selread As OleDbDataReader = Nothing
            Try
                Dim vals As String()
                ' gReSecFld is a comma list of field names, and the pieces are not trimmed. "Qty,
                ' Price" gives "Qty" and " Price", and the leading space stays inside the brackets
                ' built below. An empty gReSecFld yields one empty name.
                vals = gReSecFld.Split(New Char() {","c})
                Dim fv As String
                For Each fv In vals
                    ' For "Qty,Price" this loop builds "sum([Qty]),sum([Price]),". The trailing
                    ' comma is trimmed after the loop so the text can stand as a select list.
                    SumFile &= "sum([" & fv & "]),"
                    SumFileNoAlias = SumFileNoAlias & "," & fv & ""
                Next

                SumFile = SumFile.TrimEnd(",")
                SumFileNoAlias = SumFileNoAlias.TrimEnd(",")
                Dim SSR As String = Nothing
                ' In Default mode the totals honour gReActualcond, the condition the report
                ' applies before grouping, so percentages are shares of the filtered rows. Any
                ' value other than the two tested leaves SSR Nothing, executing the command fails,
                ' and the inner Catch leaves Firstqry empty.
                If Display_Condition = "Default" Then
                    SSR = "Select " & AddSQLQuotes(SumFile) & " from [" & tabname & "] " & gReActualcond
                ElseIf Display_Condition = "ResultForm" Then
                    ' In ResultForm mode the report filters only after grouping, so the totals
                    ' cover the whole table without the condition.
                    SSR = "Select " & AddSQLQuotes(SumFile) & " from [" & tabname & "]"
                End If
                Dim Selcmd As New OleDbCommand(SSR, con)
                ' The query has aggregates and no GROUP BY, so it returns exactly one row with one
                ' column per listed field.
                selread = Selcmd.ExecuteReader()
                ' Read moves onto that single row before its columns are taken.
                Dim selnm As String = selread.Read().ToString
                Dim mVal As Decimal
                ' Columns are read by index st - 1, which lines up with vals because SumFile lists
                ' the fields in the same order.
                For st As Integer = 1 To selread.FieldCount
                    ' The sum keeps its fraction and is written into the query text in the
                    ' invariant culture. A Null sum comes back when no row matches the condition
                    ' (or the field has no numbers), and it counts as 0.
                    mVal = If(IsDBNull(selread(st - 1)), 0D, CDec(selread(st - 1)))
                    ' A zero total is stored as "1" so the later sum(...)*100.00000/total never
                    ' divides by zero, and that group's percentage then equals its sum times 100.
                    ' Example: totals 250 and 0 are stored as "250" and "1", and a group whose
                    ' first-field sum is 50 shows 50*100/250 = 20.
                    arfirstrecord.Add(IIf(mVal = 0, "1", mVal.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                Next
                ' Closed before the COUNT(*) query runs on the same connection.
                selread.Close()
                ' Per-field aggregate columns are built only when OnlyCharacter is "No". With
                ' "Yes" or any other value, Firstqry stays empty for the rest of the method.
                If OnlyCharacter = "No" Then
                    ' GetAvgMaxMin "Yes" adds six columns per field: its sum aliased with the
                    ' field name, its percentage of the total, and its average, minimum and
                    ' maximum with AvgOf, MinOf and MaxOf prefixes.
                    If GetAvgMaxMin = "Yes" Then
                        For iii As Integer = 0 To vals.Count() - 1
                            Try
                                ' GetAvgMaxMinWithMaxVar "Yes" adds one more column per field,
                                ' MVF_ plus the field name, computed as (Max - Min) * 100 / Max.
                                ' For a group with Min 20 and Max 80 it gives (80 - 20) * 100 / 80
                                ' = 75.
                                If GetAvgMaxMinWithMaxVar = "Yes" Then
                                    ' For field Qty with total 250, the piece starts "sum([Qty])
                                    ' as [Qty] ,sum([Qty])*100.00000/250 as [PercentageOfQty],".
                                    ' The total is pasted in as a literal, so each group's share
                                    ' is measured against the figure read above, not recomputed
                                    ' per group.
                                    Firstqry = "" & Firstqry & "sum([" & vals.ElementAt(iii) & "]) as [" & vals.ElementAt(iii) & "] ,sum([" & vals.ElementAt(iii) & "])*100.00000/" & arfirstrecord(iii) & " as [PercentageOf" & vals.ElementAt(iii) & "],Avg([" & vals.ElementAt(iii) & "]) as [AvgOf" & vals.ElementAt(iii) & "],Min([" & vals.ElementAt(iii) & "]) as [MinOf" & vals.ElementAt(iii) & "],Max([" & vals.ElementAt(iii) & "]) as [MaxOf" & vals.ElementAt(iii) & "],((Max([" & vals.ElementAt(iii) & "]) - Min([" & vals.ElementAt(iii) & "])) * 100 / Max([" & vals.ElementAt(iii) & "])) as [MVF_" & vals.ElementAt(iii) & "],"
                                Else ' avg min
                                    ' Same columns as the branch above without the MVF_ column,
                                    ' each piece again ending in a comma that is removed after the
                                    ' loop.
                                    Firstqry = "" & Firstqry & "sum([" & vals.ElementAt(iii) & "]) as [" & vals.ElementAt(iii) & "] ,sum([" & vals.ElementAt(iii) & "])*100.00000/" & arfirstrecord(iii) & " as [PercentageOf" & vals.ElementAt(iii) & "],Avg([" & vals.ElementAt(iii) & "]) as [AvgOf" & vals.ElementAt(iii) & "],Min([" & vals.ElementAt(iii) & "]) as [MinOf" & vals.ElementAt(iii) & "],Max([" & vals.ElementAt(iii) & "]) as [MaxOf" & vals.ElementAt(iii) & "],"
                                End If
                            Catch ex As Exception
                                ' An error while building one field's piece is written to the
                                ' console and the loop goes on with the next field. Firstqry can
                                ' therefore lack that field's columns while still holding the
                                ' others.
                                Console.WriteLine(ex.Message)
                            End Try
                        Next
                        ' The last piece ends with a comma. Removing it lets the templates place
                        ' Firstqry right before FROM or before another comma.
                        Firstqry = Firstqry.TrimEnd(",")
                    ElseIf GetAvgMaxMin = "No" Then
                        For iii As Integer = 0 To vals.Count() - 1
                            Try
                                If CountAndPercentage = "True" Then
                                    ' Sum plus its share of the column total, e.g. "sum([Qty]) as
                                    ' [Qty] ,sum([Qty])*100.00000/250 as [PercentageOfQty],".
                                    Firstqry = "" & Firstqry & "sum([" & vals.ElementAt(iii) & "]) as [" & vals.ElementAt(iii) & "] ,sum([" & vals.ElementAt(iii) & "])*100.00000/" & arfirstrecord(iii) & " as [PercentageOf" & vals.ElementAt(iii) & "],"
                                Else
                                    ' Only the sum is kept, aliased with the field name, e.g.
                                    ' "sum([Qty]) as [Qty] ,". The total read earlier is not used
                                    ' on this path.
                                    Firstqry = "" & Firstqry & "sum([" & vals.ElementAt(iii) & "]) as [" & vals.ElementAt(iii) & "] ,"
                                End If

                            Catch ex As Exception
                                Console.WriteLine(ex.Message)
                            End Try
                        Next
                        Firstqry = Firstqry.TrimEnd(",")
                    Else
                        For iii As Integer = 0 To vals.Count() - 1
                            Try
                                Firstqry = "" & Firstqry & "sum([" & vals.ElementAt(iii) & "]) as [" & vals.ElementAt(iii) & "] ,sum([" & vals.ElementAt(iii) & "])*100.00000/" & arfirstrecord(iii) & " as [PercentageOf" & vals.ElementAt(iii) & "],"
                            Catch ex As Exception
                                Console.WriteLine(ex.Message)
                            End Try
                        Next
                        Firstqry = Firstqry.TrimEnd(",")
                    End If
                End If
            Catch ex As Exception
                ' Any failure in the totals step lands here. The reader is closed if it was
                ' opened, and Firstqry is empty because the loops run only after the reader
                ' succeeds. The method then goes on to the count query with the connection still
                ' open.
                If selread IsNot Nothing Then selread.Close()
            End Try
            ' Counts the rows that group counts are measured against, using the same
            ' Default/ResultForm rule for gReActualcond as the totals query. The result is the
            ' denominator of every PercentageOf column on the classify field.
            Dim totalLables As String = Nothing
            If Display_Condition = "Default" Then
                totalLables = "Select COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
            ElseIf Display_Condition = "ResultForm" Then
                totalLables = "Select COUNT(*) FROM [" & tabname & "]"
            End If
            ' If Display_Condition matched neither value, the command has no text and executing it
            ' throws to the outer Catch, so the method returns Nothing.
            Dim cmdL As New OleDbCommand(totalLables, con)
            Dim RR1 As OleDbDataReader
            ' COUNT(*) without GROUP BY returns one row even for an empty table, so Read always
            ' lands on a value.
            RR1 = cmdL.ExecuteReader()
            RR1.Read()
            ' Held as a Long and written into the SQL followed by ".00000". With 40 rows the
            ' literal is 40.00000, and a group of 10 rows shows 10*100.00000/40.00000 = 25.
            Dim strCount As Long = RR1(0)
            RR1.Close()
            ' From here on nothing touches the database. The rest only chooses and fills a
            ' template, and the returned text is not executed in this method.
            con.Close()

            ' gReFirstFld1 is a copy of the classify field shaped for joining onto the CountOf and
            ' PercentageOf aliases. A leading "[", a trailing "]", a leading apostrophe and every
            ' space are removed, so "[Cust Name]" becomes "CustName" and the alias becomes
            ' CountOfCustName.
            Dim gReFirstFld1 As String
            gReFirstFld1 = gReFirstFld
            gReFirstFld1 = gReFirstFld1.TrimStart("[")
            gReFirstFld1 = gReFirstFld1.TrimEnd("]")
            gReFirstFld1 = gReFirstFld1.TrimStart("'")
            gReFirstFld1 = gReFirstFld1.Replace(" ", "")
            ' Default mode puts gReActualcond right after FROM, so it filters source rows before
            ' grouping. If Display_Condition is neither Default nor ResultForm, no template is
            ' assigned and GRStr is returned as Nothing.
            If Display_Condition = "Default" Then
                ' Comparing a String to Nothing with = in VB treats Nothing as an empty string, so
                ' an empty gReGroupBy also takes this path with no extra grouping fields.
                If gReGroupBy = Nothing Then
                    ' With OnlyCharacter "Yes", only the classify field and its count columns are
                    ' selected. Firstqry and ClassifyDiff are not used on this path.
                    If OnlyCharacter = "Yes" Then
                        ' Align_Format picks the sort of the classify field: "Yes" gives Asc and
                        ' "No" gives Desc. Any other value assigns no template.
                        If Align_Format = "Yes" Then
                            ' Classify_CountPercentage "CountPercentage" selects the count and its
                            ' percentage, "Count" the count alone, and "Null" the field alone. Any
                            ' other value leaves GRStr Nothing.
                            If Classify_CountPercentage = "CountPercentage" Then
                                ' COUNT(isnull(f)) counts every row of the group, because IsNull
                                ' returns True or False and never Null, so rows whose classify
                                ' field is Null are counted too. Example with gReFirstFld
                                ' "[Region]", tabname "Sales", an empty condition and 40 rows:
                                ' "Select  [Region] as [Region],COUNT(isnull([Region])) as
                                ' CountOfRegion,COUNT(isnull([Region]))*100.00000/40.00000    as
                                ' PercentageOfRegion FROM [Sales]  group by [Region] order by
                                ' [Region] Asc".
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                            ElseIf Classify_CountPercentage = "Count" Then
                                ' gReFirstFld serves as the column expression, as its own alias,
                                ' and in GROUP BY and ORDER BY. It must therefore be a name the
                                ' engine accepts in all four places, such as a bracketed column
                                ' name.
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                            ElseIf Classify_CountPercentage = "Null" Then
                                ' The "Null" form is a plain GROUP BY, listing each distinct value
                                ' of the classify field once in ascending order.
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                            End If
                        ElseIf Align_Format = "No" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                ' The same three forms as above, with the groups sorted Desc
                                ' instead of Asc.
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            ElseIf Classify_CountPercentage = "Count" Then
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            ElseIf Classify_CountPercentage = "Null" Then
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            End If
                        End If
                    Else
                        ' CountAndPercentage "True" adds the count columns, chosen again by
                        ' Classify_CountPercentage. Otherwise only the classify field, Firstqry
                        ' and ClassifyDiff are selected.
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                ' Firstqry and ClassifyDiff are each tested for emptiness so every
                                ' template joins exactly the parts it uses with single commas.
                                If Firstqry = "" Then
                                    ' ClassifyDiff is pasted into the select list as it stands,
                                    ' after a comma. It must hold complete select expressions that
                                    ' GROUP BY accepts, each either an aggregate or a reference to
                                    ' the grouped field.
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            ' ClassifyDiff goes after the count columns, e.g.
                                            ' "...as PercentageOfRegion,<ClassifyDiff> FROM
                                            ' [Sales] ...".
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            ' With "Null", ClassifyDiff follows the classify field
                                            ' directly, so no count columns appear.
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        End If
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            ' Example with Firstqry "sum([Qty]) as [Qty]
                                            ' ,sum([Qty])*100.00000/250 as [PercentageOfQty]":
                                            ' each Region row shows its row count, its share of
                                            ' all counted rows, its Qty sum, and its share of the
                                            ' Qty total of 250.
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & Firstqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            ' All four parts appear in this order: classify field,
                                            ' count columns, Firstqry, ClassifyDiff. Readers of
                                            ' the result columns by position depend on that order.
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                        End If
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                ' Desc counterpart of the Asc branch above, with the same column
                                ' choices for each combination of Firstqry, ClassifyDiff and
                                ' Classify_CountPercentage.
                                If Firstqry = "" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        End If
                                    End If
                                Else
                                    ' Firstqry is set, so its aggregate columns follow the count
                                    ' columns before FROM.
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & Firstqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Without count columns, the select list is the classify field plus
                            ' whichever of Firstqry and ClassifyDiff have text. With only Firstqry
                            ' set it reads e.g. "Select  [Region] as [Region],sum([Qty]) as [Qty]
                            ' FROM [Sales] ...".
                            If Align_Format = "Yes" Then
                                If Firstqry = "" Then
                                    If ClassifyDiff = Nothing Then
                                        ' With neither part set, the query lists the distinct
                                        ' classify values only.
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                ' Desc versions of the four no-count templates above.
                                If Firstqry = "" Then
                                    If ClassifyDiff = Nothing Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' gReGroupBy lists extra grouping fields. Trailing commas are stripped and
                    ' exactly one is put back, so "group by " & gReGroupBy & " " & gReFirstFld
                    ' reads "group by [Area], [Region]". The shared field is rewritten in place,
                    ' and because of the strip a second call does not pile up commas: "[Area],,"
                    ' also becomes "[Area],".
                    If OnlyCharacter = "Yes" Then
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy &= ","
                        If Align_Format = "Yes" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                ' gReGroupByQry is placed in the select list after a comma. Its
                                ' columns must be grouped by gReGroupBy or be aggregates, as GROUP
                                ' BY requires. Rows are ordered by the classify field only, so the
                                ' order among rows that share a classify value but differ in the
                                ' extra fields is left to the engine.
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                            ElseIf Classify_CountPercentage = "Count" Then
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                            ElseIf Classify_CountPercentage = "Null" Then
                                ' With "Null", the select list is the classify field followed
                                ' directly by gReGroupByQry.
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                            End If
                        ElseIf Align_Format = "No" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                ' Desc versions of the three grouped templates above.
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            ElseIf Classify_CountPercentage = "Count" Then
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            ElseIf Classify_CountPercentage = "Null" Then
                                GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            End If
                        End If
                    Else
                        ' Same comma normalisation as in the OnlyCharacter "Yes" branch. It is
                        ' needed because every template below ends the GROUP BY list with
                        ' gReFirstFld.
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy &= ","
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    If Classify_CountPercentage = "CountPercentage" Then
                                        ' If(Firstqry = "", "", ",") adds a separator only when
                                        ' Firstqry has text, so one template serves both cases. An
                                        ' empty Firstqry gives "...PercentageOfRegion,[Area]
                                        ' FROM", and a filled one gives
                                        ' "...PercentageOfRegion,sum([Qty]) as [Qty] ,[Area]
                                        ' FROM".
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    ElseIf Classify_CountPercentage = "Count" Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    ElseIf Classify_CountPercentage = "Null" Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                Else
                                    If Classify_CountPercentage = "CountPercentage" Then
                                        ' When set, ClassifyDiff comes last in the select list,
                                        ' after the grouped columns of gReGroupByQry.
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    ElseIf Classify_CountPercentage = "Count" Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    ElseIf Classify_CountPercentage = "Null" Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                End If

                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    If Classify_CountPercentage = "CountPercentage" Then
                                        ' Desc counterpart of the Asc grouped templates, with the
                                        ' same optional Firstqry separator.
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    ElseIf Classify_CountPercentage = "Count" Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    ElseIf Classify_CountPercentage = "Null" Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                Else
                                    If Classify_CountPercentage = "CountPercentage" Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    ElseIf Classify_CountPercentage = "Count" Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    ElseIf Classify_CountPercentage = "Null" Then
                                        GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                End If
                            End If
                        Else
                            ' When CountAndPercentage is not "True", there are no count columns.
                            ' The list starts with the classify field, then Firstqry if any, then
                            ' gReGroupByQry and, when set, ClassifyDiff.
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                Else
                                    GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                End If
                            ElseIf Align_Format = "No" Then
                                ' Desc versions of the two templates above.
                                If ClassifyDiff = Nothing Then
                                    GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                Else
                                    GRStr = "Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf Display_Condition = "ResultForm" Then
                ' ResultForm builds the same column choices as Default, but as an inner query over
                ' the whole table, aliased Table1, with gReActualcond appended after it. The
                ' condition therefore filters the grouped rows and can refer to aliases such as
                ' CountOfRegion or PercentageOfQty. This matches the totals and the row count
                ' above, which ignore the condition in this mode.
                If gReGroupBy = Nothing Then
                    If OnlyCharacter = "Yes" Then
                        If Align_Format = "Yes" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                ' Example with the condition "where CountOfRegion > 5": "Select *
                                ' From (Select  [Region] as [Region],COUNT(isnull([Region])) as
                                ' CountOfRegion,... FROM [Sales] group by [Region] order by
                                ' [Region] Asc) As Table1 where CountOfRegion > 5" keeps only
                                ' regions with more than five rows.
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Count" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Null" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                            End If
                        ElseIf Align_Format = "No" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                ' The percentages are shares of all rows of the table, because
                                ' strCount was counted without the condition. A filtered result's
                                ' PercentageOf values need not add up to 100.
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Count" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Null" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                            End If
                        End If
                    Else
                        ' Same decision tree as the Default branch, tested in the same order:
                        ' CountAndPercentage, then Align_Format, then whether Firstqry and
                        ' ClassifyDiff are empty, then Classify_CountPercentage.
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If Firstqry = "" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        End If
                                    End If

                                Else
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            ' Firstqry's aliases belong to the inner query, so the
                                            ' outer condition can filter on them too, e.g. on
                                            ' [PercentageOfQty] or [MaxOfQty].
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & Firstqry & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                        End If
                                    End If
                                End If

                            ElseIf Align_Format = "No" Then
                                ' Desc counterpart of the ResultForm templates with count columns.
                                If Firstqry = "" Then
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        End If
                                    End If

                                Else
                                    If ClassifyDiff = Nothing Then
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & Firstqry & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        End If
                                    Else
                                        If Classify_CountPercentage = "CountPercentage" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000    as PercentageOf" & gReFirstFld1 & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Count" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        ElseIf Classify_CountPercentage = "Null" Then
                                            GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                        End If
                                    End If

                                End If
                            End If
                        Else
                            ' No count columns in ResultForm. The inner query selects the classify
                            ' field with whichever of Firstqry and ClassifyDiff have text, and the
                            ' condition again applies to its result.
                            If Align_Format = "Yes" Then
                                If Firstqry = "" Then
                                    If ClassifyDiff = Nothing Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "]  group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    Else
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & " FROM [" & tabname & "]  group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    Else
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                ' Desc versions of the four templates above.
                                If Firstqry = "" Then
                                    If ClassifyDiff = Nothing Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    Else
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & " FROM [" & tabname & "]  group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    Else
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Extra grouping fields in ResultForm use the same gReGroupBy comma handling.
                    ' The whole grouped query is wrapped so the condition filters its output rows,
                    ' not the table rows.
                    If OnlyCharacter = "Yes" Then
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy &= ","
                        If Align_Format = "Yes" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Count" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Null" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                            End If
                        ElseIf Align_Format = "No" Then
                            If Classify_CountPercentage = "CountPercentage" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Count" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                            ElseIf Classify_CountPercentage = "Null" Then
                                GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                            End If
                        End If
                    Else
                        ' Comma normalisation for the grouped ResultForm templates that may carry
                        ' Firstqry and ClassifyDiff.
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy &= ","
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    If Classify_CountPercentage = "CountPercentage" Then
                                        ' Same layout as the Default grouped template: count
                                        ' columns, Firstqry with its conditional separator, then
                                        ' gReGroupByQry, all inside Table1 with gReActualcond
                                        ' outside.
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    ElseIf Classify_CountPercentage = "Count" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    ElseIf Classify_CountPercentage = "Null" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    End If
                                Else
                                    If Classify_CountPercentage = "CountPercentage" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    ElseIf Classify_CountPercentage = "Count" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    ElseIf Classify_CountPercentage = "Null" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    End If
                                End If

                            ElseIf Align_Format = "No" Then
                                ' Desc counterpart of the grouped ResultForm templates with count
                                ' columns.
                                If ClassifyDiff = Nothing Then
                                    If Classify_CountPercentage = "CountPercentage" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    ElseIf Classify_CountPercentage = "Count" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    ElseIf Classify_CountPercentage = "Null" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    End If
                                Else
                                    If Classify_CountPercentage = "CountPercentage" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & strCount & ".00000  as PercentageOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    ElseIf Classify_CountPercentage = "Count" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFld1 & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    ElseIf Classify_CountPercentage = "Null" Then
                                        GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    End If
                                End If
                            End If
                        Else
                            ' Grouped ResultForm without count columns: classify field, optional
                            ' Firstqry, gReGroupByQry, and ClassifyDiff when set.
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                Else
                                    GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                End If
                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                Else
                                    GRStr = "Select * From (Select  " & gReFirstFld & " as " & gReFirstFld & "," & Firstqry & If(Firstqry = "", "", ",") & gReGroupByQry & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Closing an already closed OleDbConnection does nothing, so this works whether the
            ' error came before or after the Close above. GRStr keeps the value it had, which is
            ' still Nothing because templates are assigned only after the queries; a Nothing
            ' gReFirstFld, for example, throws at its first trim and lands here.
            con.Close()
        End Try
        ' Both shared fields are set on every path, including after an error, just before the text
        ' is returned. DrilFileName receives the same table name the queries read from.
        DrilFileName = tabname
        GFName = "Classify"
        ' Returns the chosen SELECT text, or Nothing when no template matched or an error
        ' occurred.
        Return GRStr
    End Function
#End Region
End Class
