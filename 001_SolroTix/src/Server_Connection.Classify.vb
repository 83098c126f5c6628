Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Public Class Server_Connection

    Public Shared Function Classify() As String

        Dim ReconFlds, Parameter As String
        ReconFlds = Svr_ConnectionString
        '-------------------------------------------
        Dim cnrcn As New SqlConnection
        cnrcn.ConnectionString = ReconFlds
        cnrcn.Open()

        Dim MySql1 As String
        Dim Mycomm123 As SqlCommand
        Dim MyRead123 As SqlDataReader

        Dim Flag As String = ""
        Dim arlst As New ArrayList
        Dim arval As String = ""
        Dim arFld As String = ""

        Try

            Dim gReSecFld() As String = GlobalVariable1.gReSecFld.Split(",")

            For i As Integer = 0 To gReSecFld.Count - 1

                arval = arval & "cast(sum(" & gReSecFld(i) & ") as float),"
                arFld = arFld & "," & gReSecFld(i) & ""
            Next

            arval = arval.TrimEnd(",")
            arFld = arFld.TrimEnd(",")
            MySql1 = "select " & AddSQLQuotes(arval) & " from [" & Svr_gReTblNo & "] " & gReActualcond & ""

            Mycomm123 = New System.Data.SqlClient.SqlCommand(MySql1, cnrcn)
            MyRead123 = Mycomm123.ExecuteReader()
            Dim MydataTab123 As String = MyRead123.Read().ToString
            Dim Tot1 As Integer = MyRead123.FieldCount

            For i As Integer = 1 To Tot1

                arlst.Add(IIf(IsDBNull(MyRead123(i - 1)) OrElse MyRead123(i - 1).ToString = 0, 1, MyRead123(i - 1).ToString))
            Next
            MyRead123.Close()

            For i As Integer = 0 To gReSecFld.Count - 1

                Flag = Flag & "cast(sum(" & gReSecFld(i) & ") as float) as SumOf" & gReSecFld(i) & " ,cast((cast(sum(" & gReSecFld(i) & ") as float)*100.00000)/" & arlst(i) & "  as decimal(31,5)) as PercentageOf" & gReSecFld(i) & "" & ","

            Next
            Flag = Flag.TrimEnd(",")

        Catch ex As Exception

        End Try
        cnrcn.Close()

        '------------------------------------------------
        'Get total count

        Dim ReconFlds1 As String
        ReconFlds1 = Svr_ConnectionString
        '-------------------------------------------

        Dim cnrcn1 As New SqlConnection
        cnrcn1.ConnectionString = ReconFlds1
        cnrcn1.Open()

        Dim MySql As String
        Dim Mycomm As SqlCommand
        Dim MyRead As SqlDataReader
        Dim AllRowsCount As Long

        Try
            MySql = "select COUNT(*) FROM [" & Svr_gReTblNo & "] " & gReActualcond & ""

            Mycomm = New System.Data.SqlClient.SqlCommand(MySql, cnrcn1)
            MyRead = Mycomm.ExecuteReader()
            MyRead.Read()
            AllRowsCount = MyRead(0)
            MyRead.Close()

        Finally
            cnrcn1.Close()
        End Try
        '------------------------------------------------
        Dim SecFld, ThdFld As String
        SecFld = Nothing
        ThdFld = Nothing

        If DisplayFlds = Nothing Then
            SecFld = ""
        Else
            SecFld = "," & DisplayFlds
        End If
        If DisplayGrpFlds = Nothing Then
            ThdFld = ""
        Else
            ThdFld = DisplayGrpFlds & ","
        End If

        If gReGroupBy = Nothing Then

            If Flag = "" Then
                If ClassifyDiff = Nothing Then
                    Parameter = "Select  " & gReFirstFld & " as [ClassifyOn_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],COUNT(isnull(" & gReFirstFld & ",1)) as [CountOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "],cast(COUNT(isnull(" & gReFirstFld & ",1))*100.00000/" & AllRowsCount & ".00000 as decimal(31,5))   as [PercentageOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "] FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"

                Else
                    Parameter = "Select  " & gReFirstFld & " as [ClassifyOn_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],COUNT(isnull(" & gReFirstFld & ",1)) as [CountOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "],cast(COUNT(isnull(" & gReFirstFld & ",1))*100.00000/" & AllRowsCount & ".00000 as decimal(31,5))   as [PercentageOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "] " & SecFld & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & ThdFld & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"

                End If
            Else
                If ClassifyDiff = Nothing Then
                    Parameter = "Select  " & gReFirstFld & " as [ClassifyOn_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],COUNT(isnull(" & gReFirstFld & ",1)) as [CountOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "],cast(COUNT(isnull(" & gReFirstFld & ",1))*100.00000/" & AllRowsCount & ".00000 as decimal(31,5))   as [PercentageOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "]," & Flag & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Asc"

                Else
                    Parameter = "Select  " & gReFirstFld & " as [ClassifyOn_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],COUNT(isnull(" & gReFirstFld & ",1)) as [CountOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "],cast(COUNT(isnull(" & gReFirstFld & ",1))*100.00000/" & AllRowsCount & ".00000 as decimal(31,5))   as [PercentageOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "]," & Flag & " " & SecFld & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & ThdFld & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"

                End If
            End If

        Else
            '-----remove last comma
            gReGroupBy = gReGroupBy.TrimEnd(",")
            If Flag = "" Then
                If ClassifyDiff = Nothing Then
                    Parameter = "Select  " & gReFirstFld & " as [ClassifyOn_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],COUNT(isnull(" & gReFirstFld & ",1)) as [CountOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "],cast(COUNT(isnull(" & gReFirstFld & ",1))*100.00000/" & AllRowsCount & ".00000 as decimal(31,5))   as [PercentageOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "]," & gReGroupByQry & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & gReFirstFld & "," & gReGroupBy & " order by " & gReFirstFld & " Asc"
                Else
                    Parameter = "Select  " & gReFirstFld & " as [ClassifyOn_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],COUNT(isnull(" & gReFirstFld & ",1)) as [CountOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "],cast(COUNT(isnull(" & gReFirstFld & ",1))*100.00000/" & AllRowsCount & ".00000 as decimal(31,5))   as [PercentageOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "]," & gReGroupByQry & " " & SecFld & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & ThdFld & " " & gReFirstFld & "," & gReGroupBy & " order by " & gReFirstFld & " Asc"

                End If
            Else
                If ClassifyDiff = Nothing Then
                    Parameter = "Select  " & gReFirstFld & " as [ClassifyOn_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],COUNT(isnull(" & gReFirstFld & ",1)) as [CountOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "],cast(COUNT(isnull(" & gReFirstFld & ",1))*100.00000/" & AllRowsCount & ".00000 as decimal(31,5))   as [PercentageOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "]," & Flag & "," & gReGroupByQry & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & gReFirstFld & "," & gReGroupBy & " order by " & gReFirstFld & " Asc"
                Else
                    Parameter = "Select  " & gReFirstFld & " as [ClassifyOn_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],COUNT(isnull(" & gReFirstFld & ",1)) as [CountOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "],cast(COUNT(isnull(" & gReFirstFld & ",1))*100.00000/" & AllRowsCount & ".00000 as decimal(31,5))   as [PercentageOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "]," & Flag & "," & gReGroupByQry & " " & SecFld & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & ThdFld & " " & gReFirstFld & "," & gReGroupBy & " order by " & gReFirstFld & " Asc"

                End If
            End If
        End If

        Classify = Parameter.ToString
    End Function

End Class
