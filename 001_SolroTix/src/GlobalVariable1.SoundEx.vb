Option Compare Text

Imports System.Data.OleDb


Partial Public Class GlobalVariable1


#Region "Dashboard Funtions"
    Public Shared Function SoundEx() As String
        Dim SQLQuery As String = Nothing


        Try
            If gRePeriodType = "Default_Appr_Str" Then
                SQLQuery = "Select * from [" & tabname & "]"
            ElseIf gRePeriodType = "Default_Appr_Dup_Det" Then
                SQLQuery = "Select * FROM  [" & tabname & "] as a where " & gReSecFld & " in (Select [" & gReSecFld & "] FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By [" & gReFirstFld & "] HAVING Count(*)>1  " & gReMaxVal & ") ORDER BY " & gReFirstFld

            ElseIf gRePeriodType = "Default_Appr_Dup_Sum" Then

                Dim ConStr As String
                If gREeCAATDemo = True Then
                    ConStr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

                Else
                    ConStr = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                End If
                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To ListOfFlds.Count - 1
                        fieldname = fieldname & ListOfFlds.Item(i).ToString & ","
                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try
                Dim MyConnection As OleDbConnection
                Dim MyCmd As OleDbCommand
                Dim MyReader As OleDbDataReader
                Dim SQLCount As String


                Dim Count1 As Integer
                MyConnection = New OleDbConnection
                'Change the connectionstring here.
                MyConnection.ConnectionString = ConStr
                Try
                    MyConnection.Open()
                    SQLCount = " SELECT COUNT(*) FROM [" + tabname + "] "
                    MyCmd = New OleDbCommand(SQLCount, MyConnection)
                    MyReader = MyCmd.ExecuteReader

                    While MyReader.Read()
                        Count1 = CInt(MyReader.Item(0))
                    End While
                    MyReader.Close()
                    MyCmd.Cancel()
                Finally
                    MyConnection.Close()
                End Try
                SQLQuery = "SELECT Top " & Count1 & " " & gReFirstFld & ", Count(isnull(" & gReSecFld & ")) AS NumberOfDups FROM  [" & tabname & "] " & gReActualcond & " GROUP BY [" & gReFirstFld & "] HAVING (" & gReMaxVal & ") order by  [" & gReSecFld & "] Asc"

            ElseIf gRePeriodType = "Default_Exact_Str" Then
                SQLQuery = "Select * from [" & tabname & "] Where [" & gReSecFld & "] = """ & EscapeLiteral(TextVal, """"c) & """"

            ElseIf gRePeriodType = "Default_Exact_Dup_Det" Then
                SQLQuery = "Select * FROM  [" & tabname & "] as a where " & gReSecFld & " in (Select " & gReSecFld & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)>1  " & gReMaxVal & ") and " & Replace(gReActualcond, "where", "", 1, 1, CompareMethod.Text) & "   ORDER BY " & gReFirstFld

            ElseIf gRePeriodType = "Default_Exact_Dup_Sum" Then

                Dim ConStr As String
                If gREeCAATDemo = True Then
                    ConStr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

                Else
                    ConStr = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                End If
                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To ListOfFlds.Count - 1
                        fieldname = fieldname & ListOfFlds.Item(i).ToString & ","
                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try
                Dim MyConnection As OleDbConnection
                Dim MyCmd As OleDbCommand
                Dim MyReader As OleDbDataReader
                Dim SQLCount As String


                Dim Count1 As Integer
                MyConnection = New OleDbConnection
                'Change the connectionstring here.
                MyConnection.ConnectionString = ConStr
                Try
                    MyConnection.Open()
                    SQLCount = " SELECT COUNT(*) FROM [" + tabname + "] "
                    MyCmd = New OleDbCommand(SQLCount, MyConnection)
                    MyReader = MyCmd.ExecuteReader

                    While MyReader.Read()
                        Count1 = CInt(MyReader.Item(0))
                    End While
                    MyReader.Close()
                    MyCmd.Cancel()
                Finally
                    MyConnection.Close()
                End Try
                SQLQuery = "SELECT Top " & Count1 & " " & gReFirstFld & ", Count(isnull(" & gReSecFld & ")) AS NumberOfDups  FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (" & gReMaxVal & ") order by  " & gReSecFld & " " & gReMinVal

            ElseIf gRePeriodType = "User_Appr_Str" Then

                SQLQuery = "Select * from [" & tabname & "] Where [" & gReSecFld & "] = """ & EscapeLiteral(TextVal, """"c) & """"

            ElseIf gRePeriodType = "User_Appr_Dup_Det" Then
                SQLQuery = "Select * FROM  [" & tabname & "] as a where " & gReSecFld & " in (Select [" & gReSecFld & "] FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By [" & gReFirstFld & "] HAVING Count(*)>1  " & gReMaxVal & ") ORDER BY " & gReFirstFld

            ElseIf gRePeriodType = "User_Appr_Dup_Sum" Then

                Dim ConStr As String
                If gREeCAATDemo = True Then
                    ConStr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

                Else
                    ConStr = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                End If
                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To ListOfFlds.Count - 1
                        fieldname = fieldname & ListOfFlds.Item(i).ToString & ","
                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try
                Dim MyConnection As OleDbConnection
                Dim MyCmd As OleDbCommand
                Dim MyReader As OleDbDataReader
                Dim SQLCount As String


                Dim Count1 As Integer
                MyConnection = New OleDbConnection
                'Change the connectionstring here.
                MyConnection.ConnectionString = ConStr
                Try
                    MyConnection.Open()
                    SQLCount = " SELECT COUNT(*) FROM [" + tabname + "] "
                    MyCmd = New OleDbCommand(SQLCount, MyConnection)
                    MyReader = MyCmd.ExecuteReader

                    While MyReader.Read()
                        Count1 = CInt(MyReader.Item(0))
                    End While
                    MyReader.Close()
                    MyCmd.Cancel()
                Finally
                    MyConnection.Close()
                End Try
                SQLQuery = "SELECT Top " & Count1 & " " & gReFirstFld & ", Count(isnull(" & gReSecFld & ")) AS NumberOfDups  FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (" & gReMaxVal & ") order by  " & gReSecFld & " " & gReMinVal

            ElseIf gRePeriodType = "User_Exact_Str" Then

                SQLQuery = "Select * from [" & tabname & "] Where [" & gReSecFld & "] = """ & EscapeLiteral(TextVal, """"c) & """"

            ElseIf gRePeriodType = "User_Exact_Dup_Det" Then
                SQLQuery = "Select * FROM  [" & tabname & "] as a where " & gReSecFld & " in (Select " & gReSecFld & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)>1  " & gReMaxVal & ") and " & Replace(gReActualcond, "where", "", 1, 1, CompareMethod.Text) & "   ORDER BY " & gReFirstFld

            ElseIf gRePeriodType = "User_Exact_Dup_Sum" Then

                Dim ConStr As String
                If gREeCAATDemo = True Then
                    ConStr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

                Else
                    ConStr = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                End If
                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To ListOfFlds.Count - 1
                        fieldname = fieldname & ListOfFlds.Item(i).ToString & ","
                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try
                Dim MyConnection As OleDbConnection
                Dim MyCmd As OleDbCommand
                Dim MyReader As OleDbDataReader
                Dim SQLCount As String


                Dim Count1 As Integer
                MyConnection = New OleDbConnection
                'Change the connectionstring here.
                MyConnection.ConnectionString = ConStr
                Try
                    MyConnection.Open()
                    SQLCount = " SELECT COUNT(*) FROM [" + tabname + "] "
                    MyCmd = New OleDbCommand(SQLCount, MyConnection)
                    MyReader = MyCmd.ExecuteReader

                    While MyReader.Read()
                        Count1 = CInt(MyReader.Item(0))
                    End While
                    MyReader.Close()
                    MyCmd.Cancel()
                Finally
                    MyConnection.Close()
                End Try
                SQLQuery = "SELECT Top " & Count1 & " " & gReFirstFld & ", Count(isnull(" & gReSecFld & ")) AS NumberOfDups  FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (" & gReMaxVal & ") order by  " & gReSecFld & " " & gReMinVal

            ElseIf gRePeriodType = "Default_Appr_Cellwise" Then


                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        fieldname = fieldname & "[" & gCFOrderFields.Item(i).ToString & "],"


                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try


                SQLQuery = "Select " & fieldname & " from [" & tabname & "] Where [" & gReFirstFld & "] = [" & gReSecFld & "]"

            ElseIf gRePeriodType = "Default_Appr_Colwise" Then


                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        fieldname = fieldname & "[" & gCFOrderFields.Item(i).ToString & "],"


                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try

                Dim CellValues As String = Nothing
                Try
                    For i As Integer = 0 To CellVal.Count - 1
                        CellValues = CellValues & "'" & EscapeLiteral(CellVal.Item(i).ToString, "'"c) & "',"


                    Next
                    CellValues = CellValues.TrimEnd(","c)
                Catch ex As Exception
                End Try


                SQLQuery = "Select " & fieldname & " from [" & tabname & "] Where  [" & gReSecFld & "] IN (" & CellValues & ") Order By [" & gReFirstFld & "] Asc"

            ElseIf gRePeriodType = "Default_Exact_Cellwise" Then


                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        fieldname = fieldname & "[" & gCFOrderFields.Item(i).ToString & "],"


                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try


                SQLQuery = "Select " & fieldname & " from [" & tabname & "] Where [" & gReFirstFld & "] = '" & EscapeLiteral(gReMaxVal, "'"c) & "' AND [" & gReSecFld & "] = '" & EscapeLiteral(gReMaxVal, "'"c) & "'"

            ElseIf gRePeriodType = "Default_Exact_Colwise" Then


                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        fieldname = fieldname & "[" & gCFOrderFields.Item(i).ToString & "],"


                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try


                SQLQuery = "Select " & fieldname & " from [" & tabname & "] Where [" & gReFirstFld & "] LIKE '" & EscapeLiteral(gReMinVal, "'"c) & "' OR [" & gReSecFld & "] LIKE '" & EscapeLiteral(gReMinVal, "'"c) & "'"

            ElseIf gRePeriodType = "User_Appr_Cellwise" Then


                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        fieldname = fieldname & "[" & gCFOrderFields.Item(i).ToString & "],"


                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try


                SQLQuery = "Select " & fieldname & " from [" & tabname & "] Where [" & gReFirstFld & "] = '" & EscapeLiteral(gReMinVal, "'"c) & "' AND [" & gReSecFld & "] = '" & EscapeLiteral(gReMinVal, "'"c) & "'"

            ElseIf gRePeriodType = "User_Appr_Colwise" Then


                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        fieldname = fieldname & "[" & gCFOrderFields.Item(i).ToString & "],"


                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try


                SQLQuery = "Select " & fieldname & " from [" & tabname & "] Where [" & gReFirstFld & "] = '" & EscapeLiteral(gReMinVal, "'"c) & "' OR [" & gReSecFld & "] = '" & EscapeLiteral(gReMinVal, "'"c) & "'"

            ElseIf gRePeriodType = "User_Exact_Cellwise" Then


                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        fieldname = fieldname & "[" & gCFOrderFields.Item(i).ToString & "],"


                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try


                SQLQuery = "Select " & fieldname & " from [" & tabname & "] Where [" & gReFirstFld & "] = '" & EscapeLiteral(gReMaxVal, "'"c) & "' AND [" & gReSecFld & "] = '" & EscapeLiteral(gReMaxVal, "'"c) & "'"

            ElseIf gRePeriodType = "User_Exact_Colwise" Then


                Dim fieldname As String = Nothing
                Try
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        fieldname = fieldname & "[" & gCFOrderFields.Item(i).ToString & "],"


                    Next
                    fieldname = fieldname.TrimEnd(","c)
                Catch ex As Exception
                End Try


                SQLQuery = "Select " & fieldname & " from [" & tabname & "] Where [" & gReFirstFld & "] = '" & EscapeLiteral(gReMaxVal, "'"c) & "' OR [" & gReSecFld & "] = '" & EscapeLiteral(gReMaxVal, "'"c) & "'"

            End If



            DrilFileName = tabname
        Catch ex As Exception
        End Try
        Return SQLQuery
    End Function
    Public Shared Function LuhnAlgorithm() As String
        Dim SQLQuery As String = Nothing
        Dim fieldname As String = Nothing
        Try
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                fieldname = fieldname & "[" & gRESelFld_ToDis.Item(i).ToString & "],"


            Next
            fieldname = fieldname.TrimEnd(","c)
        Catch ex As Exception
        End Try
        Try


            If gRePeriodType = "Show Valid Pattern" Then
                SQLQuery = "select " & fieldname & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid Pattern"""
            ElseIf gRePeriodType = "Show Invalid Pattern" Then
                SQLQuery = "Select " & fieldname & ",[" & gReSecFld & "] from [" & tabname & "] where  [" & gReSecFld & "]=""Invalid Pattern"""
            ElseIf gRePeriodType = "Show Both Pattern" Then
                SQLQuery = "Select " & fieldname & ",[" & gReSecFld & "] from [" & tabname & "]"
            End If

            DrilFileName = tabname
        Catch ex As Exception
        End Try
        Return SQLQuery

    End Function

    Private Shared Function EscapeLiteral(value As String, quote As Char) As String
        If value Is Nothing Then
            Return Nothing
        End If
        Return value.Replace(quote.ToString(), quote.ToString() & quote.ToString())
    End Function

#End Region


End Class
