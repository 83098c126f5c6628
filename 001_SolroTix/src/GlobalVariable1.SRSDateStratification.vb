' Builds, but does not run, a SQL query that sorts the rows of tabname into date strata taken from
' gLowerBound and gUpperBound, plus "Lower Bound", "Upper Bound" and "Blanks" buckets. It first
' opens a connection to read the total row count and, where possible, the sum of gReSecFld. Both
' values are written into the query text as constants for the percentage columns. Each bucket is
' one SELECT, the SELECTs are joined with UNION ALL into a derived table t, and the outer query
' counts, and optionally sums, per range label. It also sets DrilFileName to tabname.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class GlobalVariable1
    Public Shared Function SRSDateStratification() As String
        Dim Flg As Integer
        Dim Total As Long, FldTotal As Decimal
        Dim com As OleDbCommand
        Dim q, q1 As String
        Dim j As Integer
        Dim rd As OleDbDataReader
        Dim MyCon As OleDbConnection
        Dim StrQry As String

        Dim grByFld, grBySecFld, grbyFld1 As String
        Flg = 0
        ' The demo flag selects the fixed Access database; otherwise s is opened as an Excel
        ' workbook whose first row holds the headers.
        If gREeCAATDemo = True Then
            MyCon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            MyCon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        MyCon.Open()

        Try
            ' In Access SQL, IsNull returns True or False and never Null, so this counts every row
            ' that passes gReActualcond, blanks included. For example, 50 rows with 5 blank dates
            ' give Total 50.
            q = "SELECT COUNT(isnull(" + gReFirstFld + ")) FROM [" + tabname + "] " + gReActualcond + ""
            com = New OleDbCommand(q, MyCon)
            rd = com.ExecuteReader
            ' The aggregate yields one row, so the loop assigns once.
            While rd.Read
                Total = rd(0)
            End While

            rd.Close()
            com.Cancel()
        Catch
            ' On failure the connection is closed before the exception is rethrown to the caller.
            MyCon.Close()
            Throw
        End Try
        Try
            q1 = "SELECT (SUM(" + gReSecFld + ")) FROM [" + tabname + "] " + gReActualcond + ""
            com = New OleDbCommand(q1, MyCon)
            rd = com.ExecuteReader
            While rd.Read
                ' SUM over no rows, or over only Null values, returns DBNull, so it is stored as
                ' 0.
                If rd(0) Is DBNull.Value Then
                    FldTotal = 0
                Else
                    FldTotal = rd(0)
                End If

            End While

            rd.Close()
            com.Cancel()
        Catch ex As Exception

        End Try

        ' The connection is needed only for the two totals above; the rest of the function only
        ' builds text.
        MyCon.Close()

        If gReSecFld <> Nothing Then

            ' The caller's condition starts with WHERE; the first "where" is replaced with " and "
            ' so it can follow this range test. For example, "WHERE Amt>0" becomes " AND AMT>0".
            ' The whole condition is uppercased.
            q1 = "SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & "< CDate('" & gLowerBound(Flg) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

            For j = 0 To gLowerBound.Count - 1
                ' Both bounds are inclusive. With j = 0 and bounds L1 and U1, the label is "Strata
                ' 1 >=L1 - <= U1", and its digits at positions 8–9 drive the final sort.
                q1 = q1 & "select " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ",'" & "Strata " & CStr(j + 1) & " >=" & gLowerBound(j) & " - <= " & gUpperBound(j) & "' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & " >=CDate('" & gLowerBound(j) & "') AND " & gReFirstFld & "<=CDate('" & gUpperBound(j) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
            Next

            ' Only the last upper bound defines the "Upper Bound" bucket, so the arrays are
            ' expected to be in ascending order.
            q1 = q1 & "SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Upper Bound' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & "> CDate('" & gUpperBound(gUpperBound.Count - 1) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

            ' The ")" after the field closes IsNull, and the ") t" after the condition closes the
            ' "FROM (" that StrQry puts in front.
            ' The sort reads characters 8 and 9 of the label: "Strata 12 …" gives 12, while Lower
            ' Bound, Upper Bound and Blanks give 0 and sort first.
            If gReGroupBy = Nothing Then
                q1 = q1 + "SELECT " + gReGroupBy + " " + gReFirstFld + "," + gReSecFld + ", 'Blanks'  as Range1 from [" + tabname + "] where isnull(" + gReFirstFld + ") " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) + ") t GROUP BY t.Range1  order by val(mid(t.range1,8,2))"
            Else
                ' gReGroupBy is placed directly before the next field and before t.Range1 with no
                ' separator of its own, so it must already end with a comma.
                q1 = q1 + "SELECT " + gReGroupBy + " " + gReFirstFld + "," + gReSecFld + ", 'Blanks'  as Range1 from [" + tabname + "] where isnull(" + gReFirstFld + ") " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) + ") t GROUP BY " + gReGroupBy + " t.Range1  order by val(mid(t.range1,8,2))"
            End If

            ' Brackets are stripped so the name fits inside the alias brackets; for example,
            ' "[InvDate]" gives [Count_InvDate].
            grByFld = gReFirstFld
            grByFld = grByFld.TrimStart("[")
            grByFld = grByFld.TrimEnd("]")
            grBySecFld = gReSecFld
            grBySecFld = grBySecFld.TrimStart("[")
            grBySecFld = grBySecFld.TrimEnd("]")
            If gReGroupBy = Nothing Then
                ' A zero sum would make the percentage a division by zero, so that column is
                ' emitted as an empty string.
                If FldTotal = 0 Or FldTotal = "0" Then
                    ' COUNT(field) skips Nulls, so the Blanks row shows 0 percent even though
                    ' COUNT(*) counts its rows. A stratum with 10 dates out of Total 50 gives
                    ' 10*100/50 = 20.
                    StrQry = "SELECT t.Range1  AS [Range], " + "COUNT(*) AS [Count_" + grByFld + "], (((COUNT(" + gReFirstFld + ")*100)/" + CStr(Total) + ")) AS [PercentageOf_" + grByFld + "],  (SUM(" + gReSecFld + ")) AS [Sum_" + grBySecFld + "], '' AS [PercentageOf_" + grBySecFld + "] FROM ( " + q1
                Else
                    ' The invariant culture keeps "." as the decimal separator in the SQL whatever
                    ' the local setting; for example, 1234.5 stays "1234.5".
                    StrQry = "SELECT t.Range1  AS [Range], " + "COUNT(*) AS [Count_" + grByFld + "], (((COUNT(" + gReFirstFld + ")*100)/" + CStr(Total) + ")) AS [PercentageOf_" + grByFld + "],  (SUM(" + gReSecFld + ")) AS [Sum_" + grBySecFld + "], ((((SUM(" + gReSecFld + "))*100)/" + FldTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")) AS [PercentageOf_" + grBySecFld + "] FROM ( " + q1
                End If
            Else
                If FldTotal = 0 Or FldTotal = "0" Then
                    ' gReGroupByQry supplies the grouped columns for the outer select list, while
                    ' gReGroupBy supplies them inside the union.
                    StrQry = "SELECT t.Range1  AS [Range], " + "" + gReGroupByQry + ",COUNT(*) AS [Count_" + grByFld + "], (((COUNT(" + gReFirstFld + ")*100)/" + CStr(Total) + ")) AS [PercentageOf_" + grByFld + "],  (SUM(" + gReSecFld + ")) AS [Sum_" + grBySecFld + "], '' AS [PercentageOf_" + grBySecFld + "] FROM ( " + q1
                Else
                    StrQry = "SELECT t.Range1  AS [Range], " + "" + gReGroupByQry + ",COUNT(*) AS [Count_" + grByFld + "], (((COUNT(" + gReFirstFld + ")*100)/" + CStr(Total) + ")) AS [PercentageOf_" + grByFld + "],  (SUM(" + gReSecFld + ")) AS [Sum_" + grBySecFld + "], ((((SUM(" + gReSecFld + "))*100)/" + FldTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")) AS [PercentageOf_" + grBySecFld + "] FROM ( " + q1
                End If
            End If

        Else
            ' Without a second field, the buckets and labels are the same but carry only the date
            ' field, so the outer query reports counts and count percentages only.
            q1 = "SELECT " & gReGroupBy & " " & gReFirstFld & ", 'Lower Bound' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & "< CDate('" & gLowerBound(Flg) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

            For j = 0 To gLowerBound.Count - 1
                q1 = q1 & "select " & gReGroupBy & " " & gReFirstFld & ",'" & "Strata " & CStr(j + 1) & " >=" & gLowerBound(j) & " - <= " & gUpperBound(j) & "' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & " >=CDate('" & gLowerBound(j) & "') AND " & gReFirstFld & "<=CDate('" & gUpperBound(j) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
            Next

            q1 = q1 & "SELECT " & gReGroupBy & " " & gReFirstFld & ", 'Upper Bound' as Range1 from [" & tabname & "] WHERE " & gReFirstFld & "> CDate('" & gUpperBound(gUpperBound.Count - 1) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

            If gReGroupBy = Nothing Then
                q1 = q1 + "SELECT " + gReGroupBy + " " + gReFirstFld + ", 'Blanks'  as Range1 from [" + tabname + "] where isnull(" + gReFirstFld + ") " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) + ") t GROUP BY t.Range1  order by val(mid(t.range1,8,2))"
            Else
                q1 = q1 + "SELECT " + gReGroupBy + " " + gReFirstFld + ", 'Blanks'  as Range1 from [" + tabname + "] where isnull(" + gReFirstFld + ") " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) + ") t GROUP BY " + gReGroupBy + " t.Range1  order by val(mid(t.range1,8,2))"
            End If


            grbyFld1 = gReFirstFld
            grbyFld1 = grbyFld1.TrimStart("[")
            grbyFld1 = grbyFld1.TrimEnd("]")
            If gReGroupBy = Nothing Then
                StrQry = "SELECT t.Range1  AS [Range], " + "COUNT(*) AS [Count_" + grbyFld1 + "], (((COUNT(" + gReFirstFld + ")*100)/" + CStr(Total) + ")) AS [PercentageOf_" + grbyFld1 + "]   FROM ( " + q1
            Else
                StrQry = "SELECT t.Range1  AS [Range], " + "" + gReGroupByQry + ", COUNT(*) AS [Count_" + grbyFld1 + "], (((COUNT(" + gReFirstFld + ")*100)/" + CStr(Total) + ")) AS [PercentageOf_" + grbyFld1 + "]   FROM ( " + q1
            End If

        End If
        ' DrilFileName is set on both paths to the table the query reads.
        DrilFileName = tabname
        Return StrQry
    End Function
End Class
