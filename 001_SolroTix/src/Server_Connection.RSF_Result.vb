Option Compare Text

Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Threading.Thread

Partial Public Class Server_Connection


    Public Shared Sub RSF_Result()

        If gReGroupBy = Nothing Then
            Dim Com1 As SqlCommand = Nothing
            Dim DR1 As SqlDataReader
            Dim conn As New SqlConnection(Svr_ConnectionString)
            conn.Open()
            Try
                'Add a Column to the DataTable
                cDs.Tables(0).Columns.Add("2ndMax_" & gReSecFld & "", GetType(Decimal))
                cDs.Tables(0).Columns.Add("Relative Variance", GetType(Decimal))
                cDs.Tables(0).Columns.Add("Relative Size Factor", GetType(Decimal))

                If gCFStr.Contains(gReFirstFld) Then

                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1 'for each row in the List
                        Dim gReSorSt As String = Nothing
                        If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                            gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & Svr_gReTblNo & "]" & " where [" & gReSecFld & "]<@Val and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                        Else
                            gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & Svr_gReTblNo & "]" & " where [" & gReSecFld & "]<@Val and [" & gReFirstFld & "] =@Key group by [" & gReFirstFld & "]"

                        End If


                        Try
                            Com1 = New SqlCommand(gReSorSt, conn)
                            Com1.Parameters.AddWithValue("@Val", cDs.Tables(0).Rows(i)(2))
                            Com1.Parameters.AddWithValue("@Key", cDs.Tables(0).Rows(i)(0))
                            DR1 = Com1.ExecuteReader()
                            While DR1.Read
                                cDs.Tables(0).Rows(i).Item(3) = DR1.Item(1)
                            End While
                            DR1.Close()
                            Com1.Cancel()
                        Catch ex As Exception

                        End Try

                    Next
                ElseIf gCFNum.Contains(gReFirstFld) Then

                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1 'for each row in the List
                        Dim gReSorSt As String = Nothing
                        If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                            gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & Svr_gReTblNo & "]" & " where [" & gReSecFld & "]<@Val and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                        Else
                            gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & Svr_gReTblNo & "]" & " where [" & gReSecFld & "]<@Val and [" & gReFirstFld & "] =@Key group by [" & gReFirstFld & "]"

                        End If


                        Try
                            Com1 = New SqlCommand(gReSorSt, conn)
                            Com1.Parameters.AddWithValue("@Val", cDs.Tables(0).Rows(i)(2))
                            Com1.Parameters.AddWithValue("@Key", cDs.Tables(0).Rows(i)(0))
                            DR1 = Com1.ExecuteReader()
                            While DR1.Read
                                cDs.Tables(0).Rows(i).Item(3) = DR1.Item(1)
                            End While
                            DR1.Close()
                            Com1.Cancel()
                        Catch ex As Exception

                        End Try

                    Next
                ElseIf gCFDate.Contains(gReFirstFld) Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1 'for each row in the List
                        Dim gReSorSt As String = Nothing
                        If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                            gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & Svr_gReTblNo & "]" & " where [" & gReSecFld & "]<@Val and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                        Else
                            gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & Svr_gReTblNo & "]" & " where [" & gReSecFld & "]<@Val and [" & gReFirstFld & "] =@Key group by [" & gReFirstFld & "]"

                        End If


                        Try
                            Com1 = New SqlCommand(gReSorSt, conn)
                            Com1.Parameters.AddWithValue("@Val", cDs.Tables(0).Rows(i)(2))
                            Com1.Parameters.AddWithValue("@Key", cDs.Tables(0).Rows(i)(0))
                            DR1 = Com1.ExecuteReader()
                            While DR1.Read
                                cDs.Tables(0).Rows(i).Item(3) = DR1.Item(1)
                            End While
                            DR1.Close()
                            Com1.Cancel()
                        Catch ex As Exception

                        End Try

                    Next
                End If
                For X As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1 'for each row in the List
                    Try
                        If cDs.Tables(0).Rows(X)(3) Is DBNull.Value Then
                            cDs.Tables(0).Rows(X)(4) = cDs.Tables(0).Rows(X)(2) - 0
                        Else
                            cDs.Tables(0).Rows(X)(4) = cDs.Tables(0).Rows(X)(2) - cDs.Tables(0).Rows(X)(3)
                            cDs.Tables(0).Rows(X)(5) = CDec(cDs.Tables(0).Rows(X)(2) / cDs.Tables(0).Rows(X)(3))
                        End If

                    Catch ex As Exception

                    End Try
                Next
            Finally
                conn.Close()
            End Try

        Else


            cDs.Tables(0).Columns.Add("2ndMax_" & gReSecFld & "", GetType(Decimal)).SetOrdinal(3)
            cDs.Tables(0).Columns.Add("Relative Variance", GetType(Decimal)).SetOrdinal(4)
            cDs.Tables(0).Columns.Add("Relative Size Factor", GetType(Decimal)).SetOrdinal(5)
            Dim DR1 As IDataReader

            If gCFStr.Contains(gReFirstFld) Then

                For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1 'for each row in the List
                    Dim gReSorSt As String = Nothing
                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                        gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "]" & " where [" & gReSecFld & "]<" & Convert.ToString(cDs.Tables(0).Rows(i)(2), System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                    Else
                        gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "]" & " where [" & gReSecFld & "]<" & Convert.ToString(cDs.Tables(0).Rows(i)(2), System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReFirstFld & "] ='" & QuoteLiteral(cDs.Tables(0).Rows(i)(0)) & "' group by [" & gReFirstFld & "]"


                    End If


                    Try
                        DR1 = ExecuteReader(gReSorSt, CommandType.Text, Nothing)
                        While DR1.Read
                            cDs.Tables(0).Rows(i).Item(3) = DR1.Item(1)
                        End While
                        DR1.Close()
                    Catch ex As Exception

                    End Try

                Next
            ElseIf gCFNum.Contains(gReFirstFld) Then

                For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1 'for each row in the List
                    Dim gReSorSt As String = Nothing
                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                        gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "]" & " where [" & gReSecFld & "]<" & Convert.ToString(cDs.Tables(0).Rows(i)(2), System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                    Else
                        gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "]" & " where [" & gReSecFld & "]<" & Convert.ToString(cDs.Tables(0).Rows(i)(2), System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReFirstFld & "] =" & Convert.ToString(cDs.Tables(0).Rows(i)(0), System.Globalization.CultureInfo.InvariantCulture) & " group by [" & gReFirstFld & "]"

                    End If


                    Try
                        Try
                            DR1 = ExecuteReader(gReSorSt, CommandType.Text, Nothing)
                            While DR1.Read
                                cDs.Tables(0).Rows(i).Item(3) = DR1.Item(1)
                            End While
                            DR1.Close()
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try

                Next
            ElseIf gCFDate.Contains(gReFirstFld) Then
                For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1 'for each row in the List
                    Dim gReSorSt As String = Nothing
                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                        gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "]" & " where [" & gReSecFld & "]<" & Convert.ToString(cDs.Tables(0).Rows(i)(2), System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                    Else

                        gReSorSt = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "]" & " where [" & gReSecFld & "]<" & Convert.ToString(cDs.Tables(0).Rows(i)(2), System.Globalization.CultureInfo.InvariantCulture) & " and format([" & gReFirstFld & "],'mm/dd/yyyy') =format('" & QuoteLiteral(cDs.Tables(0).Rows(i)(0)) & "','mm/dd/yyyy') group by [" & gReFirstFld & "]"

                    End If


                    Try
                        DR1 = ExecuteReader(gReSorSt, CommandType.Text, Nothing)
                        While DR1.Read
                            cDs.Tables(0).Rows(i).Item(3) = DR1.Item(1)
                        End While
                        DR1.Close()
                    Catch ex As Exception

                    End Try

                Next
            End If


            For X As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1 'for each row in the List
                Try
                    If cDs.Tables(0).Rows(X)(3) Is DBNull.Value Then
                        cDs.Tables(0).Rows(X)(4) = cDs.Tables(0).Rows(X)(2) - 0
                    Else
                        cDs.Tables(0).Rows(X)(4) = cDs.Tables(0).Rows(X)(2) - cDs.Tables(0).Rows(X)(3)
                        cDs.Tables(0).Rows(X)(5) = CDec(cDs.Tables(0).Rows(X)(2) / cDs.Tables(0).Rows(X)(3))
                    End If

                Catch ex As Exception

                End Try
            Next
        End If

    End Sub

    Private Shared Function QuoteLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function


End Class
