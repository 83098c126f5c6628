Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.Common

Partial Public Class Server_Connection

#Region "CharacterStratification"
    Public Shared Function CharacterStratification() As String
        Dim R As Int64
        Dim gSumOfSecFld As Int64
        Dim gCountFirstFld As String
        Dim gSumSecFld As String
        Remove_Brackets_for_global_fields()
        Dim svConStr As String = Svr_ConnectionString

        Dim SvcounttotalCommand As SqlCommand
        Dim SvcounttotalReader As SqlDataReader
        Dim svsumtotalReader As SqlDataReader
        Dim svsumtotalCommand As SqlCommand
        Dim svcon As SqlConnection = New SqlConnection()
        Dim SvcounttotalQry As String
        Dim svsumtotalQry As String

        svcon.ConnectionString = svConStr
        svcon.Open()

        '''''' '' Count Total''''''''''''
        SvcounttotalQry = "SELECT COUNT(isnull([" & GlobalVariable1.gReFirstFld & "],1)) FROM [" & Svr_gReTblNo & "] " & GlobalVariable1.gReActualcond

        Try
            SvcounttotalCommand = New SqlCommand(SvcounttotalQry, svcon)
            SvcounttotalReader = SvcounttotalCommand.ExecuteReader

            While SvcounttotalReader.Read()
                R = SvcounttotalReader(0)
            End While
            SvcounttotalReader.Close()
            SvcounttotalCommand.Cancel()
        Catch
            svcon.Close()
            Throw
        End Try

        ''''' Sum---
        Try
            svsumtotalQry = "SELECT cast(SUM([" & GlobalVariable1.gReSecFld & "]) as bigint) FROM [" & Svr_gReTblNo & "] " & GlobalVariable1.gReActualcond
            svsumtotalCommand = New SqlCommand(svsumtotalQry, svcon)
            svsumtotalReader = svsumtotalCommand.ExecuteReader
            While svsumtotalReader.Read()
                gSumOfSecFld = svsumtotalReader(0)
            End While
            svsumtotalReader.Close()


            svsumtotalCommand.Cancel()
            svcon.Close()
        Catch ex As Exception
            svcon.Close()
        End Try
        gCountFirstFld = GlobalVariable1.gReFirstFld
        gCountFirstFld = gCountFirstFld.TrimStart("[")
        gCountFirstFld = gCountFirstFld.TrimEnd("]")
        gSumSecFld = GlobalVariable1.gReSecFld
        Try
            gSumSecFld = gSumSecFld.TrimStart("[")
            gSumSecFld = gSumSecFld.TrimEnd("]")
        Catch ex As Exception

        End Try
        Dim gListValues As New ArrayList
        Try
            gListValues = GlobalVariable1.LoadValuesToArrayList()
        Catch ex As Exception

        End Try
        If GlobalVariable1.gReSecFld <> CStr(Nothing) Then
            '''''' without groupby clause-----------
            If GlobalVariable1.gReGroupBy = CStr(Nothing) Then
                Dim gColGroupByQry As String
                Dim gColGroupBySCond As String
                Dim gColTempQry As String
                Dim p As String
                Dim gColStrataQry As String
                Dim gColLBQry As String
                Dim gColUBQry As String


                gColGroupByQry = CStr(Nothing)
                gColGroupBySCond = CStr(Nothing)
                gColTempQry = CStr(Nothing)
                p = CStr(Nothing)
                gColStrataQry = CStr(Nothing)
                gColLBQry = CStr(Nothing)
                gColUBQry = CStr(Nothing)

                gColGroupByQry = "SELECT t.Range1, COUNT(*) AS [COUNT_" & gCountFirstFld & "], (((COUNT(*)*100)/" & R & "))" & _
                                " AS [PercentageOf_" & gCountFirstFld & "], (SUM([" & GlobalVariable1.gReSecFld & "])) AS [Sum_" & gSumSecFld & "], ((((SUM([" & GlobalVariable1.gReSecFld & "]))*100)/" & gSumOfSecFld & "))" & _
                                " AS [PercentageOf_" & gSumSecFld & "] from ( "

                gColTempQry = CStr(Nothing)
                For i = 0 To GlobalVariable1.gLowerBound.Count - 1

                    gColGroupBySCond = CStr(Nothing)
                    Dim LB As String = CStr(Nothing)
                    Dim UB As String = CStr(Nothing)

                    LB = GlobalVariable1.gLowerBound(i)
                    UB = GlobalVariable1.gUpperBound(i)

                    Dim gStartPointIndex As Integer = gListValues.IndexOf(LB)
                    Dim gEndPointIndex As Integer = gListValues.IndexOf(UB)
                    For j = gStartPointIndex To gEndPointIndex

                        gColGroupBySCond = gColGroupBySCond & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                        gColGroupBySCond = gColGroupBySCond & UCase(gListValues(j)) & "' OR "
                        p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                        p = p & UCase(gListValues(j)) & "' AND "

                    Next
                    Try
                        gColGroupBySCond = gColGroupBySCond.Trim
                        gColGroupBySCond = gColGroupBySCond.TrimEnd("R")
                        gColGroupBySCond = gColGroupBySCond.TrimEnd("O")

                    Catch ex As Exception

                    End Try


                    gColStrataQry = "Select [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'Strata " & (i + 1) & " " & LB & " OR " & UB & "' AS Range1 " & _
                                            "from [" & Svr_gReTblNo & "] where (" & gColGroupBySCond & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "


                    gColTempQry = gColTempQry & gColStrataQry



                Next

                Try

                    Dim gLB As String = CStr(Nothing)
                    Dim gUB As String = CStr(Nothing)
                    gLB = GlobalVariable1.gLowerBound(0)
                    gUB = GlobalVariable1.gUpperBound(GlobalVariable1.gUpperBound.Count - 1)

                    Dim gStartPointIndex As Integer = gListValues.IndexOf(gLB)
                    Dim gEndPointIndex As Integer = gListValues.IndexOf(gUB)

                    If gStartPointIndex <> 0 Then
                        For j = gStartPointIndex - 1 To 0 Step -1

                            gColLBQry = gColLBQry & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                            gColLBQry = gColLBQry & UCase(gListValues(j)) & "' OR "


                            p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                            p = p & UCase(gListValues(j)) & "' AND "

                        Next

                    End If



                    If gEndPointIndex <> 25 Then
                        For j = gEndPointIndex + 1 To 25

                            gColUBQry = gColUBQry & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                            gColUBQry = gColUBQry & UCase(gListValues(j)) & "' OR "


                            p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                            p = p & UCase(gListValues(j)) & "' AND "

                        Next

                    End If


                Catch ex As Exception

                End Try
                Try
                    gColLBQry = gColLBQry.Trim
                    gColLBQry = gColLBQry.TrimEnd("R")
                    gColLBQry = gColLBQry.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    gColUBQry = gColUBQry.Trim
                    gColUBQry = gColUBQry.TrimEnd("R")
                    gColUBQry = gColUBQry.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    p = p.Trim
                    p = p.TrimEnd("D")
                    p = p.TrimEnd("N")
                    p = p.TrimEnd("A")
                Catch ex As Exception

                End Try
                Try
                    gColTempQry = gColTempQry & " Select [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'Null' AS Range1 from [" & Svr_gReTblNo & "] where (LEFT([" & GlobalVariable1.gReFirstFld & "],1) not like '[A-Za-z]' Or  [" & GlobalVariable1.gReFirstFld & "] is null) " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                    If gColLBQry <> Nothing Then
                        gColTempQry = gColTempQry & " Select [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'Lower Bound' AS Range1 from [" & Svr_gReTblNo & "] where (" & gColLBQry & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                    End If

                    If gColUBQry <> Nothing Then

                        gColTempQry = gColTempQry & " Select [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'Upper Bound' AS Range1 from [" & Svr_gReTblNo & "] where (" & gColUBQry & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "
                    End If

                    Try
                        Dim gLB As String = CStr(Nothing)
                        Dim gUB As String = CStr(Nothing)
                        gLB = GlobalVariable1.gLowerBound(0)
                        gUB = GlobalVariable1.gUpperBound(GlobalVariable1.gUpperBound.Count - 1)

                        Dim gStartPointIndex As Integer = gListValues.IndexOf(gLB)
                        Dim gEndPointIndex As Integer = gListValues.IndexOf(gUB)

                        If gStartPointIndex = 0 And gEndPointIndex = 25 Then


                        Else

                            gColTempQry = gColTempQry & " Select [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'OutOfRange' AS Range1 from [" & Svr_gReTblNo & "] where (" & p & ") " & _
                                                 "And LEFT([" & GlobalVariable1.gReFirstFld & "],1) like '[A-Za-z]' and  [" & GlobalVariable1.gReFirstFld & "] is not null " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                        End If
                    Catch ex As Exception

                    End Try


                    gColTempQry = gColTempQry.Trim
                    gColTempQry = gColTempQry.TrimEnd("l")
                    gColTempQry = gColTempQry.TrimEnd("l")
                    gColTempQry = gColTempQry.TrimEnd("a")
                    gColTempQry = gColTempQry.TrimEnd(" ")

                    gColTempQry = gColTempQry.TrimEnd("n")
                    gColTempQry = gColTempQry.TrimEnd("o")
                    gColTempQry = gColTempQry.TrimEnd("i")
                    gColTempQry = gColTempQry.TrimEnd("n")
                    gColTempQry = gColTempQry.TrimEnd("u")
                Catch ex As Exception

                End Try


                CharacterStratification = gColGroupByQry & gColTempQry & ") t GROUP BY t.Range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"

            Else

                Dim gColGroupByQry As String
                Dim gColGroupBySCond As String
                Dim gColTempQry As String
                Dim p As String
                Dim gColStrataQry As String
                Dim gColLBQry As String
                Dim gColUBQry As String

                gColGroupByQry = CStr(Nothing)
                gColGroupBySCond = CStr(Nothing)
                gColTempQry = CStr(Nothing)
                p = CStr(Nothing)
                gColStrataQry = CStr(Nothing)
                gColLBQry = CStr(Nothing)
                gColUBQry = CStr(Nothing)

                gColGroupByQry = "SELECT t.Range1, COUNT(*) AS [COUNT_" & gCountFirstFld & "], (((COUNT(*)*100)/" & R & "))" & _
                                                " AS [PercentageOf_" & gCountFirstFld & "], (SUM([" & GlobalVariable1.gReSecFld & "])) AS [Sum_" & gSumSecFld & "], ((((SUM([" & GlobalVariable1.gReSecFld & "]))*100)/" & gSumOfSecFld & "))" & _
                                                " AS [PercentageOf_" & gSumSecFld & "]," & GlobalVariable1.gReGroupByQry & " from ( "


                gColTempQry = CStr(Nothing)

                For i = 0 To GlobalVariable1.gLowerBound.Count - 1

                    gColGroupBySCond = CStr(Nothing)
                    Dim LB As String = CStr(Nothing)
                    Dim UB As String = CStr(Nothing)


                    LB = GlobalVariable1.gLowerBound(i)
                    UB = GlobalVariable1.gUpperBound(i)

                    Dim gStartPointIndex As Integer = gListValues.IndexOf(LB)
                    Dim gEndPointIndex As Integer = gListValues.IndexOf(UB)

                    For j = gStartPointIndex To gEndPointIndex


                        gColGroupBySCond = gColGroupBySCond & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                        gColGroupBySCond = gColGroupBySCond & UCase(gListValues(j)) & "' OR "


                        p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                        p = p & UCase(gListValues(j)) & "' AND "

                    Next
                    Try
                        gColGroupBySCond = gColGroupBySCond.Trim
                        gColGroupBySCond = gColGroupBySCond.TrimEnd("R")
                        gColGroupBySCond = gColGroupBySCond.TrimEnd("O")

                    Catch ex As Exception

                    End Try


                    gColStrataQry = "Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'Strata " & (i + 1) & " " & LB & " OR " & UB & "' AS Range1 " & _
                                                  "from [" & Svr_gReTblNo & "] where (" & gColGroupBySCond & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "


                    gColTempQry = gColTempQry & gColStrataQry


                Next

                Try

                    Dim gLB As String = CStr(Nothing)
                    Dim gUB As String = CStr(Nothing)
                    gLB = GlobalVariable1.gLowerBound(0)
                    gUB = GlobalVariable1.gUpperBound(GlobalVariable1.gUpperBound.Count - 1)

                    Dim gStartPointIndex As Integer = gListValues.IndexOf(gLB)
                    Dim gEndPointIndex As Integer = gListValues.IndexOf(gUB)

                    If gStartPointIndex <> 0 Then
                        For j = gStartPointIndex - 1 To 0 Step -1

                            gColLBQry = gColLBQry & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                            gColLBQry = gColLBQry & UCase(gListValues(j)) & "' OR "


                            p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                            p = p & UCase(gListValues(j)) & "' AND "

                        Next

                    End If



                    If gEndPointIndex <> 25 Then
                        For j = gEndPointIndex + 1 To 25

                            gColUBQry = gColUBQry & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                            gColUBQry = gColUBQry & UCase(gListValues(j)) & "' OR "


                            p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                            p = p & UCase(gListValues(j)) & "' AND "

                        Next

                    End If


                Catch ex As Exception

                End Try
                Try

                    gColLBQry = gColLBQry.Trim
                    gColLBQry = gColLBQry.TrimEnd("R")
                    gColLBQry = gColLBQry.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    gColUBQry = gColUBQry.Trim
                    gColUBQry = gColUBQry.TrimEnd("R")
                    gColUBQry = gColUBQry.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try

                    p = p.Trim
                    p = p.TrimEnd("D")
                    p = p.TrimEnd("N")
                    p = p.TrimEnd("A")
                Catch ex As Exception

                End Try
                Try

                    gColTempQry = gColTempQry & " Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'Null' AS Range1 from [" & Svr_gReTblNo & "] where (LEFT([" & GlobalVariable1.gReFirstFld & "],1) not like '[A-Za-z]'  Or  [" & GlobalVariable1.gReFirstFld & "] is null)  " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                    If gColLBQry <> Nothing Then
                        gColTempQry = gColTempQry & " Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'Lower Bound' AS Range1 from [" & Svr_gReTblNo & "] where (" & gColLBQry & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                    End If
                    If gColUBQry <> Nothing Then

                        gColTempQry = gColTempQry & " Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'Upper Bound' AS Range1 from [" & Svr_gReTblNo & "] where (" & gColUBQry & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "
                    End If

                    Try
                        Dim gLB As String = CStr(Nothing)
                        Dim gUB As String = CStr(Nothing)
                        gLB = GlobalVariable1.gLowerBound(0)
                        gUB = GlobalVariable1.gUpperBound(GlobalVariable1.gUpperBound.Count - 1)

                        Dim gStartPointIndex As Integer = gListValues.IndexOf(gLB)
                        Dim gEndPointIndex As Integer = gListValues.IndexOf(gUB)

                        If gStartPointIndex = 0 And gEndPointIndex = 25 Then

                        Else

                            gColTempQry = gColTempQry & " Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "], [" & GlobalVariable1.gReSecFld & "], 'OutOfRange' AS Range1 from [" & Svr_gReTblNo & "] where  (" & p & ") " & _
                                               "And LEFT([" & GlobalVariable1.gReFirstFld & "],1) like '[A-Za-z]' and  [" & GlobalVariable1.gReFirstFld & "] is not null " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                        End If
                    Catch ex As Exception

                    End Try
                    gColTempQry = gColTempQry.Trim
                    gColTempQry = gColTempQry.TrimEnd("l")
                    gColTempQry = gColTempQry.TrimEnd("l")
                    gColTempQry = gColTempQry.TrimEnd("a")
                    gColTempQry = gColTempQry.TrimEnd(" ")

                    gColTempQry = gColTempQry.TrimEnd("n")
                    gColTempQry = gColTempQry.TrimEnd("o")
                    gColTempQry = gColTempQry.TrimEnd("i")
                    gColTempQry = gColTempQry.TrimEnd("n")
                    gColTempQry = gColTempQry.TrimEnd("u")
                Catch ex As Exception

                End Try

                CharacterStratification = gColGroupByQry & gColTempQry & ") t GROUP BY " & GlobalVariable1.gReGroupBy & " t.Range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"

            End If
        Else
            ''''''' without secondfield condition ------------------------
            If GlobalVariable1.gReGroupBy = CStr(Nothing) Then
                Dim gColGroupByQry As String
                Dim gColGroupBySCond As String
                Dim gColTempQry As String
                Dim p As String
                Dim gColStrataQry As String
                Dim gColLBQry As String
                Dim gColUBQry As String


                gColGroupByQry = CStr(Nothing)
                gColGroupBySCond = CStr(Nothing)
                gColTempQry = CStr(Nothing)
                p = CStr(Nothing)
                gColStrataQry = CStr(Nothing)
                gColLBQry = CStr(Nothing)
                gColUBQry = CStr(Nothing)

                gColGroupByQry = "SELECT t.Range1, COUNT(*) AS [COUNT_" & gCountFirstFld & "], (((COUNT(*)*100)/" & R & "))" & _
                                " AS [PercentageOf_" & gCountFirstFld & "] from ( "

                gColTempQry = CStr(Nothing)
                For i = 0 To GlobalVariable1.gLowerBound.Count - 1

                    gColGroupBySCond = CStr(Nothing)
                    Dim LB As String = CStr(Nothing)
                    Dim UB As String = CStr(Nothing)

                    LB = GlobalVariable1.gLowerBound(i)
                    UB = GlobalVariable1.gUpperBound(i)

                    Dim gStartPointIndex As Integer = gListValues.IndexOf(LB)
                    Dim gEndPointIndex As Integer = gListValues.IndexOf(UB)
                    For j = gStartPointIndex To gEndPointIndex

                        gColGroupBySCond = gColGroupBySCond & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                        gColGroupBySCond = gColGroupBySCond & UCase(gListValues(j)) & "' OR "
                        p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                        p = p & UCase(gListValues(j)) & "' AND "

                    Next
                    Try
                        gColGroupBySCond = gColGroupBySCond.Trim
                        gColGroupBySCond = gColGroupBySCond.TrimEnd("R")
                        gColGroupBySCond = gColGroupBySCond.TrimEnd("O")

                    Catch ex As Exception

                    End Try


                    gColStrataQry = "Select [" & GlobalVariable1.gReFirstFld & "],  'Strata " & (i + 1) & " " & LB & " OR " & UB & "' AS Range1 " & _
                                            "from [" & Svr_gReTblNo & "] where (" & gColGroupBySCond & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "


                    gColTempQry = gColTempQry & gColStrataQry



                Next

                Try

                    Dim gLB As String = CStr(Nothing)
                    Dim gUB As String = CStr(Nothing)
                    gLB = GlobalVariable1.gLowerBound(0)
                    gUB = GlobalVariable1.gUpperBound(GlobalVariable1.gUpperBound.Count - 1)

                    Dim gStartPointIndex As Integer = gListValues.IndexOf(gLB)
                    Dim gEndPointIndex As Integer = gListValues.IndexOf(gUB)

                    If gStartPointIndex <> 0 Then
                        For j = gStartPointIndex - 1 To 0 Step -1

                            gColLBQry = gColLBQry & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                            gColLBQry = gColLBQry & UCase(gListValues(j)) & "' OR "


                            p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                            p = p & UCase(gListValues(j)) & "' AND "

                        Next

                    End If

                    If gEndPointIndex <> 25 Then
                        For j = gEndPointIndex + 1 To 25

                            gColUBQry = gColUBQry & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                            gColUBQry = gColUBQry & UCase(gListValues(j)) & "' OR "


                            p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                            p = p & UCase(gListValues(j)) & "' AND "

                        Next

                    End If


                Catch ex As Exception

                End Try
                Try
                    gColLBQry = gColLBQry.Trim
                    gColLBQry = gColLBQry.TrimEnd("R")
                    gColLBQry = gColLBQry.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    gColUBQry = gColUBQry.Trim
                    gColUBQry = gColUBQry.TrimEnd("R")
                    gColUBQry = gColUBQry.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    p = p.Trim
                    p = p.TrimEnd("D")
                    p = p.TrimEnd("N")
                    p = p.TrimEnd("A")
                Catch ex As Exception

                End Try
                Try
                    gColTempQry = gColTempQry & " Select [" & GlobalVariable1.gReFirstFld & "], 'Null' AS Range1 from [" & Svr_gReTblNo & "] where (LEFT([" & GlobalVariable1.gReFirstFld & "],1) not like '[A-Za-z]' Or  [" & GlobalVariable1.gReFirstFld & "] is null) " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "


                    If gColLBQry <> Nothing Then
                        gColTempQry = gColTempQry & " Select [" & GlobalVariable1.gReFirstFld & "], 'Lower Bound' AS Range1 from [" & Svr_gReTblNo & "] where (" & gColLBQry & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                    End If
                    If gColUBQry <> Nothing Then
                        gColTempQry = gColTempQry & " Select [" & GlobalVariable1.gReFirstFld & "],  'Upper Bound' AS Range1 from [" & Svr_gReTblNo & "] where (" & gColUBQry & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                    End If

                    Try
                        Dim gLB As String = CStr(Nothing)
                        Dim gUB As String = CStr(Nothing)
                        gLB = GlobalVariable1.gLowerBound(0)
                        gUB = GlobalVariable1.gUpperBound(GlobalVariable1.gUpperBound.Count - 1)

                        Dim gStartPointIndex As Integer = gListValues.IndexOf(gLB)
                        Dim gEndPointIndex As Integer = gListValues.IndexOf(gUB)

                        If gStartPointIndex = 0 And gEndPointIndex = 25 Then


                        Else

                            gColTempQry = gColTempQry & " Select [" & GlobalVariable1.gReFirstFld & "], 'OutOfRange' AS Range1 from [" & Svr_gReTblNo & "] where (" & p & ") " & _
                                                 "And LEFT([" & GlobalVariable1.gReFirstFld & "],1) like '[A-Za-z]' and  [" & GlobalVariable1.gReFirstFld & "] is not null " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                        End If
                    Catch ex As Exception

                    End Try


                    gColTempQry = gColTempQry.Trim
                    gColTempQry = gColTempQry.TrimEnd("l")
                    gColTempQry = gColTempQry.TrimEnd("l")
                    gColTempQry = gColTempQry.TrimEnd("a")
                    gColTempQry = gColTempQry.TrimEnd(" ")
                    gColTempQry = gColTempQry.TrimEnd("n")
                    gColTempQry = gColTempQry.TrimEnd("o")
                    gColTempQry = gColTempQry.TrimEnd("i")
                    gColTempQry = gColTempQry.TrimEnd("n")
                    gColTempQry = gColTempQry.TrimEnd("u")
                Catch ex As Exception

                End Try
                CharacterStratification = gColGroupByQry & gColTempQry & ") t GROUP BY t.Range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"

            Else

                Dim gColGroupByQry As String
                Dim gColGroupBySCond As String
                Dim gColTempQry As String
                Dim p As String
                Dim gColStrataQry As String
                Dim gColLBQry As String
                Dim gColUBQry As String

                gColGroupByQry = CStr(Nothing)
                gColGroupBySCond = CStr(Nothing)
                gColTempQry = CStr(Nothing)
                p = CStr(Nothing)
                gColStrataQry = CStr(Nothing)
                gColLBQry = CStr(Nothing)
                gColUBQry = CStr(Nothing)

                gColGroupByQry = "SELECT t.Range1, COUNT(*) AS [COUNT_" & gCountFirstFld & "], (((COUNT(*)*100)/" & R & "))" & _
                                                " AS [PercentageOf_" & gCountFirstFld & "]  ," & GlobalVariable1.gReGroupByQry & " from ( "


                gColTempQry = CStr(Nothing)

                For i = 0 To GlobalVariable1.gLowerBound.Count - 1

                    gColGroupBySCond = CStr(Nothing)
                    Dim LB As String = CStr(Nothing)
                    Dim UB As String = CStr(Nothing)


                    LB = GlobalVariable1.gLowerBound(i)
                    UB = GlobalVariable1.gUpperBound(i)

                    Dim gStartPointIndex As Integer = gListValues.IndexOf(LB)
                    Dim gEndPointIndex As Integer = gListValues.IndexOf(UB)

                    For j = gStartPointIndex To gEndPointIndex


                        gColGroupBySCond = gColGroupBySCond & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                        gColGroupBySCond = gColGroupBySCond & UCase(gListValues(j)) & "' OR "


                        p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                        p = p & UCase(gListValues(j)) & "' AND "

                    Next
                    Try
                        gColGroupBySCond = gColGroupBySCond.Trim
                        gColGroupBySCond = gColGroupBySCond.TrimEnd("R")
                        gColGroupBySCond = gColGroupBySCond.TrimEnd("O")

                    Catch ex As Exception

                    End Try


                    gColStrataQry = "Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "], 'Strata " & (i + 1) & " " & LB & " OR " & UB & "' AS Range1 " & _
                                                  "from [" & Svr_gReTblNo & "] where (" & gColGroupBySCond & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "


                    gColTempQry = gColTempQry & gColStrataQry


                Next

                Try

                    Dim gLB As String = CStr(Nothing)
                    Dim gUB As String = CStr(Nothing)
                    gLB = GlobalVariable1.gLowerBound(0)
                    gUB = GlobalVariable1.gUpperBound(GlobalVariable1.gUpperBound.Count - 1)

                    Dim gStartPointIndex As Integer = gListValues.IndexOf(gLB)
                    Dim gEndPointIndex As Integer = gListValues.IndexOf(gUB)

                    If gStartPointIndex <> 0 Then
                        For j = gStartPointIndex - 1 To 0 Step -1

                            gColLBQry = gColLBQry & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                            gColLBQry = gColLBQry & UCase(gListValues(j)) & "' OR "

                            p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                            p = p & UCase(gListValues(j)) & "' AND "

                        Next

                    End If

                    If gEndPointIndex <> 25 Then
                        For j = gEndPointIndex + 1 To 25

                            gColUBQry = gColUBQry & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)='" & gListValues(j) & "' OR LEFT([" & GlobalVariable1.gReFirstFld & "],1)='"

                            gColUBQry = gColUBQry & UCase(gListValues(j)) & "' OR "

                            p = p & " LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'" & gListValues(j) & "' AND LEFT([" & GlobalVariable1.gReFirstFld & "],1)<>'"

                            p = p & UCase(gListValues(j)) & "' AND "

                        Next

                    End If


                Catch ex As Exception

                End Try
                Try

                    gColLBQry = gColLBQry.Trim
                    gColLBQry = gColLBQry.TrimEnd("R")
                    gColLBQry = gColLBQry.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try
                    gColUBQry = gColUBQry.Trim
                    gColUBQry = gColUBQry.TrimEnd("R")
                    gColUBQry = gColUBQry.TrimEnd("O")
                Catch ex As Exception

                End Try
                Try

                    p = p.Trim
                    p = p.TrimEnd("D")
                    p = p.TrimEnd("N")
                    p = p.TrimEnd("A")
                Catch ex As Exception

                End Try
                Try
                    gColTempQry = gColTempQry & " Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "],   'Null' AS Range1 from [" & Svr_gReTblNo & "] where (LEFT([" & GlobalVariable1.gReFirstFld & "],1) not like '[A-Za-z]'  Or  [" & GlobalVariable1.gReFirstFld & "] is null)  " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "
                    If gColLBQry <> Nothing Then
                        gColTempQry = gColTempQry & " Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "],  'Lower Bound' AS Range1 from [" & Svr_gReTblNo & "] where (" & gColLBQry & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                    End If

                    If gColUBQry <> Nothing Then

                        gColTempQry = gColTempQry & " Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "],   'Upper Bound' AS Range1 from [" & Svr_gReTblNo & "] where (" & gColUBQry & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                    End If

                    Try
                        Dim gLB As String = CStr(Nothing)
                        Dim gUB As String = CStr(Nothing)
                        gLB = GlobalVariable1.gLowerBound(0)
                        gUB = GlobalVariable1.gUpperBound(GlobalVariable1.gUpperBound.Count - 1)

                        Dim gStartPointIndex As Integer = gListValues.IndexOf(gLB)
                        Dim gEndPointIndex As Integer = gListValues.IndexOf(gUB)

                        If gStartPointIndex = 0 And gEndPointIndex = 25 Then
                        Else

                            gColTempQry = gColTempQry & " Select " & GlobalVariable1.gReGroupBy & " [" & GlobalVariable1.gReFirstFld & "],  'OutOfRange' AS Range1 from [" & Svr_gReTblNo & "] where  (" & p & ") " & _
                                                 "And LEFT([" & GlobalVariable1.gReFirstFld & "],1) like '[A-Za-z]' and  [" & GlobalVariable1.gReFirstFld & "] is not null " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "

                        End If
                    Catch ex As Exception

                    End Try

                    gColTempQry = gColTempQry.Trim
                    gColTempQry = gColTempQry.TrimEnd("l")
                    gColTempQry = gColTempQry.TrimEnd("l")
                    gColTempQry = gColTempQry.TrimEnd("a")
                    gColTempQry = gColTempQry.TrimEnd(" ")
                    gColTempQry = gColTempQry.TrimEnd("n")
                    gColTempQry = gColTempQry.TrimEnd("o")
                    gColTempQry = gColTempQry.TrimEnd("i")
                    gColTempQry = gColTempQry.TrimEnd("n")
                    gColTempQry = gColTempQry.TrimEnd("u")
                Catch ex As Exception

                End Try
                CharacterStratification = gColGroupByQry & gColTempQry & ") t GROUP BY " & GlobalVariable1.gReGroupBy & " t.Range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"

            End If

        End If

    End Function

#End Region


End Class
