' Builds and returns an Access SQL query that splits a numeric field into the bands held in
' gLowerBound and gUpperBound and reports, per band, a row count, a count percentage, the sum of
' first field times second field and a sum percentage. It first opens either the demo Access
' database or the Excel workbook at s and reads two totals under gReActualcond: the row count and
' the product sum. It then joins labelled subqueries for blank, out-of-range, below-range,
' per-stratum and above-range rows with UNION ALL. Those rows are wrapped in an outer grouped
' SELECT whose columns follow Stratify_CountStatus and Stratify_PercentageStatus, and tabname is
' recorded in shared fields. Option Compare Text makes the string comparisons and InStr calls here
' case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports ClassGlobalVariables
Partial Public Class GlobalVariable1
    Public Shared Function NumericStratification_Two() As String
        Dim query As String = Nothing
        Dim k As Integer = 0
        Dim total, total_secondfld As Double
        Dim i As Integer
        Dim str3, str2 As String
        Dim con3 As OleDbConnection
        ' Demo mode reads a fixed Access file; otherwise the workbook path in s is opened with
        ' HDR=YES, so its first row supplies the column names used in gReFirstFld and gReSecFld.
        If gREeCAATDemo = True Then
            con3 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            con3 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        ' Open sits outside the Try, so a failed open propagates without reaching the Finally
        ' block.
        con3.Open()
        Try
            ' isnull yields True or False for every row and never Null, so this Count counts every
            ' row matching gReActualcond, blanks included; it becomes the divisor for
            ' PercentageOfCount.
            str3 = " SELECT (Count(isnull(" & gReFirstFld & "))) FROM [" & tabname & "] " & gReActualcond & " "
            Dim cmd3 As System.Data.OleDb.OleDbCommand = New OleDb.OleDbCommand(str3, con3)
            Dim dr3 As OleDbDataReader = cmd3.ExecuteReader
            ' The aggregate returns a single row, so the loop assigns total once.
            While dr3.Read
                total = dr3(0)


            End While
            ' The first reader is closed before the second command runs on the same connection.
            dr3.Close()
            cmd3.Cancel()
            ' This product sum becomes the divisor for PercentageOfSum.
            str2 = " SELECT SUM((" & gReFirstFld & ") * (" & gReSecFld & "))  FROM [" & tabname & "] " & gReActualcond & " "
            Dim cmd4 As System.Data.OleDb.OleDbCommand = New OleDb.OleDbCommand(str2, con3)

            dr3 = cmd4.ExecuteReader()
            While dr3.Read
                ' SUM gives Null when no row matches or every product is Null; storing 0 then
                ' selects the outer query variant with an empty sum percentage.
                If dr3(0) Is DBNull.Value Then
                    total_secondfld = 0
                Else
                    total_secondfld = dr3(0)
                End If
            End While
            dr3.Close()
            cmd4.Cancel()
        Finally
            con3.Close()
        End Try


        Dim stratano As Integer
        Dim z As Integer = 1
        Dim str As String = Nothing
        ' Builds the OutOfRange test: not inside any stratum yet strictly between the first lower
        ' and last upper bound. With strata 0–100 and 200–300, a value of 150 qualifies, while 50
        ' and 350 do not.
        For i = 0 To gLowerBound.Count - 1
            str = str & "(" & gReFirstFld & " not between " & gLowerBound(i) & " AND " & gUpperBound(i) & ") and "
        Next
        ' After the loop i equals gLowerBound.Count, so i - 1 is the last index; an empty bound
        ' list fails on index 0 here.
        str = str & gReFirstFld & ">" & gLowerBound(0) & " and "
        str = str & gReFirstFld & "<" & gUpperBound(i - 1) & " "
        ' getting the Out of range
        Dim str2d As String
        ' When both fields are the same column it is selected only once, so the union rows carry
        ' no duplicate column. The closing parenthesis is added only when InStr finds "where" in
        ' the condition.
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            ' The condition is lowercased, its first "where" becomes " and " so it can be appended to
            ' this WHERE, and the result is upper-cased.
            str2d = "SELECT " & gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & "  Union all"
        Else
            str2d = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & "  Union all "
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            ' OutOfRange rows reuse the gap condition built in str above.
            str2d = str2d & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'OutOfRange' as range1 from [" & tabname & "] where " & str & " " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & "  Union all"
        Else
            str2d = str2d & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'OutOfRange' as range1 from [" & tabname & "] where " & str & " " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & "  Union all "
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            ' Lower Bound takes values strictly below the first lower bound; the spliced condition
            ' starts with " and (", so no space is needed after the number.
            str2d = str2d & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & "  Union all"
        Else
            str2d = str2d & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & "  Union all "
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then


            ' Each stratum includes both ends, and UNION ALL keeps a value equal to a shared
            ' boundary in both adjacent strata rows. The label reads, for example, "Strata 2 >=200
            ' to <= 300".
            For i = 0 To gLowerBound.Count - 1
                stratano = i + 1
                str2d = str2d & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata " & stratano & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & " union all"
            Next

            ' This last branch closes the parenthesis opened by the outer "FROM ( ". Sorting on
            ' val(mid(range1,8,2)) reads the stratum number after "Strata " ("Strata 12 ..." gives
            ' 12). "Blanks" yields an empty string and "OutOfRange", "Lower Bound" and "Upper
            ' Bound" yield letters, so all four sort as 0 ahead of the strata.
            If gReGroupBy = Nothing Then
                str2d = str2d & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & " )t GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                ' gReGroupBy is placed directly before the field list and before t.range1 in GROUP
                ' BY, so its text must carry its own trailing separator.
                str2d = str2d & " SELECT " & gReGroupBy & " " & gReSecFld & ",'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & "  )  t  GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If
        ' The two-field variant selects both columns in every union branch so the outer query can
        ' multiply them.
        If LCase(gReFirstFld) <> LCase(gReSecFld) Then


            For i = 0 To gLowerBound.Count - 1
                stratano = i + 1
                str2d = str2d & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & stratano & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & "  union all"
            Next


            If gReGroupBy = Nothing Then
                str2d = str2d & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                str2d = str2d & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ",'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and (", 1, 1)) & If(InStr(gReActualcond, "where") > 0, ")", "") & " )t  GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If
        ' Brackets and a leading quote are stripped only to build aliases, so "[Amount]" gives
        ' [Count_Amount] while the expressions keep gReFirstFld as given.
        Dim firstfield, secondfield As String
        firstfield = gReFirstFld
        firstfield = firstfield.TrimStart("[")
        firstfield = firstfield.TrimEnd("]")
        firstfield = firstfield.TrimStart("'")
        secondfield = gReSecFld
        secondfield = secondfield.TrimStart("[")
        secondfield = secondfield.TrimEnd("]")
        secondfield = secondfield.TrimStart("'")
        ' The outer SELECT groups the union rows by range label and adds the columns chosen by the
        ' two status flags, each compared with the text "True".
        If gReGroupBy = Nothing Then
            If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                ' With a zero product sum the sum percentage is emitted as an empty string instead
                ' of dividing by zero; "0.0" converts to the number 0, so both tests check the
                ' same value.
                If total_secondfld = 0 Or total_secondfld = "0.0" Then
                    query = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & firstfield & "], " & " (((COUNT(" & gReFirstFld & ")*100)/" & total & ")) AS [PercentageOfCount_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "], " & " '' AS [PercentageOfSum_" & secondfield & "] " & " FROM " & " ( " & str2d
                Else
                    ' The sum total is formatted with InvariantCulture so the SQL always gets a
                    ' period decimal separator. A stratum sum of 250 against a total of 1000 gives
                    ' 25.
                    query = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & firstfield & "], " & " (((COUNT(" & gReFirstFld & ")*100)/" & total & ")) AS [PercentageOfCount_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "], " & " ((((SUM((" & gReFirstFld & ") * (" & gReSecFld & ")))*100)/" & total_secondfld.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & secondfield & "] " & " FROM " & " ( " & str2d
                End If
            ElseIf Stratify_CountStatus = "True" Then
                ' The count-only query is the same in both branches because it has no percentage
                ' column to guard.
                If total_secondfld = 0 Or total_secondfld = "0.0" Then
                    query = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "] " & " FROM " & " ( " & str2d
                Else
                    query = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "] " & " FROM " & " ( " & str2d
                End If
            ElseIf Stratify_PercentageStatus = "True" Then
                ' The percentage-only variant omits the row count but still returns the product
                ' sum.
                If total_secondfld = 0 Or total_secondfld = "0.0" Then
                    query = "SELECT t.range1 AS [Range], " & " (((COUNT(" & gReFirstFld & ")*100)/" & total & ")) AS [PercentageOfCount_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "], " & " '' AS [PercentageOfSum_" & secondfield & "] " & " FROM " & " ( " & str2d
                Else
                    query = "SELECT t.range1 AS [Range], " & " (((COUNT(" & gReFirstFld & ")*100)/" & total & ")) AS [PercentageOfCount_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "], " & " ((((SUM((" & gReFirstFld & ") * (" & gReSecFld & ")))*100)/" & total_secondfld.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & secondfield & "] " & " FROM " & " ( " & str2d
                End If
            End If
        Else
            ' With a grouping, gReGroupByQry is listed right after the Range column so each range
            ' appears once per group value.
            If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                If total_secondfld = 0 Or total_secondfld = "0.0" Then
                    query = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & firstfield & "], " & " (((COUNT(" & gReFirstFld & ")*100)/" & total & ")) AS [PercentageOfCount_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "], " & " '' AS [PercentageOfSum_" & secondfield & "] " & " FROM " & " ( " & str2d
                Else
                    ' The 100.00000 literal gives the same ratio as 100 in the ungrouped form.
                    query = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & firstfield & "], " & " (((COUNT(" & gReFirstFld & ")*100)/" & total & ")) AS [PercentageOfCount_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "], " & " ((((SUM((" & gReFirstFld & ") * (" & gReSecFld & ")))*100.00000)/" & total_secondfld.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & secondfield & "] " & " FROM " & " ( " & str2d
                End If
            ElseIf Stratify_CountStatus = "True" Then
                If total_secondfld = 0 Or total_secondfld = "0.0" Then
                    query = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "] " & " FROM " & " ( " & str2d
                Else
                    query = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "] " & " FROM " & " ( " & str2d
                End If
            ElseIf Stratify_PercentageStatus = "True" Then
                If total_secondfld = 0 Or total_secondfld = "0.0" Then
                    query = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", (((COUNT(" & gReFirstFld & ")*100)/" & total & ")) AS [PercentageOfCount_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "], " & " '' AS [PercentageOfSum_" & secondfield & "] " & " FROM " & " ( " & str2d
                Else
                    query = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", (((COUNT(" & gReFirstFld & ")*100)/" & total & ")) AS [PercentageOfCount_" & firstfield & "], " & " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & secondfield & "], " & " ((((SUM((" & gReFirstFld & ") * (" & gReSecFld & ")))*100.00000)/" & total_secondfld.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & secondfield & "] " & " FROM " & " ( " & str2d
                End If
            End If
        End If
        ' If neither status flag is "True", query is never assigned and the function returns
        ' Nothing.
        DrilFileName = tabname
        GFName = "SNumeric Two"
        NumericStratification_Two = query
    End Function



End Class
