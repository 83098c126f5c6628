Option Compare Text

Imports System.Data.OleDb
Imports WindowsApplication16

Partial Public Class GlobalVariable1
    Public Shared Function CharacterStratification() As String
        Dim NoofRecords As Long
        Dim myTotal As Decimal
        Dim CSql As String
        Dim SSql As String
        Dim SSelectSql As String
        Dim RsTdnodmnds As System.Data.OleDb.OleDbDataReader
        Dim setupConstr As System.Data.OleDb.OleDbConnection
        If gREeCAATDemo = True Then
            setupConstr = New System.Data.OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
        Else
            setupConstr = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        setupConstr.Open()
        Try
            CSql = "SELECT COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
            Dim CsetupCmd As New System.Data.OleDb.OleDbCommand(CSql, setupConstr)
            RsTdnodmnds = CsetupCmd.ExecuteReader
            While RsTdnodmnds.Read
                NoofRecords = RsTdnodmnds.Item(0)
            End While
            RsTdnodmnds.Close()
            CsetupCmd.Cancel()
        Catch
            setupConstr.Close()
            Throw
        End Try

        Try
            SSelectSql = "SELECT (SUM(" & gReSecFld & ")) FROM [" & tabname & "] " & gReActualcond & " "
            Dim SsetupCmd As New System.Data.OleDb.OleDbCommand(SSelectSql, setupConstr)
            RsTdnodmnds = SsetupCmd.ExecuteReader

            While RsTdnodmnds.Read
                If RsTdnodmnds.Item(0) Is DBNull.Value Then
                    myTotal = 0
                Else
                    myTotal = RsTdnodmnds.Item(0)
                End If

            End While
            RsTdnodmnds.Close()
            SsetupCmd.Cancel()
        Catch ex As Exception

        End Try

        setupConstr.Close()
        Dim FirstFname As String
        FirstFname = gReFirstFld
        FirstFname = FirstFname.TrimStart("[")
        FirstFname = FirstFname.TrimEnd("]")

        Dim SecFname As String
        SecFname = gReSecFld
        Try
            SecFname = SecFname.TrimStart("[")
            SecFname = SecFname.TrimEnd("]")
        Catch ex As exception
        End Try

        Dim tFld As New ArrayList

        Try
            tFld = LoadValuesToArrayList()
        Catch ex As Exception

        End Try

        If gReSecFld = Nothing Then
            If gReGroupBy = Nothing Then
                ' No sum field and no group by option provided
                Dim SqlBN As String = Nothing
                Dim Sql1N As String = Nothing
                Dim Sql2N As String = Nothing
                Dim Sql3N As String = Nothing
                Dim Sql5N As String = Nothing
                Dim Sql6N As String = Nothing
                Dim SqlNullN As String = Nothing
                If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                    SqlBN = "SELECT t.Range1, COUNT(*) AS [COUNT_" & FirstFname & "], (((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "] from ( "
                ElseIf Stratify_CountStatus = "True" Then
                    SqlBN = "SELECT t.Range1, COUNT(*) AS [COUNT_" & FirstFname & "] from ( "
                ElseIf Stratify_PercentageStatus = "True" Then
                    SqlBN = "SELECT t.Range1, (((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "] from ( "
                End If
                Sql2N = Nothing
                For i As Integer = 0 To gLowerBound.Count - 1
                    Sql5N = Nothing
                    Dim LowerVal As String = Nothing
                    Dim UpperVal As String = Nothing
                    LowerVal = gLowerBound(i)
                    UpperVal = gUpperBound(i)
                    Dim p As Integer = tFld.IndexOf(LowerVal)           'Orig
                    Dim q As Integer = tFld.IndexOf(UpperVal)           'Orig
                    Dim k As Integer = p
                    Dim j As Integer = q
                    ' A to R
                    For k = p To q
                        Sql5N = Sql5N & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(k) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(k)) & "' OR "
                        Sql3N = Sql3N & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(k) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(k)) & "' AND "
                    Next k
                    Try
                        Sql5N = Sql5N.Trim
                        Sql5N = Sql5N.TrimEnd("R")
                        Sql5N = Sql5N.TrimEnd("O")

                    Catch ex As Exception

                    End Try
                    Sql1N = "select " & gReFirstFld & ",  'Strata " & i + 1 & " " & LowerVal & " OR " & UpperVal & "' AS Range1 from [" & tabname & "] where (" & Sql5N & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                    Sql2N = Sql2N & Sql1N
                Next
                Try
                    Dim o As String = Nothing
                    Dim r As String = Nothing
                    o = gLowerBound(0)
                    r = gUpperBound(gUpperBound.Count - 1)
                    Dim p1 As Integer = tFld.IndexOf(o)           'Orig
                    Dim q1 As Integer = tFld.IndexOf(r)           'Orig
                    ' bound range other
                    If Not p1 = 0 Then
                        For m = p1 - 1 To 0 Step -1
                            Sql6N = Sql6N & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(m) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(m)) & "' OR "
                            Sql3N = Sql3N & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(m) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(m)) & "' AND "
                        Next m
                    End If

                    If Not q1 = 25 Then
                        For n = q1 + 1 To 25
                            SqlNullN = SqlNullN & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(n) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(n)) & "' OR "
                            Sql3N = Sql3N & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(n) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(n)) & "' AND "
                        Next n
                    End If

                Catch ex As Exception

                End Try
                Try
                    Sql6N = Sql6N.Trim
                    Sql6N = Sql6N.TrimEnd("R")
                    Sql6N = Sql6N.TrimEnd("O")

                    SqlNullN = SqlNullN.Trim
                    SqlNullN = SqlNullN.TrimEnd("R")
                    SqlNullN = SqlNullN.TrimEnd("O")

                Catch ex As Exception

                End Try
                Try
                    Sql3N = Sql3N.Trim
                    Sql3N = Sql3N.TrimEnd("D")
                    Sql3N = Sql3N.TrimEnd("N")
                    Sql3N = Sql3N.TrimEnd("A")
                Catch ex As Exception
                End Try
                Try
                    Sql2N = Sql2N & " select " & gReFirstFld & ", 'Null' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1) not like '[A-Za-z]' Or  " & gReFirstFld & " is null) " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' BLANK
                    If Not Sql6N = Nothing Then
                        Sql2N = Sql2N & " select " & gReFirstFld & ", 'Lower Bound' AS Range1 from [" & tabname & "] where (" & Sql6N & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' Lower Bound
                    End If
                    If Not SqlNullN = Nothing Then
                        Sql2N = Sql2N & " select " & gReFirstFld & ",  'Upper Bound' AS Range1 from [" & tabname & "] where (" & SqlNullN & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' Upper Bound
                    End If
                    Try
                        Dim ii As String = Nothing
                        Dim jj As String = Nothing
                        ii = gLowerBound(0)
                        jj = gUpperBound(gUpperBound.Count - 1)
                        Dim p2 As Integer = tFld.IndexOf(ii)           'Orig
                        Dim q2 As Integer = tFld.IndexOf(jj)           'Orig

                        If p2 = 0 And q2 = 25 Then

                        Else
                            Sql2N = Sql2N & " select " & gReFirstFld & ", 'OutOfRange' AS Range1 from [" & tabname & "] where (" & Sql3N & ") And LEFT(" & gReFirstFld & ",1) like '[A-Za-z]' and  " & gReFirstFld & " is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' Out of Range
                        End If

                    Catch ex As Exception

                    End Try

                    Sql2N = Sql2N.Trim
                    Sql2N = Sql2N.TrimEnd("l")
                    Sql2N = Sql2N.TrimEnd("l")
                    Sql2N = Sql2N.TrimEnd("a")
                    Sql2N = Sql2N.TrimEnd(" ")
                    Sql2N = Sql2N.TrimEnd("n")
                    Sql2N = Sql2N.TrimEnd("o")
                    Sql2N = Sql2N.TrimEnd("i")
                    Sql2N = Sql2N.TrimEnd("n")
                    Sql2N = Sql2N.TrimEnd("u")
                Catch ex As Exception

                End Try
                SSql = SqlBN & Sql2N & ") t GROUP BY t.Range1 order by val(mid(t.range1,8,2))"

            Else
                ' No sum field, group by option provided
                Dim SqlBNG As String = Nothing
                Dim Sql1NG As String = Nothing
                Dim Sql2NG As String = Nothing
                Dim Sql3NG As String = Nothing
                Dim Sql5NG As String = Nothing
                Dim Sql6NG As String = Nothing
                Dim SqlNullNG As String = Nothing
                If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                    SqlBNG = "SELECT t.Range1, " & gReGroupByQry & ",COUNT(*) AS [COUNT_" & FirstFname & "], (((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "]   from ( "
                ElseIf Stratify_CountStatus = "True" Then
                    SqlBNG = "SELECT t.Range1, " & gReGroupByQry & ",COUNT(*) AS [COUNT_" & FirstFname & "]   from ( "
                ElseIf Stratify_PercentageStatus = "True" Then
                    SqlBNG = "SELECT t.Range1, " & gReGroupByQry & ",(((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "]   from ( "
                End If
                Sql2NG = Nothing
                For i As Integer = 0 To gLowerBound.Count - 1
                    Sql5NG = Nothing
                    Dim LowerVal As String = Nothing
                    Dim UpperVal As String = Nothing
                    LowerVal = gLowerBound(i)
                    UpperVal = gUpperBound(i)
                    Dim p As Integer = tFld.IndexOf(LowerVal)           'Orig
                    Dim q As Integer = tFld.IndexOf(UpperVal)           'Orig
                    Dim k As Integer = p
                    Dim j As Integer = q
                    ' A to R
                    For k = p To q
                        Sql5NG = Sql5NG & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(k) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(k)) & "' OR "
                        Sql3NG = Sql3NG & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(k) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(k)) & "' AND "
                    Next k
                    Try
                        Sql5NG = Sql5NG.Trim
                        Sql5NG = Sql5NG.TrimEnd("R")
                        Sql5NG = Sql5NG.TrimEnd("O")

                    Catch ex As Exception

                    End Try
                    Sql1NG = "select " & gReGroupBy & " " & gReFirstFld & ", 'Strata " & i + 1 & " " & LowerVal & " OR " & UpperVal & "' AS Range1 from [" & tabname & "] where (" & Sql5NG & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                    Sql2NG = Sql2NG & Sql1NG
                Next
                Try
                    Dim o As String = Nothing
                    Dim r As String = Nothing
                    o = gLowerBound(0)
                    r = gUpperBound(gUpperBound.Count - 1)
                    Dim p1 As Integer = tFld.IndexOf(o)           'Orig
                    Dim q1 As Integer = tFld.IndexOf(r)           'Orig

                    ' bound range other
                    If Not p1 = 0 Then
                        For m = p1 - 1 To 0 Step -1
                            Sql6NG = Sql6NG & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(m) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(m)) & "' OR "
                            Sql3NG = Sql3NG & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(m) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(m)) & "' AND "
                        Next m
                    End If
                    If Not q1 = 25 Then
                        For n = q1 + 1 To 25
                            SqlNullNG = SqlNullNG & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(n) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(n)) & "' OR "
                            Sql3NG = Sql3NG & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(n) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(n)) & "' AND "
                        Next n
                    End If

                Catch ex As Exception

                End Try
                Try
                    Sql6NG = Sql6NG.Trim
                    Sql6NG = Sql6NG.TrimEnd("R")
                    Sql6NG = Sql6NG.TrimEnd("O")

                    SqlNullNG = SqlNullNG.Trim
                    SqlNullNG = SqlNullNG.TrimEnd("R")
                    SqlNullNG = SqlNullNG.TrimEnd("O")

                Catch ex As Exception

                End Try
                Try
                    Sql3NG = Sql3NG.Trim
                    Sql3NG = Sql3NG.TrimEnd("D")
                    Sql3NG = Sql3NG.TrimEnd("N")
                    Sql3NG = Sql3NG.TrimEnd("A")
                Catch ex As Exception
                End Try
                Try
                    Sql2NG = Sql2NG & " select " & gReGroupBy & " " & gReFirstFld & ",   'Null' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1) not like '[A-Za-z]'  Or  " & gReFirstFld & " is null)  " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' BLANK
                    If Not Sql6NG = Nothing Then
                        Sql2NG = Sql2NG & " select " & gReGroupBy & " " & gReFirstFld & ",  'Lower Bound' AS Range1 from [" & tabname & "] where (" & Sql6NG & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                    End If
                    If Not SqlNullNG = Nothing Then
                        Sql2NG = Sql2NG & " select " & gReGroupBy & " " & gReFirstFld & ",   'Upper Bound' AS Range1 from [" & tabname & "] where (" & SqlNullNG & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                    End If
                    Try
                        Dim ii As String = Nothing
                        Dim jj As String = Nothing
                        ii = gLowerBound(0)
                        jj = gUpperBound(gUpperBound.Count - 1)
                        Dim p2 As Integer = tFld.IndexOf(ii)           'Orig
                        Dim q2 As Integer = tFld.IndexOf(jj)           'Orig

                        If p2 = 0 And q2 = 25 Then

                        Else
                            Sql2NG = Sql2NG & " select " & gReGroupBy & " " & gReFirstFld & ",  'OutOfRange' AS Range1 from [" & tabname & "] where  (" & Sql3NG & ") And LEFT(" & gReFirstFld & ",1) like '[A-Za-z]' and  " & gReFirstFld & " is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                        End If

                    Catch ex As Exception

                    End Try
                    Sql2NG = Sql2NG.Trim
                    Sql2NG = Sql2NG.TrimEnd("l")
                    Sql2NG = Sql2NG.TrimEnd("l")
                    Sql2NG = Sql2NG.TrimEnd("a")
                    Sql2NG = Sql2NG.TrimEnd(" ")
                    Sql2NG = Sql2NG.TrimEnd("n")
                    Sql2NG = Sql2NG.TrimEnd("o")
                    Sql2NG = Sql2NG.TrimEnd("i")
                    Sql2NG = Sql2NG.TrimEnd("n")
                    Sql2NG = Sql2NG.TrimEnd("u")
                Catch ex As Exception

                End Try
                SSql = SqlBNG & Sql2NG & ") t GROUP BY " & gReGroupBy & " t.Range1 order by val(mid(t.range1,8,2))"
            End If
        Else
            If gReGroupBy = Nothing Then
                ' No group  by option provided
                Dim SqlB As String = Nothing
                Dim Sql1 As String = Nothing
                Dim Sql2 As String = Nothing
                Dim Sql3 As String = Nothing
                Dim Sql5 As String = Nothing
                Dim Sql6 As String = Nothing
                Dim SqlNull As String = Nothing
                If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                    If myTotal = 0 Or myTotal = CDbl("0") Then
                        SqlB = "SELECT t.Range1, COUNT(*) AS [COUNT_" & FirstFname & "], (((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "],(SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "], '' AS [PercentageOf_" & SecFname & "] from ( "
                    Else
                        SqlB = "SELECT t.Range1, COUNT(*) AS [COUNT_" & FirstFname & "], (((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "],(SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "], ((((SUM(" & gReSecFld & "))*100)/" & myTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOf_" & SecFname & "] from ( "
                    End If
                ElseIf Stratify_CountStatus = "True" Then
                    If myTotal = 0 Or myTotal = CDbl("0") Then
                        SqlB = "SELECT t.Range1, COUNT(*) AS [COUNT_" & FirstFname & "], (SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "] from ( "
                    Else
                        SqlB = "SELECT t.Range1, COUNT(*) AS [COUNT_" & FirstFname & "], (SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "] from ( "
                    End If
                ElseIf Stratify_PercentageStatus = "True" Then
                    If myTotal = 0 Or myTotal = CDbl("0") Then
                        SqlB = "SELECT t.Range1, (((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "],(SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "], '' AS [PercentageOf_" & SecFname & "] from ( "
                    Else
                        SqlB = "SELECT t.Range1, (((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "],(SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "], ((((SUM(" & gReSecFld & "))*100)/" & myTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOf_" & SecFname & "] from ( "
                    End If
                End If
                Sql2 = Nothing
                For i As Integer = 0 To gLowerBound.Count - 1
                    Sql5 = Nothing
                    Dim LowerVal As String = Nothing
                    Dim UpperVal As String = Nothing
                    LowerVal = gLowerBound(i)
                    UpperVal = gUpperBound(i)
                    Dim p As Integer = tFld.IndexOf(LowerVal)           'Orig
                    Dim q As Integer = tFld.IndexOf(UpperVal)           'Orig
                    Dim k As Integer = p
                    Dim j As Integer = q
                    ' A to R
                    For k = p To q
                        Sql5 = Sql5 & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(k) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(k)) & "' OR "
                        Sql3 = Sql3 & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(k) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(k)) & "' AND "
                    Next k
                    Try
                        Sql5 = Sql5.Trim
                        Sql5 = Sql5.TrimEnd("R")
                        Sql5 = Sql5.TrimEnd("O")

                    Catch ex As Exception

                    End Try
                    Sql1 = "select " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & i + 1 & " " & LowerVal & " OR " & UpperVal & "' AS Range1 from [" & tabname & "] where (" & Sql5 & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                    Sql2 = Sql2 & Sql1
                Next
                Try
                    Dim o As String = Nothing
                    Dim r As String = Nothing
                    o = gLowerBound(0)
                    r = gUpperBound(gUpperBound.Count - 1)
                    Dim p1 As Integer = tFld.IndexOf(o)           'Orig
                    Dim q1 As Integer = tFld.IndexOf(r)           'Orig
                    ' bound range other
                    If Not p1 = 0 Then
                        For m = p1 - 1 To 0 Step -1
                            Sql6 = Sql6 & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(m) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(m)) & "' OR "
                            Sql3 = Sql3 & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(m) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(m)) & "' AND "
                        Next m
                    End If

                    If Not q1 = 25 Then
                        For n = q1 + 1 To 25
                            SqlNull = SqlNull & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(n) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(n)) & "' OR "
                            Sql3 = Sql3 & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(n) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(n)) & "' AND "
                        Next n
                    End If

                Catch ex As Exception

                End Try
                Try
                    Sql6 = Sql6.Trim
                    Sql6 = Sql6.TrimEnd("R")
                    Sql6 = Sql6.TrimEnd("O")

                    SqlNull = SqlNull.Trim
                    SqlNull = SqlNull.TrimEnd("R")
                    SqlNull = SqlNull.TrimEnd("O")

                Catch ex As Exception

                End Try
                Try
                    Sql3 = Sql3.Trim
                    Sql3 = Sql3.TrimEnd("D")
                    Sql3 = Sql3.TrimEnd("N")
                    Sql3 = Sql3.TrimEnd("A")
                Catch ex As Exception
                End Try
                Try
                    Sql2 = Sql2 & " select " & gReFirstFld & ", " & gReSecFld & ", 'Null' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1) not like '[A-Za-z]' Or  " & gReFirstFld & " is null) " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' BLANK
                    If Not Sql6 = Nothing Then
                        Sql2 = Sql2 & " select " & gReFirstFld & ", " & gReSecFld & ", 'Lower Bound' AS Range1 from [" & tabname & "] where (" & Sql6 & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' Lower Bound
                    End If
                    If Not SqlNull = Nothing Then
                        Sql2 = Sql2 & " select " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' AS Range1 from [" & tabname & "] where (" & SqlNull & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' Upper Bound
                    End If
                    Try
                        Dim ii As String = Nothing
                        Dim jj As String = Nothing
                        ii = gLowerBound(0)
                        jj = gUpperBound(gUpperBound.Count - 1)
                        Dim p2 As Integer = tFld.IndexOf(ii)           'Orig
                        Dim q2 As Integer = tFld.IndexOf(jj)           'Orig

                        If p2 = 0 And q2 = 25 Then

                        Else
                            Sql2 = Sql2 & " select " & gReFirstFld & ", " & gReSecFld & ", 'OutOfRange' AS Range1 from [" & tabname & "] where (" & Sql3 & ") And LEFT(" & gReFirstFld & ",1) like '[A-Za-z]' and  " & gReFirstFld & " is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' Out of Range
                        End If

                    Catch ex As Exception

                    End Try

                    Sql2 = Sql2.Trim
                    Sql2 = Sql2.TrimEnd("l")
                    Sql2 = Sql2.TrimEnd("l")
                    Sql2 = Sql2.TrimEnd("a")
                    Sql2 = Sql2.TrimEnd(" ")
                    Sql2 = Sql2.TrimEnd("n")
                    Sql2 = Sql2.TrimEnd("o")
                    Sql2 = Sql2.TrimEnd("i")
                    Sql2 = Sql2.TrimEnd("n")
                    Sql2 = Sql2.TrimEnd("u")
                Catch ex As Exception

                End Try
                SSql = SqlB & Sql2 & ") t GROUP BY t.Range1 order by val(mid(t.range1,8,2))"

            Else
                ' group by option provided
                Dim SqlBg As String = Nothing
                Dim Sql1G As String = Nothing
                Dim Sql2G As String = Nothing
                Dim Sql3G As String = Nothing
                Dim Sql5G As String = Nothing
                Dim Sql6G As String = Nothing
                Dim SqlNullG As String = Nothing
                If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                    If myTotal = 0 Or myTotal = CDbl("0") Then
                        SqlBg = "SELECT t.Range1, " & gReGroupByQry & ",COUNT(*) AS [COUNT_" & FirstFname & "], (((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "],(SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "], '' AS [PercentageOf_" & SecFname & "] from ( "
                    Else
                        SqlBg = "SELECT t.Range1, " & gReGroupByQry & ",COUNT(*) AS [COUNT_" & FirstFname & "], (((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "], (SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "], ((((SUM(" & gReSecFld & "))*100)/" & myTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOf_" & SecFname & "] from ( "
                    End If
                ElseIf Stratify_CountStatus = "True" Then
                    If myTotal = 0 Or myTotal = CDbl("0") Then
                        SqlBg = "SELECT t.Range1, " & gReGroupByQry & ",COUNT(*) AS [COUNT_" & FirstFname & "], (SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "]  from ( "
                    Else
                        SqlBg = "SELECT t.Range1, " & gReGroupByQry & ",COUNT(*) AS [COUNT_" & FirstFname & "],  (SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "]  from ( "
                    End If
                ElseIf Stratify_PercentageStatus = "True" Then
                    If myTotal = 0 Or myTotal = CDbl("0") Then
                        SqlBg = "SELECT t.Range1, " & gReGroupByQry & ",(((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "],(SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "], '' AS [PercentageOf_" & SecFname & "]  from ( "
                    Else
                        SqlBg = "SELECT t.Range1, " & gReGroupByQry & ",(((COUNT(*)*100)/" & NoofRecords & ")) AS [PercentageOf_" & FirstFname & "], (SUM(" & gReSecFld & ")) AS [Sum_" & SecFname & "], ((((SUM(" & gReSecFld & "))*100)/" & myTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOf_" & SecFname & "] from ( "
                    End If
                End If
                Sql2G = Nothing
                For i As Integer = 0 To gLowerBound.Count - 1
                    Sql5G = Nothing
                    Dim LowerVal As String = Nothing
                    Dim UpperVal As String = Nothing
                    LowerVal = gLowerBound(i)
                    UpperVal = gUpperBound(i)
                    Dim p As Integer = tFld.IndexOf(LowerVal)           'Orig
                    Dim q As Integer = tFld.IndexOf(UpperVal)           'Orig
                    Dim k As Integer = p
                    Dim j As Integer = q
                    ' A to R
                    For k = p To q
                        Sql5G = Sql5G & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(k) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(k)) & "' OR "
                        Sql3G = Sql3G & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(k) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(k)) & "' AND "
                    Next k
                    Try
                        Sql5G = Sql5G.Trim
                        Sql5G = Sql5G.TrimEnd("R")
                        Sql5G = Sql5G.TrimEnd("O")

                    Catch ex As Exception

                    End Try
                    Sql1G = "select " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & i + 1 & " " & LowerVal & " OR " & UpperVal & "' AS Range1 from [" & tabname & "] where (" & Sql5G & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                    Sql2G = Sql2G & Sql1G
                Next
                Try
                    Dim o As String = Nothing
                    Dim r As String = Nothing
                    o = gLowerBound(0)
                    r = gUpperBound(gUpperBound.Count - 1)
                    Dim p1 As Integer = tFld.IndexOf(o)           'Orig
                    Dim q1 As Integer = tFld.IndexOf(r)           'Orig

                    ' bound range other
                    If Not p1 = 0 Then
                        For m = p1 - 1 To 0 Step -1
                            Sql6G = Sql6G & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(m) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(m)) & "' OR "
                            Sql3G = Sql3G & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(m) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(m)) & "' AND "
                        Next m
                    End If
                    If Not q1 = 25 Then
                        For n = q1 + 1 To 25
                            SqlNullG = SqlNullG & " LEFT(" & gReFirstFld & ",1)='" & tFld.Item(n) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(tFld.Item(n)) & "' OR "
                            Sql3G = Sql3G & " LEFT(" & gReFirstFld & ",1)<>'" & tFld.Item(n) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase(tFld.Item(n)) & "' AND "
                        Next n
                    End If

                Catch ex As Exception

                End Try
                Try
                    Sql6G = Sql6G.Trim
                    Sql6G = Sql6G.TrimEnd("R")
                    Sql6G = Sql6G.TrimEnd("O")

                    SqlNullG = SqlNullG.Trim
                    SqlNullG = SqlNullG.TrimEnd("R")
                    SqlNullG = SqlNullG.TrimEnd("O")

                Catch ex As Exception

                End Try
                Try
                    Sql3G = Sql3G.Trim
                    Sql3G = Sql3G.TrimEnd("D")
                    Sql3G = Sql3G.TrimEnd("N")
                    Sql3G = Sql3G.TrimEnd("A")
                Catch ex As Exception
                End Try
                Try
                    Sql2G = Sql2G & " select " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Null' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1) not like '[A-Za-z]'  Or  " & gReFirstFld & " is null)  " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all " ' BLANK
                    If Not Sql6G = Nothing Then
                        Sql2G = Sql2G & " select " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Lower Bound' AS Range1 from [" & tabname & "] where (" & Sql6G & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                    End If
                    If Not SqlNullG = Nothing Then
                        Sql2G = Sql2G & " select " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' AS Range1 from [" & tabname & "] where (" & SqlNullG & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                    End If
                    Try
                        Dim ii As String = Nothing
                        Dim jj As String = Nothing
                        ii = gLowerBound(0)
                        jj = gUpperBound(gUpperBound.Count - 1)
                        Dim p2 As Integer = tFld.IndexOf(ii)           'Orig
                        Dim q2 As Integer = tFld.IndexOf(jj)           'Orig

                        If p2 = 0 And q2 = 25 Then

                        Else
                            Sql2G = Sql2G & " select " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'OutOfRange' AS Range1 from [" & tabname & "] where  (" & Sql3G & ") And LEFT(" & gReFirstFld & ",1) like '[A-Za-z]' and  " & gReFirstFld & " is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                        End If

                    Catch ex As Exception

                    End Try
                    Sql2G = Sql2G.Trim
                    Sql2G = Sql2G.TrimEnd("l")
                    Sql2G = Sql2G.TrimEnd("l")
                    Sql2G = Sql2G.TrimEnd("a")
                    Sql2G = Sql2G.TrimEnd(" ")
                    Sql2G = Sql2G.TrimEnd("n")
                    Sql2G = Sql2G.TrimEnd("o")
                    Sql2G = Sql2G.TrimEnd("i")
                    Sql2G = Sql2G.TrimEnd("n")
                    Sql2G = Sql2G.TrimEnd("u")
                Catch ex As Exception

                End Try
                SSql = SqlBg & Sql2G & ") t GROUP BY " & gReGroupBy & " t.Range1 order by val(mid(t.range1,8,2))"
            End If
        End If
        DrilFileName = tabname
        GFName = "SCharacter"
        CharacterStratification = SSql
    End Function

End Class
