Option Compare Text
Imports System.Data.OleDb
Imports System.Management
Imports WINCER_GRD.Classes

Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports Microsoft.Win32.TaskScheduler

Imports System.Net.WebRequestMethods
Imports System.Runtime.CompilerServices

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Text.RegularExpressions
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Public Class GlobalVariable1

    Public Shared Function Classify_New() As String
        Classify_New = Nothing
        Dim oleDbConnection1 As New OleDbConnection
        Try
            If gREeCAATDemo = True Then

                oleDbConnection1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                oleDbConnection1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            oleDbConnection1.Open()
            Dim selectquery1 As OleDbCommand
            Dim selectstr1 As String = Nothing
            Dim selectreader1 As OleDbDataReader
            Dim getvalue As String = ""
            Dim getsumar As New ArrayList
            Dim getfield As String = ""
            Dim original_FldName As String = ""
            Try

                Dim secondfld() = gReSecFld.Split(",")
                For fcnt As Integer = 0 To secondfld.Count - 1
                    getfield = getfield & "sum([" & secondfld.ElementAt(fcnt) & "])" & ","
                    original_FldName = If(original_FldName & "," & secondfld.ElementAt(fcnt), "")
                Next
                getfield = getfield.TrimEnd(",")
                original_FldName = original_FldName.TrimEnd(",")

                If Display_Condition = "Default" Then
                    selectstr1 = "Select " & AddSQLQuotes(getfield) & " from " & "[" & tabname & "] " & gReActualcond & ""
                ElseIf Display_Condition = "ResultForm" Then
                    selectstr1 = "Select " & AddSQLQuotes(getfield) & " from " & "[" & tabname & "]"
                End If
                selectquery1 = New OleDbCommand(selectstr1, oleDbConnection1)
                selectreader1 = selectquery1.ExecuteReader()
                Dim get_first_val As String = selectreader1.Read().ToString()

                Dim getcountfld As Integer = selectreader1.FieldCount
                For dr_fcnt As Integer = 1 To getcountfld
                    Dim first_fval As Decimal = If(IsDBNull(selectreader1.Item(dr_fcnt - 1)), 0D, CDec(selectreader1.Item(dr_fcnt - 1)))
                    getsumar.Add(first_fval.ToString(System.Globalization.CultureInfo.InvariantCulture))
                Next
                selectreader1.Close()


                If OnlyCharacter = "No" Then
                    If GetAvgMaxMin = "Yes" Then
                        For scnt As Integer = 0 To secondfld.Count - 1
                            Try
                                If OnlyPercentage = "True" Then
                                    If getsumar(scnt) = "0" Or getsumar(scnt) = 0 Then
                                        getvalue = getvalue & "sum([" & secondfld.ElementAt(scnt) & "])" & " as " & "[SumOf" & secondfld.ElementAt(scnt) & "]" & " , " & "''" & " " & "as" & " " & "[PercentageOf" & secondfld.ElementAt(scnt) & "],"
                                        getvalue = getvalue & "Avg(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[AvgOf" & secondfld.ElementAt(scnt) & "]" & ","
                                        getvalue = getvalue & "Min(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[MinOf" & secondfld.ElementAt(scnt) & "]" & ","
                                        getvalue = getvalue & "Max(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[MaxOf" & secondfld.ElementAt(scnt) & "]" & ","
                                    Else
                                        getvalue = getvalue & "sum([" & secondfld.ElementAt(scnt) & "])" & " as " & "[SumOf" & secondfld.ElementAt(scnt) & "]" & " ," & "sum(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & "*" & "100.00000/" & getsumar(scnt) & " as " & "[PercentageOf" & secondfld.ElementAt(scnt) & "]" & ","
                                        getvalue = getvalue & "Avg(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[AvgOf" & secondfld.ElementAt(scnt) & "]" & ","
                                        getvalue = getvalue & "Min(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[MinOf" & secondfld.ElementAt(scnt) & "]" & ","
                                        getvalue = getvalue & "Max(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[MaxOf" & secondfld.ElementAt(scnt) & "]" & ","
                                    End If
                                Else
                                    getvalue = getvalue & "sum([" & secondfld.ElementAt(scnt) & "])" & " as " & "[SumOf" & secondfld.ElementAt(scnt) & "]" & " ,"
                                    getvalue = getvalue & "Avg(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[AvgOf" & secondfld.ElementAt(scnt) & "]" & ","
                                    getvalue = getvalue & "Min(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[MinOf" & secondfld.ElementAt(scnt) & "]" & ","
                                    getvalue = getvalue & "Max(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[MaxOf" & secondfld.ElementAt(scnt) & "]" & ","
                                End If
                            Catch ex As Exception
                                Console.WriteLine(ex.Message)
                            End Try
                        Next
                        getvalue = getvalue.TrimEnd(",")
                    ElseIf GetAvgMaxMin = "No" Then
                        For scnt As Integer = 0 To secondfld.Count - 1
                            Try
                                If CountAndPercentage = "True" Then
                                    getvalue = getvalue & "sum(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[SumOf" & secondfld.ElementAt(scnt) & "]" & " ,"
                                Else
                                    getvalue = getvalue & "sum(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & " as " & "[SumOf" & secondfld.ElementAt(scnt) & "]" & " ,"
                                End If
                                If OnlyPercentage = "True" Then
                                    If getsumar(scnt) = "0" Or getsumar(scnt) = 0 Then
                                        getvalue = getvalue & "''" & " " & "as" & " " & "[PercentageOf" & secondfld.ElementAt(scnt) & "],"

                                    Else
                                        getvalue = getvalue & "sum(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & "*" & "100.00000/" & getsumar(scnt) & " as " & "[PercentageOf" & secondfld.ElementAt(scnt) & "]" & ","
                                    End If
                                End If

                            Catch ex As Exception
                                Console.WriteLine(ex.Message)
                            End Try
                        Next
                        getvalue = getvalue.TrimEnd(",")
                    Else
                        For scnt As Integer = 0 To secondfld.Count - 1
                            Try
                                If OnlyPercentage = "True" Then
                                    If getsumar(scnt) = "0" Or getsumar(scnt) = 0 Then
                                        getvalue = getvalue & "sum([" & secondfld.ElementAt(scnt) & "])" & " as " & "[SumOf" & secondfld.ElementAt(scnt) & "]" & " ," & "''" & " " & "as" & " " & "[PercentageOf" & secondfld.ElementAt(scnt) & "],"
                                    Else
                                        getvalue = getvalue & "sum([" & secondfld.ElementAt(scnt) & "])" & " as " & "[SumOf" & secondfld.ElementAt(scnt) & "]" & " ," & "sum(" & "[" & secondfld.ElementAt(scnt) & "]" & ")" & "*" & "100.00000/" & getsumar(scnt) & " as " & "[PercentageOf" & secondfld.ElementAt(scnt) & "]" & ","
                                    End If
                                Else
                                    getvalue = getvalue & "sum([" & secondfld.ElementAt(scnt) & "])" & " as " & "[SumOf" & secondfld.ElementAt(scnt) & "]" & " ,"
                                End If
                            Catch ex As Exception
                                Console.WriteLine(ex.Message)
                            End Try
                        Next
                        getvalue = getvalue.TrimEnd(",")
                    End If
                End If
            Catch ex As Exception

            End Try


            Dim selectstr2 As String = Nothing
            If Display_Condition = "Default" Then
                selectstr2 = If("Select COUNT(*)" & " " & "FROM " & "[" & tabname & "]" & " " + gReActualcond, "")

            ElseIf Display_Condition = "ResultForm" Then
                selectstr2 = "Select COUNT(*)" & " " & "FROM " & "[" & tabname & "]"
            End If
            Dim selectquery2 As New OleDbCommand(selectstr2, oleDbConnection1)
            Dim selectreader2 As OleDbDataReader
            Dim r_cnt As Int64
            selectreader2 = selectquery2.ExecuteReader()
            selectreader2.Read()
            r_cnt = selectreader2(0)
            selectreader2.Close()

            oleDbConnection1.Close()
            Dim impfld As String = gReFirstFld
            impfld = impfld.TrimStart("[")
            impfld = impfld.TrimEnd("]")
            impfld = impfld.TrimStart("'")
            impfld = impfld.Replace(" ", "")
            Dim displa_fields As String = Nothing
            Dim darpan_withgrp As String = Nothing
            If DisplayFlds = Nothing Then
                displa_fields = ""
            Else
                displa_fields = "," & DisplayFlds
            End If
            If DisplayGrpFlds = Nothing Then
                darpan_withgrp = ""
            Else
                darpan_withgrp = DisplayGrpFlds & ","
            End If

            If Display_Condition = "Default" Then
                If gReGroupBy = Nothing Then
                    If OnlyCharacter = "Yes" Then
                        If Align_Format = "Yes" Then
                            Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                        ElseIf Align_Format = "No" Then
                            Classify_New = "Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & "  FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                        End If
                    Else
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If getvalue = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & "," & getvalue & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & "," & getvalue & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If getvalue = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = "Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & "," & getvalue & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & "," & getvalue & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                End If

                            End If
                        Else
                            If Align_Format = "Yes" Then
                                If getvalue = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    Else
                                        Classify_New = "Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If getvalue = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = "Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                    Else
                                        Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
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
                            Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                        ElseIf Align_Format = "No" Then
                            Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                        End If

                    Else
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                Else
                                    Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                End If
                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                Else
                                    Classify_New = "Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                End If

                            End If
                        Else
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                Else
                                    Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc"
                                End If

                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                Else
                                    Classify_New = "Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + gReActualcond + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                                End If

                            End If
                        End If
                    End If
                End If
            ElseIf Display_Condition = "ResultForm" Then
                If gReGroupBy = Nothing Then
                    If OnlyCharacter = "Yes" Then
                        If Align_Format = "Yes" Then
                            Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                        ElseIf Align_Format = "No" Then
                            Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                        End If
                    Else
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If getvalue = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                    Else
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & "," & getvalue & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                    Else
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & "," & getvalue & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If getvalue = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = If("Select * From" & " " & "(Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                    Else
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & "," & getvalue & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                    Else
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "    as" & " " & "PercentageOf" & impfld & "," & getvalue & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                    End If
                                End If

                            End If
                        Else
                            If Align_Format = "Yes" Then
                                If getvalue = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                    Else
                                        Classify_New = If("Select * From" & " " & "(Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                    Else
                                        Classify_New = If("Select * From" & " " & "(Select " & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                    End If
                                End If
                            ElseIf Align_Format = "No" Then
                                If getvalue = "" Then
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                    Else
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                    End If
                                Else
                                    If ClassifyDiff = Nothing Then
                                        Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & " " & displa_fields & " FROM " & "[" & tabname & "]" & " " + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                    Else
                                        Classify_New = If("Select * From" & " " & "(Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + " group by " & darpan_withgrp & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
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
                            Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                        ElseIf Align_Format = "No" Then
                            Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                        End If

                    Else
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                        gReGroupBy = gReGroupBy & ","
                        If CountAndPercentage = "True" Then
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                Else
                                    Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                End If

                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_New = If("Select * From" & " " & "(Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                Else
                                    Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & " as " & "CountOf" & impfld & "," & "COUNT" & "(" & "isnull(" & gReFirstFld & ")" & ")" & "*100.00000" & "/" & r_cnt & ".00000" & "  as" & " " & "PercentageOf" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " " + " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                End If
                            End If
                        Else
                            If Align_Format = "Yes" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_New = If("Select * From" & " " & "(Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                Else
                                    Classify_New = If("Select * From" & " " & "(Select" & " " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Asc)" & " As Table1 " + gReActualcond, "")
                                End If

                            ElseIf Align_Format = "No" Then
                                If ClassifyDiff = Nothing Then
                                    Classify_New = If("Select * From" & " " & "(Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                Else
                                    Classify_New = If("Select * From" & " " & "(Select" & "  " & gReFirstFld & " as " & "ClassifyOn_" & impfld & "," & getvalue & "," & gReGroupByQry & " " & displa_fields & "," & ClassifyDiff & " FROM " & "[" & tabname & "]" & " group by " & darpan_withgrp & " " & gReGroupBy & " " & gReFirstFld & " order by " & gReFirstFld & " Desc)" & " As Table1 " + gReActualcond, "")
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            oleDbConnection1.Close()
            Throw
        End Try
        DrilFileName = tabname
        GFName = "Classify"
    End Function

End Class
