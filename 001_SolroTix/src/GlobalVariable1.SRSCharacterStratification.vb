Option Compare Text
Imports System.Data.OleDb
Imports System.Linq
Imports Newtonsoft.Json
Partial Public Class GlobalVariable1
    Public Shared Function SRSCharacterStratification() As String
        Dim cn As OleDbConnection
        If Not gREeCAATDemo Then
            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        Else
            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        End If
        cn.Open()
        Dim tot As Long
        Dim RecTotal As Decimal
        Dim strSQL As String
        Dim strSQL1 As String
        strSQL = "SELECT COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
        Dim reader As OleDbDataReader
        Try
            Dim cmd As OleDbCommand = New OleDbCommand(strSQL, cn)
            reader = cmd.ExecuteReader()
            While reader.Read()
                tot = reader.Item(0)
            End While
            reader.Close()
            cmd.Cancel()
        Catch
            cn.Close()
            Throw
        End Try
        '**********Loking Sum Of SecondField Based On Condition*********************
        Try
            strSQL1 = "SELECT (SUM(" & gReSecFld & ")) FROM [" & tabname & "] " & gReActualcond & " "
            Dim cmdsum As OleDbCommand = New OleDbCommand(strSQL1, cn)
            reader = cmdsum.ExecuteReader()
            While reader.Read()
                If reader.Item(0) Is DBNull.Value Then
                    RecTotal = 0
                Else
                    RecTotal = reader.Item(0)
                End If
            End While
            reader.Close()
            cmdsum.Cancel()
        Catch ex As Exception

        End Try
        cn.Close()
        Dim FieldC1 As String
        FieldC1 = gReFirstFld
        FieldC1 = FieldC1.TrimStart("[")
        FieldC1 = FieldC1.TrimEnd("]")
        Dim SumFieldC2 As String
        SumFieldC2 = gReSecFld
        Try
            SumFieldC2 = SumFieldC2.TrimStart("[")
            SumFieldC2 = SumFieldC2.TrimEnd("]")
        Catch ex As Exception
        End Try
        Dim LoadValueToArr As New ArrayList
        Try
            LoadValueToArr = LoadValuesToArrayList()
        Catch ex As Exception
        End Try
        If gReSecFld <> Nothing Then
            If gReGroupBy = Nothing Then
                Dim Union3 As String = Nothing
                Dim Union1 As String = Nothing
                Dim Union2 As String = Nothing
                Dim UnioN4 As String = Nothing
                Dim Union5 As String = Nothing
                Dim Union7 As String = Nothing
                Dim SelectStr1 As String
                If RecTotal = 0 Or RecTotal = "0" Then
                    SelectStr1 = "SELECT t.Range1, COUNT(*) AS [COUNT_" & FieldC1 & "], (((COUNT(*)*100)/" & tot & ")) AS [PercentageOf_" & FieldC1 & "], (SUM(" & gReSecFld & ")) AS [Sum_" & SumFieldC2 & "], '' AS [PercentageOf_" & SumFieldC2 & "] from ( "
                Else
                    SelectStr1 = "SELECT t.Range1, COUNT(*) AS [COUNT_" & FieldC1 & "], (((COUNT(*)*100)/" & tot & ")) AS [PercentageOf_" & FieldC1 & "], (SUM(" & gReSecFld & ")) AS [Sum_" & SumFieldC2 & "], ((((SUM(" & gReSecFld & "))*100)/" & RecTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOf_" & SumFieldC2 & "] from ( "
                End If

                Union1 = Nothing
                For i As Integer = 0 To gLowerBound.Count - 1
                    Union2 = Nothing
                    Dim LowerValue As String = Nothing
                    Dim UpperValue As String = Nothing
                    LowerValue = gLowerBound.Item(i)
                    UpperValue = gUpperBound.Item(i)

                    Dim LowerPos As Integer = LoadValueToArr.IndexOf(LowerValue)
                    Dim UpperPos As Integer = LoadValueToArr.IndexOf(UpperValue)

                    For ValArrPos As Integer = LowerPos To UpperPos
                        Union2 = Union2 + " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(ValArrPos) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(ValArrPos))) & "' OR "
                        Union3 = Union3 + " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(ValArrPos) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(ValArrPos))) & "' AND "
                    Next
                    Try
                        Union2 = Union2.Trim()
                        Union2 = Union2.TrimEnd("R")
                        Union2 = Union2.TrimEnd("O")
                    Catch ex As Exception

                    End Try

                    Union4 = "select " + gReFirstFld + ", " + gReSecFld + ", 'Strata " & i + 1 & " " & LowerValue & " OR " & UpperValue & "' AS Range1 from [" + tabname + "] where (" + Union2 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    Union1 += Union4
                Next

                Try
                    Dim IsLetrStrL1 As String = Nothing
                    Dim IsLetrStrU1 As String = Nothing
                    IsLetrStrL1 = gLowerBound.Item(0)
                    IsLetrStrU1 = gUpperBound.Item((gUpperBound.Count) - 1)
                    Dim CheckIsLetrL1 As Integer = LoadValueToArr.IndexOf(IsLetrStrL1)
                    Dim CheckIsLetrU1 As Integer = LoadValueToArr.IndexOf(IsLetrStrU1)
                    If CheckIsLetrL1 <> "0" Then
                        For Lcnt As Integer = CheckIsLetrL1 - 1 To 0 Step -1
                            Union5 += " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(Lcnt) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(Lcnt))) & "' OR "
                            Union3 += " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(Lcnt) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(Lcnt))) & "' AND "
                        Next
                    End If
                    If CheckIsLetrU1 <> "25" Then
                        For Lcnt As Integer = CheckIsLetrU1 + 1 To 25
                            Union7 += " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(Lcnt) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(Lcnt))) & "' OR "
                            Union3 += " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(Lcnt) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(Lcnt))) & "' AND "
                        Next
                    End If
                Catch ex As Exception

                End Try
                Try
                    Union5 = Union5.Trim()
                    Union5 = Union5.TrimEnd("R")
                    Union5 = Union5.TrimEnd("O")
                    Union7 = Union7.Trim()
                    Union7 = Union7.TrimEnd("R")
                    Union7 = Union7.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    Union3 = Union3.Trim()
                    Union3 = Union3.TrimEnd("D")
                    Union3 = Union3.TrimEnd("N")
                    Union3 = Union3.TrimEnd("A")
                Catch ex As Exception
                End Try
                Try
                    Union1 = Union1 + " select " + gReFirstFld + ", " + gReSecFld + ", 'Null' AS Range1 from [" + tabname + "] where (LEFT(" + gReFirstFld + ",1) not like '[A-Za-z]' Or  " + gReFirstFld + " is null) " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    If Union5 <> Nothing Then
                        Union1 = Union1 + " select " + gReFirstFld + ", " + gReSecFld + ", 'Lower Bound' AS Range1 from [" + tabname + "] where (" + Union5 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    End If
                    If Union7 <> Nothing Then
                        Union1 = Union1 + " select " + gReFirstFld + ", " + gReSecFld + ", 'Upper Bound' AS Range1 from [" + tabname + "] where (" + Union7 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    End If
                    Try
                        Dim IsLetrStr As String = Nothing
                        Dim IsLetrStr1 As String = Nothing
                        IsLetrStr = gLowerBound.Item(0)
                        IsLetrStr1 = gUpperBound.Item((gUpperBound.Count) - 1)
                        Dim CheletrL As Integer = LoadValueToArr.IndexOf(IsLetrStr)
                        Dim CheletrU As Integer = LoadValueToArr.IndexOf(IsLetrStr1)
                        If CheletrL = "0" And CheletrU = "25" Then
                        Else
                            Union1 = Union1 + " select " + gReFirstFld + ", " + gReSecFld + ", 'OutOfRange' AS Range1 from [" + tabname + "] where (" + Union3 + ") And LEFT(" + gReFirstFld + ",1) like '[A-Za-z]' and  " + gReFirstFld + " is not null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                        End If
                    Catch ex As Exception

                    End Try
                    Union1 = Union1.Trim()
                    Union1 = Union1.TrimEnd("l")
                    Union1 = Union1.TrimEnd("l")
                    Union1 = Union1.TrimEnd("a")
                    Union1 = Union1.TrimEnd(" ")
                    Union1 = Union1.TrimEnd("n")
                    Union1 = Union1.TrimEnd("o")
                    Union1 = Union1.TrimEnd("i")
                    Union1 = Union1.TrimEnd("n")
                    Union1 = Union1.TrimEnd("u")
                Catch ex As Exception

                End Try

                strSQL = SelectStr1 + Union1 + ") t GROUP BY t.Range1 order by val(mid(t.range1,8,2))"

            Else
                '********************************************Group By*************************************************

                Dim Union7 As String = Nothing
                Dim Union3 As String = Nothing
                Dim Union1 As String = Nothing
                Dim Union2 As String = Nothing
                Dim UnioN4 As String = Nothing
                Dim Union5 As String = Nothing
                Dim Union8 As String = Nothing


                If RecTotal = 0 Or RecTotal = "0" Then
                    Union7 = "SELECT t.Range1, " + gReGroupByQry + ",COUNT(*) AS [COUNT_" & FieldC1 & "], (((COUNT(*)*100)/" + tot.ToString + ")) AS [PercentageOf_" & FieldC1 & "], (SUM(" + gReSecFld + ")) AS [Sum_" & SumFieldC2 & "], '' AS [PercentageOf_" & SumFieldC2 & "] from ( "
                Else
                    Union7 = "SELECT t.Range1, " + gReGroupByQry + ",COUNT(*) AS [COUNT_" & FieldC1 & "], (((COUNT(*)*100)/" + tot.ToString + ")) AS [PercentageOf_" & FieldC1 & "], (SUM(" + gReSecFld + ")) AS [Sum_" & SumFieldC2 & "], ((((SUM(" + gReSecFld + "))*100)/" + RecTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")) AS [PercentageOf_" & SumFieldC2 & "] from ( "
                End If
                Union1 = Nothing
                For i As Integer = 0 To gLowerBound.Count - 1
                    Union2 = Nothing
                    Dim LowerValue As String = Nothing
                    Dim UpperValue As String = Nothing
                    LowerValue = gLowerBound.Item(i)
                    UpperValue = gUpperBound.Item(i)

                    Dim LowerPos As Integer = LoadValueToArr.IndexOf(LowerValue)
                    Dim UpperPos As Integer = LoadValueToArr.IndexOf(UpperValue)


                    For ValArrPos As Integer = LowerPos To UpperPos
                        Union2 = Union2 + " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(ValArrPos) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(ValArrPos))) & "' OR "
                        Union3 = Union3 + " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(ValArrPos) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(ValArrPos))) & "' AND "
                    Next
                    Try
                        Union2 = Union2.Trim()
                        Union2 = Union2.TrimEnd("R")
                        Union2 = Union2.TrimEnd("O")
                    Catch ex As Exception

                    End Try
                    Union4 = "select " + gReGroupBy + " " + gReFirstFld + ", " + gReSecFld + ", 'Strata " & i + 1 & " " & LowerValue & " OR " & UpperValue & "' AS Range1 from [" + tabname + "] where (" + Union2 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    Union1 += Union4

                Next
                Try
                    Dim IsLetrStrL1 As String = Nothing
                    Dim IsLetrStrU1 As String = Nothing
                    IsLetrStrL1 = gLowerBound.Item(0)
                    IsLetrStrU1 = gUpperBound.Item((gUpperBound.Count) - 1)
                    Dim CheckIsLetrL1 As Integer = LoadValueToArr.IndexOf(IsLetrStrL1)
                    Dim CheckIsLetrU1 As Integer = LoadValueToArr.IndexOf(IsLetrStrU1)
                    If CheckIsLetrL1 <> "0" Then
                        For Lcnt As Integer = CheckIsLetrL1 - 1 To 0 Step -1
                            Union8 += " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(Lcnt) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(Lcnt))) & "' OR "
                            Union3 += " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(Lcnt) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(Lcnt))) & "' AND "
                        Next
                    End If
                    If CheckIsLetrU1 <> "25" Then
                        For Lcnt As Integer = CheckIsLetrU1 + 1 To 25
                            Union5 += " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(Lcnt) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(Lcnt))) & "' OR "
                            Union3 += " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(Lcnt) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(Lcnt))) & "' AND "
                        Next
                    End If
                Catch ex As Exception

                End Try
                Try
                    Union8 = Union8.Trim()
                    Union8 = Union8.TrimEnd("R")
                    Union8 = Union8.TrimEnd("O")
                    Union5 = Union5.Trim()
                    Union5 = Union5.TrimEnd("R")
                    Union5 = Union5.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    Union3 = Union3.Trim()
                    Union3 = Union3.TrimEnd("D")
                    Union3 = Union3.TrimEnd("N")
                    Union3 = Union3.TrimEnd("A")
                Catch ex As Exception

                End Try
                Try
                    Union1 = Union1 + " select " + gReGroupBy + " " + gReFirstFld + ", " + gReSecFld + ", 'Null' AS Range1 from [" + tabname + "] where (LEFT(" + gReFirstFld + ",1) not like '[A-Za-z]'  Or  " + gReFirstFld + " is null)  " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    If Union8 <> Nothing Then
                        Union1 = Union1 + " select " + gReGroupBy + " " + gReFirstFld + ", " + gReSecFld + ", 'Lower Bound' AS Range1 from [" + tabname + "] where (" + Union8 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    End If
                    If Union5 <> Nothing Then
                        Union1 = Union1 + " select " + gReGroupBy + " " + gReFirstFld + ", " + gReSecFld + ", 'Upper Bound' AS Range1 from [" + tabname + "] where (" + Union5 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    End If
                    Try
                        Dim IsLetrStr As String = Nothing
                        Dim IsLetrStr1 As String = Nothing
                        IsLetrStr = gLowerBound.Item(0)
                        IsLetrStr1 = gUpperBound.Item((gUpperBound.Count) - 1)
                        Dim CheletrL As Integer = LoadValueToArr.IndexOf(IsLetrStr)
                        Dim CheletrU As Integer = LoadValueToArr.IndexOf(IsLetrStr1)
                        If CheletrL = "0" And CheletrU = "25" Then
                        Else
                            Union1 = Union1 + " select " + gReGroupBy + " " + gReFirstFld + ", " + gReSecFld + ", 'OutOfRange' AS Range1 from [" + tabname + "] where  (" + Union3 + ") And LEFT(" + gReFirstFld + ",1) like '[A-Za-z]' and  " + gReFirstFld + " is not null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                        End If
                    Catch ex As Exception

                    End Try
                    Union1 = Union1.Trim()
                    Union1 = Union1.TrimEnd("l")
                    Union1 = Union1.TrimEnd("l")
                    Union1 = Union1.TrimEnd("a")
                    Union1 = Union1.TrimEnd(" ")
                    Union1 = Union1.TrimEnd("n")
                    Union1 = Union1.TrimEnd("o")
                    Union1 = Union1.TrimEnd("i")
                    Union1 = Union1.TrimEnd("n")
                    Union1 = Union1.TrimEnd("u")
                Catch ex As Exception

                End Try

                strSQL = Union7 + Union1 + ") t GROUP BY " + gReGroupBy + " t.Range1 order by val(mid(t.range1,8,2))"

            End If
        Else
            If gReGroupBy = Nothing Then
                Dim Union3 As String = Nothing
                Dim Union1 As String = Nothing
                Dim Union2 As String = Nothing
                Dim UnioN4 As String = Nothing
                Dim Union5 As String = Nothing
                Dim Union7 As String = Nothing
                Dim SelectStr1 As String
                SelectStr1 = "SELECT t.Range1, COUNT(*) AS [COUNT_" & FieldC1 & "], (((COUNT(*)*100)/" & tot & ")) AS [PercentageOf_" & FieldC1 & "] from ( "
                Union1 = Nothing
                For i As Integer = 0 To gLowerBound.Count - 1
                    Union2 = Nothing
                    Dim LowerValue As String = Nothing
                    Dim UpperValue As String = Nothing
                    LowerValue = gLowerBound.Item(i)
                    UpperValue = gUpperBound.Item(i)
                    Dim LowerPos As Integer = LoadValueToArr.IndexOf(LowerValue)
                    Dim UpperPos As Integer = LoadValueToArr.IndexOf(UpperValue)
                    For ValArrPos As Integer = LowerPos To UpperPos
                        Union2 = Union2 + " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(ValArrPos) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(ValArrPos))) & "' OR "
                        Union3 = Union3 + " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(ValArrPos) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(ValArrPos))) & "' AND "
                    Next
                    Try
                        Union2 = Union2.Trim()
                        Union2 = Union2.TrimEnd("R")
                        Union2 = Union2.TrimEnd("O")
                    Catch ex As Exception

                    End Try
                    Union4 = "select " + gReFirstFld + ",  'Strata " & i + 1 & " " & LowerValue & " OR " & UpperValue & "' AS Range1 from [" + tabname + "] where (" + Union2 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    Union1 += Union4
                Next

                Try
                    Dim IsLetrStrL1 As String = Nothing
                    Dim IsLetrStrU1 As String = Nothing
                    IsLetrStrL1 = gLowerBound.Item(0)
                    IsLetrStrU1 = gUpperBound.Item((gUpperBound.Count) - 1)
                    Dim CheckIsLetrL1 As Integer = LoadValueToArr.IndexOf(IsLetrStrL1)
                    Dim CheckIsLetrU1 As Integer = LoadValueToArr.IndexOf(IsLetrStrU1)
                    If CheckIsLetrL1 <> "0" Then
                        For Lcnt As Integer = CheckIsLetrL1 - 1 To 0 Step -1
                            Union5 += " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(Lcnt) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(Lcnt))) & "' OR "
                            Union3 += " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(Lcnt) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(Lcnt))) & "' AND "
                        Next
                    End If
                    If CheckIsLetrU1 <> "25" Then
                        For Lcnt As Integer = CheckIsLetrU1 + 1 To 25
                            Union7 += " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(Lcnt) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(Lcnt))) & "' OR "
                            Union3 += " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(Lcnt) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(Lcnt))) & "' AND "
                        Next
                    End If
                Catch ex As Exception

                End Try
                Try
                    Union5 = Union5.Trim()
                    Union5 = Union5.TrimEnd("R")
                    Union5 = Union5.TrimEnd("O")
                    Union7 = Union7.Trim()
                    Union7 = Union7.TrimEnd("R")
                    Union7 = Union7.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    Union3 = Union3.Trim()
                    Union3 = Union3.TrimEnd("D")
                    Union3 = Union3.TrimEnd("N")
                    Union3 = Union3.TrimEnd("A")
                Catch ex As Exception

                End Try
                Try
                    Union1 = Union1 + " select " + gReFirstFld + ", 'Null' AS Range1 from [" + tabname + "] where (LEFT(" + gReFirstFld + ",1) not like '[A-Za-z]' Or  " + gReFirstFld + " is null) " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    If Union5 <> Nothing Then
                        Union1 = Union1 + " select " + gReFirstFld + ", 'Lower Bound' AS Range1 from [" + tabname + "] where (" + Union5 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    End If
                    If Union7 <> Nothing Then
                        Union1 = Union1 + " select " + gReFirstFld + ",  'Upper Bound' AS Range1 from [" + tabname + "] where (" + Union7 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    End If
                    Try
                        Dim IsLetrStr As String = Nothing
                        Dim IsLetrStr1 As String = Nothing
                        IsLetrStr = gLowerBound.Item(0)
                        IsLetrStr1 = gUpperBound.Item((gUpperBound.Count) - 1)
                        Dim CheletrL As Integer = LoadValueToArr.IndexOf(IsLetrStr)
                        Dim CheletrU As Integer = LoadValueToArr.IndexOf(IsLetrStr1)
                        If CheletrL = "0" And CheletrU = "25" Then
                        Else
                            Union1 = Union1 + " select " + gReFirstFld + ", 'OutOfRange' AS Range1 from [" + tabname + "] where (" + Union3 + ") And LEFT(" + gReFirstFld + ",1) like '[A-Za-z]' and  " + gReFirstFld + " is not null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                        End If
                    Catch ex As Exception

                    End Try
                    Union1 = Union1.Trim()
                    Union1 = Union1.TrimEnd("l")
                    Union1 = Union1.TrimEnd("l")
                    Union1 = Union1.TrimEnd("a")
                    Union1 = Union1.TrimEnd(" ")
                    Union1 = Union1.TrimEnd("n")
                    Union1 = Union1.TrimEnd("o")
                    Union1 = Union1.TrimEnd("i")
                    Union1 = Union1.TrimEnd("n")
                    Union1 = Union1.TrimEnd("u")
                Catch ex As Exception

                End Try
                strSQL = SelectStr1 + Union1 + ") t GROUP BY t.Range1 order by val(mid(t.range1,8,2))"
            Else
                '*************************************Group By Condition****************************************************
                Dim Union3 As String = Nothing
                Dim Union1 As String = Nothing
                Dim Union2 As String = Nothing
                Dim UnioN4 As String = Nothing
                Dim Union5 As String = Nothing
                Dim Union7 As String = Nothing
                Dim Union8 As String = Nothing
                Union7 = "SELECT t.Range1, " + gReGroupByQry + ", COUNT(*) AS [COUNT_" & FieldC1 & "], (((COUNT(*)*100)/" & tot & ")) AS [PercentageOf_" & FieldC1 & "]   from ( "
                Union1 = Nothing
                For i As Integer = 0 To gLowerBound.Count - 1
                    Union2 = Nothing
                    Dim LowerValue As String = Nothing
                    Dim UpperValue As String = Nothing
                    LowerValue = gLowerBound.Item(i)
                    UpperValue = gUpperBound.Item(i)

                    Dim LowerPos As Integer = LoadValueToArr.IndexOf(LowerValue)
                    Dim UpperPos As Integer = LoadValueToArr.IndexOf(UpperValue)

                    For ValArrPos As Integer = LowerPos To UpperPos
                        Union2 = Union2 + " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(ValArrPos) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(ValArrPos))) & "' OR "
                        Union3 = Union3 + " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(ValArrPos) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(ValArrPos))) & "' AND "
                    Next
                    Try
                        Union2 = Union2.Trim()
                        Union2 = Union2.TrimEnd("R")
                        Union2 = Union2.TrimEnd("O")
                    Catch ex As Exception

                    End Try
                    Union4 = "select " + gReGroupBy + " " + gReFirstFld + ", " + "'Strata " & i + 1 & " " & LowerValue & " OR " & UpperValue & "' AS Range1 from [" + tabname + "] where (" + Union2 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    Union1 += Union4
                Next

                Try
                    Dim IsLetrStrL1 As String = Nothing
                    Dim IsLetrStrU1 As String = Nothing
                    IsLetrStrL1 = gLowerBound.Item(0)
                    IsLetrStrU1 = gUpperBound.Item((gUpperBound.Count) - 1)
                    Dim CheckIsLetrL1 As Integer = LoadValueToArr.IndexOf(IsLetrStrL1)
                    Dim CheckIsLetrU1 As Integer = LoadValueToArr.IndexOf(IsLetrStrU1)
                    If CheckIsLetrL1 <> "0" Then
                        For Lcnt As Integer = CheckIsLetrL1 - 1 To 0 Step -1
                            Union8 += " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(Lcnt) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(Lcnt))) & "' OR "
                            Union3 += " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(Lcnt) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(Lcnt))) & "' AND "
                        Next
                    End If
                    If CheckIsLetrU1 <> "25" Then
                        For Lcnt As Integer = CheckIsLetrU1 + 1 To 25
                            Union5 += " LEFT(" + gReFirstFld + ",1)='" & LoadValueToArr.Item(Lcnt) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase((LoadValueToArr.Item(Lcnt))) & "' OR "
                            Union3 += " LEFT(" + gReFirstFld + ",1)<>'" & LoadValueToArr.Item(Lcnt) & "' AND LEFT(" & gReFirstFld & ",1)<>'" & UCase((LoadValueToArr.Item(Lcnt))) & "' AND "
                        Next
                    End If
                Catch ex As Exception

                End Try
                Try
                    Union8 = Union8.Trim()
                    Union8 = Union8.TrimEnd("R")
                    Union8 = Union8.TrimEnd("O")
                    Union5 = Union5.Trim()
                    Union5 = Union5.TrimEnd("R")
                    Union5 = Union5.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    Union3 = Union3.Trim()
                    Union3 = Union3.TrimEnd("D")
                    Union3 = Union3.TrimEnd("N")
                    Union3 = Union3.TrimEnd("A")
                Catch ex As Exception

                End Try
                Try
                    Union1 = Union1 + " select " + gReGroupBy + " " + gReFirstFld + ",   'Null' AS Range1 from [" + tabname + "] where (LEFT(" + gReFirstFld + ",1) not like '[A-Za-z]'  Or  " + gReFirstFld + " is null)  " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    If Union8 <> Nothing Then
                        Union1 = Union1 + " select " + gReGroupBy + " " + gReFirstFld + ",  'Lower Bound' AS Range1 from [" + tabname + "] where (" + Union8 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    End If
                    If Union5 <> Nothing Then
                        Union1 = Union1 + " select " + gReGroupBy + " " + gReFirstFld + ",   'Upper Bound' AS Range1 from [" + tabname + "] where (" + Union5 + ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                    End If
                    Try
                        Dim IsLetrStr As String = Nothing
                        Dim IsLetrStr1 As String = Nothing
                        IsLetrStr = gLowerBound.Item(0)
                        IsLetrStr1 = gUpperBound.Item((gUpperBound.Count) - 1)
                        Dim CheletrL As Integer = LoadValueToArr.IndexOf(IsLetrStr)
                        Dim CheletrU As Integer = LoadValueToArr.IndexOf(IsLetrStr1)
                        If CheletrL = "0" And CheletrU = "25" Then
                        Else
                            Union1 = Union1 + " select " + gReGroupBy + " " + gReFirstFld + ",  'OutOfRange' AS Range1 from [" + tabname + "] where  (" + Union3 + ") And LEFT(" + gReFirstFld + ",1) like '[A-Za-z]' and  " + gReFirstFld + " is not null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) + " union all "
                        End If
                    Catch ex As Exception

                    End Try
                    Union1 = Union1.Trim()
                    Union1 = Union1.TrimEnd("l")
                    Union1 = Union1.TrimEnd("l")
                    Union1 = Union1.TrimEnd("a")
                    Union1 = Union1.TrimEnd(" ")
                    Union1 = Union1.TrimEnd("n")
                    Union1 = Union1.TrimEnd("o")
                    Union1 = Union1.TrimEnd("i")
                    Union1 = Union1.TrimEnd("n")
                    Union1 = Union1.TrimEnd("u")
                Catch ex As Exception

                End Try
                strSQL = Union7 + Union1 + ") t GROUP BY " + gReGroupBy + " t.Range1 order by val(mid(t.range1,8,2))"

            End If
        End If
        DrilFileName = tabname
        Return strSQL
    End Function

End Class
