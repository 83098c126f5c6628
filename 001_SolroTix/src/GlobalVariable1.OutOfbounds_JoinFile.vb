' Builds SQL query text for an OLE DB source from shared fields of GlobalVariable1 (the gRe
' values, tabname, setabname, ByBound_Cond and ByBound_NotLike), which callers must set before
' calling. OutOfbounds reads one table and filters on a field's length, then optionally on a
' substring at a given position. JoinFile and CompareNColumn build the same two-table queries,
' aliasing tabname as pf and setabname as sf, with the shape chosen by the text in gReintFld; they
' differ only in the name they store in GFName. Option Compare Text makes every mode comparison
' here, including the Select Case labels, case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports IApplication
Imports ICommand
Imports Microsoft.Win32
Imports System.Math
Imports System.Data.DataTable
Imports System.StringSplitOptions
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Returns the query text without running it; gRESelFld_ToDis supplies the columns to show.
    ''' </summary>
    Public Shared Function OutOfbounds() As String
        Dim strSql As String = Nothing
        Dim strFields As String = Nothing
        ' Any exception while joining the field list is swallowed, leaving strFields as built up
        ' to that point.
        Try
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                strFields = strFields & gRESelFld_ToDis(i).ToString() & ","
            Next
            ' Drops the trailing comma, e.g. items "A","B" give "A,B," then "A,B".
            strFields = strFields.TrimEnd(New Char() {","c})
        Catch ex As Exception
        End Try
        ' Doubling single quotes lets the value sit inside a SQL string literal, e.g. it's becomes
        ' it''s.
        Dim strLiteral As String = Replace(gReIncrVal, "'", "''")
        ' gReintFld is placed as the comparison operator, so with ">" and gReSecFld "abc" the
        ' filter reads where Len(Field) > Len('abc').
        strSql = "Select " & strFields & " FROM  [" & tabname & "] where Len(" & gReFirstFld & ") " & gReintFld & " Len('" & Replace(gReSecFld, "'", "''") & "')  "
        ' Any period type other than the two handled returns only the length filter.
        If gRePeriodType = "SinglePosition" Then
            If ByBound_Cond = "AND" Then
                If ByBound_NotLike = "Like" Then
                    ' With gReMinVal 3 and literal x this appends and (mid(Field,3,1)='x'),
                    ' testing a single character.
                    strSql = strSql & " and (mid(" & gReFirstFld & "," & gReMinVal & ",1)='" & strLiteral & "')"
                ElseIf ByBound_NotLike = "NotLike" Then
                    strSql = strSql & " and (mid(" & gReFirstFld & "," & gReMinVal & ",1)<>'" & strLiteral & "')"
                End If
            ElseIf ByBound_Cond = "OR" Then
                If ByBound_NotLike = "Like" Then
                    strSql = strSql & " or (mid(" & gReFirstFld & "," & gReMinVal & ",1)='" & strLiteral & "')"
                ElseIf ByBound_NotLike = "NotLike" Then
                    strSql = strSql & " or (mid(" & gReFirstFld & "," & gReMinVal & ",1)<>'" & strLiteral & "')"
                End If
            End If
        ElseIf gRePeriodType = "MultiplePosition" Then
            If ByBound_Cond = "AND" Then
                If ByBound_NotLike = "Like" Then
                    ' mid's third argument is a length, so gReMinVal 2 and gReMaxVal 3 compare
                    ' characters 2 to 4.
                    strSql = strSql & " and (mid(" & gReFirstFld & "," & gReMinVal & "," & gReMaxVal & ")='" & strLiteral & "')"
                ElseIf ByBound_NotLike = "NotLike" Then
                    strSql = strSql & " and (mid(" & gReFirstFld & "," & gReMinVal & "," & gReMaxVal & ")<>'" & strLiteral & "')"
                End If
            ElseIf ByBound_Cond = "OR" Then
                If ByBound_NotLike = "Like" Then
                    strSql = strSql & " or (mid(" & gReFirstFld & "," & gReMinVal & "," & gReMaxVal & ")='" & strLiteral & "')"
                ElseIf ByBound_NotLike = "NotLike" Then
                    strSql = strSql & " or (mid(" & gReFirstFld & "," & gReMinVal & "," & gReMaxVal & ")<>'" & strLiteral & "')"
                End If
            End If
        End If
        Return strSql
    End Function

    ''' <summary>
    ''' Returns Nothing when gReintFld matches no case, though GFName is still set.
    ''' </summary>
    Public Shared Function JoinFile() As String
        Dim strQuery As String = Nothing
        ' Removes the exact text ",sf.<key> as Sec_<key>" from gReIncrVal; with gReSecFld ID that
        ' is ",sf.ID as Sec_ID".
        Dim strColumns As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as Sec_" & gReSecFld, Nothing)
        Select Case gReintFld
            Case "Records From Both the Files"
                ' Comma-listed tables with a WHERE equality act as an inner join on the two key
                ' fields; DISTINCT removes repeated rows.
                strQuery = "Select distinct " & AddSQLQuotes(strColumns) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld
            Case "All Primary Files"
                ' NOT EXISTS keeps primary rows whose key has no match in the secondary table.
                strQuery = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & " FROM [" & tabname & "] pf WHERE NOT EXISTS( SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ")"
            Case "All Secondary Files"
                strQuery = "SELECT DISTINCT " & AddSQLQuotes(gReMaxVal) & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE  pf." & gReFirstFld & " = sf." & gReSecFld & " )"
            Case "All Records in Primary"
                ' LEFT JOIN keeps every primary row, and without DISTINCT a primary row repeats
                ' once per matching secondary row.
                strQuery = "SELECT " & AddSQLQuotes(strColumns) & " FROM [" & tabname & "] pf LEFT JOIN [" & setabname & "] sf ON pf." & gReFirstFld & " = sf." & gReSecFld
            Case "All Records in Secondary"
                strQuery = "SELECT " & AddSQLQuotes(strColumns) & " FROM [" & tabname & "] pf RIGHT JOIN [" & setabname & "] sf ON pf." & gReFirstFld & " = sf." & gReSecFld
            Case "All Records in Primary/Secondary"
                Dim strSecColumns As String = Nothing
                ' Swapping the prefixes lets the secondary-only part reuse the primary column
                ' list, e.g. "pf.Name,pf.Code" becomes "sf.Name,sf.Code", keeping column counts
                ' equal.
                strSecColumns = gReMinVal.Replace("pf.", "sf.")
                ' UNION ALL keeps duplicates across the matched, primary-only and secondary-only
                ' parts.
                strQuery = "Select distinct " & AddSQLQuotes(gReMinVal) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & " Union All SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & " FROM [" & tabname & "] pf WHERE NOT EXISTS( SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") Union All SELECT DISTINCT " & AddSQLQuotes(strSecColumns) & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE  pf." & gReFirstFld & " = sf." & gReSecFld & ")"
            Case "All Records in Both Files"
                ' UNION removes duplicate rows across the three parts; gReMaxVal1 and gReMinVal1
                ' are inserted unquoted after and before the quoted lists so each part yields the
                ' same column count.
                strQuery = " select distinct " & AddSQLQuotes(strColumns) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & "  Union SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf   WHERE NOT EXISTS( SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") Union SELECT distinct " & gReMinVal1 & "," & AddSQLQuotes(gReMaxVal) & "  from [" & tabname & "] as [pf],[" & setabname & "] as [sf] WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE sf." & gReSecFld & " = pf." & gReFirstFld & ")"
        End Select
        ' Set after the query is built in every branch.
        GFName = "JoinSheets"
        Return strQuery
    End Function

    ''' <summary>
    ''' Produces the same query text as JoinFile for every mode, so a change to one query should be
    ''' mirrored in the other.
    ''' </summary>
    Public Shared Function CompareNColumn() As String
        Dim strQuery As String = Nothing
        Dim strColumns As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as Sec_" & gReSecFld, Nothing)
        Select Case gReintFld
            Case "Records From Both the Files"
                strQuery = "Select distinct " & AddSQLQuotes(strColumns) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld
            Case "All Primary Files"
                strQuery = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & " FROM [" & tabname & "] pf WHERE NOT EXISTS( SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ")"
            Case "All Secondary Files"
                strQuery = "SELECT DISTINCT " & AddSQLQuotes(gReMaxVal) & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE  pf." & gReFirstFld & " = sf." & gReSecFld & " )"
            Case "All Records in Primary"
                strQuery = "SELECT " & AddSQLQuotes(strColumns) & " FROM [" & tabname & "] pf LEFT JOIN [" & setabname & "] sf ON pf." & gReFirstFld & " = sf." & gReSecFld
            Case "All Records in Secondary"
                strQuery = "SELECT " & AddSQLQuotes(strColumns) & " FROM [" & tabname & "] pf RIGHT JOIN [" & setabname & "] sf ON pf." & gReFirstFld & " = sf." & gReSecFld
            Case "All Records in Primary/Secondary"
                Dim strSecColumns As String = Nothing
                strSecColumns = gReMinVal.Replace("pf.", "sf.")
                strQuery = "Select distinct " & AddSQLQuotes(gReMinVal) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & " Union All SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & " FROM [" & tabname & "] pf WHERE NOT EXISTS( SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") Union All SELECT DISTINCT " & AddSQLQuotes(strSecColumns) & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE  pf." & gReFirstFld & " = sf." & gReSecFld & ")"
            Case "All Records in Both Files"
                strQuery = " select distinct " & AddSQLQuotes(strColumns) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & "  Union SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf   WHERE NOT EXISTS( SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") Union SELECT distinct " & gReMinVal1 & "," & AddSQLQuotes(gReMaxVal) & "  from [" & tabname & "] as [pf],[" & setabname & "] as [sf] WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE sf." & gReSecFld & " = pf." & gReFirstFld & ")"
        End Select
        ' This stored name is the only output that distinguishes CompareNColumn from JoinFile.
        GFName = "CompareNColumn"
        Return strQuery
    End Function

End Class
