Option Compare Text

Imports System.Data.OleDb

Partial Public Class GlobalVariable1

    Public Shared Function Outlier() As String
        Dim Qry As String = Nothing
        Dim selflds As String = Nothing
        Try
            If gRESelFld_ToDis.Count = 0 Then

                For i = 0 To gCFAllFields.Count - 1
                    selflds = selflds & "[" & gCFAllFields(i) & "],"
                Next
            Else
                For i = 0 To gRESelFld_ToDis.Count - 1
                    selflds = selflds & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
                Next
            End If
            selflds = selflds.TrimEnd(",")
        Catch ex As Exception
        End Try

        If gReSecFld = "None" Or gReSecFld = "" Then
            Select Case gReIncrVal
                Case "Times"
                    If gReMinVal1 = "Details" Then
                        If OutlierType = "Outlier" Then
                            Qry = "select " & selflds & ",round(" & gReFirstFld & "/" & gReMinVal & ")  As No_Of_Times,round(" & gReFirstFld & "-" & gReMinVal & "*" & gReMaxVal & ") as Difference from [" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & gReMinVal & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "  order by " & gReFirstFld & " Asc"
                        ElseIf OutlierType = "NonOutlier" Then
                            Qry = "select " & selflds & ",round(" & gReFirstFld & "/" & gReMinVal & ")  As No_Of_Times,round(" & gReFirstFld & "-" & gReMinVal & "*" & gReMaxVal & ") as Difference from [" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & "<" & gReMinVal & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "  order by " & gReFirstFld & " Asc"
                        End If

                    ElseIf gReMinVal1 = "Summary" Then
                        If OutlierType = "Outlier" Then
                            Qry = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & gReMinVal & ")  As No_Of_Times,round(" & gReFirstFld & "-" & gReMinVal & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from [" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & gReMinVal & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " Group by  " & gReFirstFld & " "
                        ElseIf OutlierType = "NonOutlier" Then
                            Qry = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & gReMinVal & ")  As No_Of_Times,round(" & gReFirstFld & "-" & gReMinVal & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from [" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & "<" & gReMinVal & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " Group by  " & gReFirstFld & " "
                        End If
                    End If
                Case "STDEV"
                    If gReMinVal1 = "Details" Then
                        If OutlierType = "Outlier" Then
                            Qry = "select " & selflds & ",round(" & gReFirstFld & "/" & gRePeriodType & ")  As No_Of_Times,round(" & gReFirstFld & "-" & gRePeriodType & "*" & gReMaxVal & ") as Difference from [" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & gRePeriodType & Replace(LCase(gReActualcond), "where", " and ", 1, 1)

                        ElseIf OutlierType = "NonOutlier" Then
                            Qry = "select " & selflds & ",round(" & gReFirstFld & "/" & gRePeriodType & ")  As No_Of_Times,round(" & gReFirstFld & "-" & gRePeriodType & "*" & gReMaxVal & ") as Difference from [" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & "<" & gRePeriodType & Replace(LCase(gReActualcond), "where", " and ", 1, 1)
                        End If

                    ElseIf gReMinVal1 = "Summary" Then
                        If OutlierType = "Outlier" Then
                            Qry = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & gRePeriodType & ")  As No_Of_Times,round(" & gReFirstFld & "-" & gRePeriodType & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from [" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & ">" & gRePeriodType & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "  Group by  " & gReFirstFld & " "
                        ElseIf OutlierType = "NonOutlier" Then
                            Qry = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & gRePeriodType & ")  As No_Of_Times,round(" & gReFirstFld & "-" & gRePeriodType & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from [" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & "<" & gRePeriodType & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "  Group by  " & gReFirstFld & " "
                        End If
                    End If
            End Select
        Else
            If gReIncrVal = "Times" Then
                ResultFormName = "Outliers : Average Based On : " & gReSecFld & ""
            ElseIf gReIncrVal = "STDEV" Then
                ResultFormName = "Outliers : Standard Deviations on " & gReSecFld & ""
            End If

            STartProgressBar()
            Dim cmd As OleDb.OleDbCommand = Nothing
            Dim adpt As OleDb.OleDbDataAdapter = Nothing
            Dim ds As System.Data.DataSet = Nothing
            Dim str2 As String = Nothing
            Dim oledbConn As OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                oledbConn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else : oledbConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
            End If

            oledbConn.Open()
            Dim grpOp As String = If(OutlierType = "NonOutlier", "<", ">")
            For d1 As Integer = 0 To GetGrpVal.Count - 1
                If gReMinVal1 = "Details" Then
                    If gReIncrVal = "Times" Then
                        If GetGrpVal.Item(d1) = "Blanks" Then
                            str2 = "select " & selflds & ",round(" & gReFirstFld & "/" & GetGrpValAvg.Item(d1) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg.Item(d1) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & grpOp & GetGrpValAvg.Item(d1) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
                        Else
                            str2 = "select " & selflds & ",round(" & gReFirstFld & "/" & GetGrpValAvg.Item(d1) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg.Item(d1) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & grpOp & GetGrpValAvg.Item(d1) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal.Item(d1).ToString, "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
                        End If
                    ElseIf gReIncrVal = "STDEV" Then
                        If GetGrpVal.Item(d1) = "Blanks" Then
                            str2 = "select " & selflds & ",round(" & gReFirstFld & "/" & GetGrpValStdevp.Item(d1) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp.Item(d1) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & grpOp & GetGrpValStdevp.Item(d1) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & ""
                        Else
                            str2 = "select " & selflds & ",round(" & gReFirstFld & "/" & GetGrpValStdevp.Item(d1) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp.Item(d1) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & grpOp & GetGrpValStdevp.Item(d1) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal.Item(d1).ToString, "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & ""
                        End If
                    End If
                ElseIf gReMinVal1 = "Summary" Then
                    If gReIncrVal = "Times" Then
                        If GetGrpVal.Item(d1) = "Blanks" Then
                            str2 = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg.Item(d1) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg.Item(d1) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & grpOp & GetGrpValAvg.Item(d1) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "    Group by  " & gReFirstFld & " "
                        Else
                            str2 = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg.Item(d1) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg.Item(d1) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & grpOp & GetGrpValAvg.Item(d1) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal.Item(d1).ToString, "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "    Group by  " & gReFirstFld & " "
                        End If
                    ElseIf gReIncrVal = "STDEV" Then
                        If GetGrpVal.Item(d1) = "Blanks" Then
                            str2 = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp.Item(d1) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp.Item(d1) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & grpOp & GetGrpValStdevp.Item(d1) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "   Group by  " & gReFirstFld & " "
                        Else
                            str2 = "select " & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp.Item(d1) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp.Item(d1) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/" & gReMaxVal & grpOp & GetGrpValStdevp.Item(d1) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal.Item(d1).ToString, "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "  Group by  " & gReFirstFld & " "
                        End If
                    End If
                End If

                Try
                    Dim DtTest As New System.Data.DataSet
                    cmd = New OleDb.OleDbCommand(str2, oledbConn)
                    cmd.CommandType = CommandType.Text
                    cmd.CommandTimeout = 300
                    AssignParameters(cmd, Nothing)
                    adpt = New OleDb.OleDbDataAdapter(cmd)
                    adpt.Fill(DtTest)
                    cmd.Cancel()
                    If IsNothing(ds) = True Then
                        ds = DtTest
                    Else
                        ds.Merge(DtTest)
                    End If
                Catch ex As Exception
                    EndProgressBar()
                Finally
                    If cmd IsNot Nothing Then cmd.Dispose()
                    If adpt IsNot Nothing Then adpt.Dispose()
                End Try
            Next
            oledbConn.Dispose()
            cDs = ds
        End If
        DrilFileName = tabname
        Return (Qry)
    End Function

End Class
