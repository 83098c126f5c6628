Option Compare Text
Imports SolroTix.GlobalVariable1
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Wincer.Grid
Imports Wincer_PF
Imports System.Data.SqlClient
Imports System.Data.SqlDbType


Partial Public Class Server_Connection
    Public Shared Function Outlier() As String
        Dim Qry As String = Nothing
        Dim pfld As String = Nothing
        For i As Integer = 0 To gRESelFld_ToDis.Count - 1
            pfld = pfld & gRESelFld_ToDis(i) & ","
        Next
        Try
            pfld = pfld.TrimEnd(",")
        Catch ex As Exception
        End Try
        If gReSecFld = "None" Or gReSecFld = "" Then
            Select Case gReIncrVal
                Case "Times"
                    If gReMinVal1 = "Details" Then
                        Qry = "select " & pfld & ",cast(" & gReFirstFld & "/" & gReMinVal & " as decimal(31," & gpDecimalNumber & "))  As No_Of_Times,cast(" & gReFirstFld & "-" & gReMinVal & "*" & gReMaxVal & " as decimal(31," & gpDecimalNumber & ")) as Difference from [" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & gReMinVal & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & ""
                    ElseIf gReMinVal1 = "Summary" Then
                        Qry = "select " & gReFirstFld & ",cast(" & gReFirstFld & "/" & gReMinVal & " as decimal(31," & gpDecimalNumber & "))  As No_Of_Times,cast(" & gReFirstFld & "-" & gReMinVal & "*" & gReMaxVal & " as decimal(31," & gpDecimalNumber & ")) as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from [" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & gReMinVal & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " Group By " & gReFirstFld & " "
                    End If
                Case "STDEV"
                    If gReMinVal1 = "Details" Then
                        Qry = "select " & pfld & ",cast(" & gReFirstFld & "/" & gRePeriodType & " as decimal(31," & gpDecimalNumber & "))  As No_Of_Times,cast(" & gReFirstFld & "-" & gRePeriodType & "*" & gReMaxVal & " as decimal(31," & gpDecimalNumber & ")) as Difference from [" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & gRePeriodType & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & ""
                    ElseIf gReMinVal1 = "Summary" Then
                        Qry = "select " & gReFirstFld & ",cast(" & gReFirstFld & "/" & gRePeriodType & " as decimal(31," & gpDecimalNumber & "))  As No_Of_Times,cast(" & gReFirstFld & "-" & gRePeriodType & "*" & gReMaxVal & " as decimal(31," & gpDecimalNumber & ")) as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "]  from [" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & gRePeriodType & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Group By " & gReFirstFld & " "
                    End If
            End Select
        Else
            Qry = " "
            Dim Cmd As SqlCommand = Nothing
            Dim SqlAdp As SqlDataAdapter = Nothing
            Dim FnlDs As DataSet = Nothing
            Dim Sel As String = Nothing
            Dim SqlConn As New SqlConnection
            SqlConn.ConnectionString = Svr_ConnectionString
            SqlConn.Open()

            For z As Integer = 0 To GetGrpVal.Count - 1
                If gReMinVal1 = "Details" Then
                    If gReIncrVal = "Times" Then
                        If GetGrpVal(z) = "Blanks" Then
                            Sel = "select " & pfld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(z) & ",0)  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(z) & "*" & gReMaxVal & ",0) as Difference from " & "[" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & GetGrpValAvg(z) & " and [" & gReSecFld & "] IS NULL " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " " & ""
                        Else
                            Sel = "select " & pfld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(z) & ",0)  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(z) & "*" & gReMaxVal & ",0) as Difference from " & "[" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & GetGrpValAvg(z) & " and [" & gReSecFld & "]='" & Replace(GetGrpVal(z).ToString, "'", "''") & "' " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " " & ""
                        End If
                    ElseIf gReIncrVal = "STDEV" Then
                        If GetGrpVal(z) = "Blanks" Then
                            Sel = "select " & pfld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(z) & ",0)  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(z) & "*" & gReMaxVal & ",0) as Difference from " & "[" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & GetGrpValStdevp(z) & " and [" & gReSecFld & "] IS NULL  " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & ""
                        Else
                            Sel = "select " & pfld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(z) & ",0)  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(z) & "*" & gReMaxVal & ",0) as Difference from " & "[" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & GetGrpValStdevp(z) & " and [" & gReSecFld & "]='" & Replace(GetGrpVal(z).ToString, "'", "''") & "' " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & ""
                        End If
                    End If

                ElseIf gReMinVal1 = "Summary" Then
                    If gReIncrVal = "Times" Then
                        If GetGrpVal(z) = "Blanks" Then
                            Sel = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(z) & ",0)  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(z) & "*" & gReMaxVal & ",0) as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & GetGrpValAvg(z) & " and [" & gReSecFld & "] IS NULL " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Group By " & gReFirstFld & " "

                        Else
                            Sel = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(z) & ",0)  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(z) & "*" & gReMaxVal & ",0) as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & GetGrpValAvg(z) & " and [" & gReSecFld & "]='" & Replace(GetGrpVal(z).ToString, "'", "''") & "' " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Group By " & gReFirstFld & " "
                        End If
                    ElseIf gReIncrVal = "STDEV" Then
                        If GetGrpVal(z) = "Blanks" Then
                            Sel = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(z) & ",0)  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(z) & "*" & gReMaxVal & ",0) as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & GetGrpValStdevp(z) & " and [" & gReSecFld & "] IS NULL  " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Group By " & gReFirstFld & " "
                        Else
                            Sel = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(z) & ",0)  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(z) & "*" & gReMaxVal & ",0) as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & Svr_gReTblNo & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & GetGrpValStdevp(z) & " and [" & gReSecFld & "]='" & Replace(GetGrpVal(z).ToString, "'", "''") & "' " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Group By " & gReFirstFld & " "
                        End If
                    End If
                End If

                Try
                    Dim DS As New DataSet
                    Cmd = New SqlCommand(Sel, SqlConn)
                    Cmd.CommandType = CommandType.Text
                    Cmd.CommandTimeout = 300
                    Svr_AssignParameters(Cmd, Nothing)
                    SqlAdp = New SqlDataAdapter(Cmd)
                    SqlAdp.Fill(DS)
                    Cmd.Cancel()
                    If IsNothing(FnlDs) Then
                        FnlDs = DS
                    Else
                        FnlDs.Merge(DS)
                    End If

                Catch ex As Exception
                    EndProgressBar()
                Finally
                    If Cmd IsNot Nothing Then Cmd.Dispose()
                    If SqlAdp IsNot Nothing Then SqlAdp.Dispose()
                End Try

            Next
            SqlConn.Dispose()
            cDs = FnlDs
        End If
        Return Qry.ToString
    End Function
End Class
