Option Compare Text

Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports WINCER_PF.EncryptDecrypt
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Drawing.Imaging
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Partial Public Class GlobalVariable1

    'to generate query for classify analysis any available template 
    Public Shared Function Classify_Org() As String
        Dim connection As OleDbConnection = New OleDbConnection()
        Try
            If gREeCAATDemo = True Then
                connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                Dim Exceldatasource As String = s
                connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & Exceldatasource & ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If

            connection.Open()
            Dim command As OleDbCommand
            Dim sql As String = Nothing
            Dim reader As OleDbDataReader
            Dim SumofSelectedfld As String = ""
            Dim AccumofSelectedfld As ArrayList = New ArrayList

            Dim SumstrSelectedfld As String = ""
            Dim strSelectedfld As String = ""
            Try
                Dim arrstrSelectedfld() As String = gReSecFld.Split(",")
                For i As Integer = 0 To arrstrSelectedfld.Count - 1
                    SumstrSelectedfld = SumstrSelectedfld & "sum([" & arrstrSelectedfld.ElementAt(i) & "]),"
                    strSelectedfld = strSelectedfld & "," & arrstrSelectedfld.ElementAt(i) & ""
                Next
                SumstrSelectedfld = SumstrSelectedfld.TrimEnd(",")
                strSelectedfld = strSelectedfld.TrimEnd(",")
                If Display_Condition = "Default" Then
                    sql = "Select " & AddSQLQuotes(SumstrSelectedfld) & "" & " from [" & tabname & "] " & gReActualcond
                ElseIf Display_Condition = "ResultForm" Then
                    sql = "Select " & AddSQLQuotes(SumstrSelectedfld) & "" & " from [" & tabname & "]"
                End If
                command = New OleDbCommand(sql, connection)
                reader = command.ExecuteReader()
                Dim Isnullfoun As [String] = reader.Read().ToString()
                Dim count As Integer = reader.FieldCount
                For i As Integer = 1 To count
                    Dim valueof As Decimal = If(IsDBNull(reader(i - 1)), 0D, CDec(reader(i - 1)))

                    AccumofSelectedfld.Add(IIf(valueof = 0, "1", valueof.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                Next

                reader.Close()
                If OnlyCharacter = "No" Then
                    If (GetAvgMaxMin = "Yes") Then
                        For i As Integer = 0 To arrstrSelectedfld.Count - 1
                            Try
                                SumofSelectedfld = SumofSelectedfld & "" & "sum([" & arrstrSelectedfld.ElementAt(i) & "])" & " as [SumOf" & arrstrSelectedfld.ElementAt(i) & "] ,sum([" & arrstrSelectedfld.ElementAt(i) & "])*100.00000/" & AccumofSelectedfld(i) & " as [PercentageOf" & arrstrSelectedfld.ElementAt(i) & "],Avg([" & arrstrSelectedfld.ElementAt(i) & "]) as [AvgOf" & arrstrSelectedfld.ElementAt(i) & "],Min([" & arrstrSelectedfld.ElementAt(i) & "]) as [MinOf" & arrstrSelectedfld.ElementAt(i) & "],Max([" & arrstrSelectedfld.ElementAt(i) & "]) as [MaxOf" & arrstrSelectedfld.ElementAt(i) & "],"

                            Catch ex As System.Exception
                                Console.WriteLine(ex.Message)
                            End Try
                        Next
                        SumofSelectedfld = SumofSelectedfld.TrimEnd(",")
                    ElseIf (GetAvgMaxMin = "No") Then
                        For i As Integer = 0 To arrstrSelectedfld.Count - 1
                            Try
                                If CountAndPercentage = "True" Then
                                    SumofSelectedfld = SumofSelectedfld & "" & "sum([" & arrstrSelectedfld.ElementAt(i) & "])" & " as [SumOf" & arrstrSelectedfld.ElementAt(i) & "] ,sum([" & arrstrSelectedfld.ElementAt(i) & "])*100.00000/" & AccumofSelectedfld(i) & " as [PercentageOf" & arrstrSelectedfld.ElementAt(i) & "],"
                                Else
                                    SumofSelectedfld = SumofSelectedfld & "" & "sum([" & arrstrSelectedfld.ElementAt(i) & "])" & " as [SumOf" & arrstrSelectedfld.ElementAt(i) & "] ,"
                                End If
                            Catch ex As System.Exception
                                Console.WriteLine(ex.Message)
                            End Try
                        Next
                        SumofSelectedfld = SumofSelectedfld.TrimEnd(",")
                    Else
                        For i As Integer = 0 To arrstrSelectedfld.Count - 1
                            Try
                                SumofSelectedfld = SumofSelectedfld & "" & "sum([" & arrstrSelectedfld.ElementAt(i) & "])" & " as [SumOf" & arrstrSelectedfld.ElementAt(i) & "] ,sum([" & arrstrSelectedfld.ElementAt(i) & "])*100.00000/" & AccumofSelectedfld(i) & " as [PercentageOf" & arrstrSelectedfld.ElementAt(i) & "],"
                            Catch ex As System.Exception
                                Console.WriteLine(ex.Message)
                            End Try

                        Next
                        SumofSelectedfld = SumofSelectedfld.TrimEnd(",")
                    End If
                End If
            Catch ex As Exception

            End Try
            Dim Sumofselectedfieldquery As String = Nothing

            If Display_Condition = "Default" Then
                Sumofselectedfieldquery = "Select COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
            ElseIf Display_Condition = "ResultForm" Then
                Sumofselectedfieldquery = "Select COUNT(*) FROM [" & tabname & "]"
            End If
            Dim command1 As OleDbCommand
            command1 = New OleDbCommand(Sumofselectedfieldquery, connection)
            Dim reader1 As OleDbDataReader
            reader1 = command1.ExecuteReader()
            reader1.Read()
            Dim TOTALCOUNT As Long = CLng(reader1(0))
            reader1.Close()
            connection.Close()
            Dim selectedfield As String = gReFirstFld
            selectedfield = selectedfield.TrimStart("[")
            selectedfield = selectedfield.TrimEnd("]")
            selectedfield = selectedfield.TrimStart("'")
            selectedfield = selectedfield.Replace(" ", "")
            Dim TrimDisplayFlds As String = Nothing
            Dim TrimDisplayGrpFlds As String = Nothing
            If DisplayFlds = Nothing Then
                TrimDisplayFlds = ""
            Else
                TrimDisplayFlds = "," & DisplayFlds
            End If

            If DisplayGrpFlds = Nothing Then
                TrimDisplayGrpFlds = ""
            Else
                TrimDisplayGrpFlds = DisplayGrpFlds & ","
            End If

            If Display_Condition = "Default" Then

                If gReGroupBy = Nothing Then
                    If OnlyCharacter = "Yes" Then
                        If Align_Format = "Yes" Then
                            Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                        ElseIf Align_Format = "No" Then
                            Classify_Org = "Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & "  FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                        End If
                    Else
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If SumofSelectedfld = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If SumofSelectedfld = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                End If
                            End If
                        Else
                            If Align_Format = "Yes" Then
                                If SumofSelectedfld = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        Classify_Org = "Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If SumofSelectedfld = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    If OnlyCharacter = "Yes" Then
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        If Align_Format = "Yes" Then
                            Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                        ElseIf Align_Format = "No" Then
                            Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                        End If
                    Else
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                Else
                                    Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                End If
                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                Else
                                    Classify_Org = "Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                End If
                            End If
                        Else
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                Else
                                    Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                End If
                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                Else
                                    Classify_Org = "Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf Display_Condition = "ResultForm" Then
                If gReGroupBy = Nothing Then
                    If OnlyCharacter = "Yes" Then
                        If Align_Format = "Yes" Then
                            Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                        ElseIf Align_Format = "No" Then
                            Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                        End If
                    Else
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If SumofSelectedfld = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    Else
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    Else
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If SumofSelectedfld = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select * From (Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    Else
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    Else
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000    as PercentageOf" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    End If
                                End If
                            End If
                        Else
                            If Align_Format = "Yes" Then
                                If SumofSelectedfld = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "]  group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    Else
                                        Classify_Org = "Select * From (Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & " FROM [" & tabname & "]  group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    Else
                                        Classify_Org = "Select * From (Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If SumofSelectedfld = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    Else
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & " FROM [" & tabname & "]  group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    Else
                                        Classify_Org = "Select * From (Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & TrimDisplayGrpFlds & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    If OnlyCharacter = "Yes" Then
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        If Align_Format = "Yes" Then
                            Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                        ElseIf Align_Format = "No" Then
                            Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                        End If
                    Else
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                Else
                                    Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                End If
                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_Org = "Select * From (Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                Else
                                    Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & selectedfield & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TOTALCOUNT & ".00000  as PercentageOf" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                End If
                            End If
                        Else
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_Org = "Select * From (Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                Else
                                    Classify_Org = "Select * From (Select " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc) As Table1 " & gReActualcond & ""
                                End If
                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_Org = "Select * From (Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                Else
                                    Classify_Org = "Select * From (Select  " & gReFirstFld & " as ClassifyOn_" & selectedfield & "," & SumofSelectedfld & "," & gReGroupByQry & " " & TrimDisplayFlds & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & TrimDisplayGrpFlds & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc) As Table1 " & gReActualcond & ""
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        Finally
            connection.Close()
        End Try
        DrilFileName = tabname
        GFName = "Classify"
    End Function


End Class
