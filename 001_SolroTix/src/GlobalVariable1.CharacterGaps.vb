Option Compare Text

Partial Public Class GlobalVariable1

    Public Shared Function CharacterGaps() As String
        Dim str As String = Nothing
        Dim nAlphaCount, nNumCount As Integer

        For iL As Integer = 0 To gReSecFld.Length - 1
            If UCase(gReSecFld(iL)) = "N" Then
                nNumCount += 1
            ElseIf UCase(gReSecFld(iL)) = "C" Then
                nAlphaCount += 1
            End If
        Next


        Dim str1 As ArrayList = New ArrayList()
        Dim dtCGAfterGroupBy As DataTable = New DataTable

        If gReGroupBy <> Nothing Then
            Dim oledbconn9 As OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                oledbconn9 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
            Else
                oledbconn9 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            oledbconn9.Open()
            Dim reader25 As OleDb.OleDbDataReader = Nothing
            Dim cmd8 As OleDb.OleDbCommand = Nothing

            Dim str999 As String
            Try

                str999 = "Select Distinct " & gReGroupBy & "  FROM [" & tabname & "] " & gReActualcond & " "
                cmd8 = New OleDb.OleDbCommand(str999, oledbconn9)
                reader25 = cmd8.ExecuteReader()
                While reader25.Read()
                    If (reader25(0) Is DBNull.Value) Then
                        str1.Add(Nothing)
                    Else
                        str1.Add(reader25(0))
                    End If

                End While

            Catch ex As Exception
                Throw
            Finally
                If reader25 IsNot Nothing Then
                    reader25.Close()
                End If
                If cmd8 IsNot Nothing Then
                    cmd8.Cancel()
                End If
                oledbconn9.Close()
            End Try
            For g As Integer = 0 To str1.Count - 1
                Dim strs1 As String = ""
                Dim oledbconn10 As OleDb.OleDbConnection
                If gREeCAATDemo = True Then
                    oledbconn10 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                Else
                    oledbconn10 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                oledbconn10.Open()
                Dim str11 As String = Nothing
                DropIfExists("Char_Gaps")
                'Char_Gaps
                If str1.Item(g) Is Nothing Then

                    If gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then
                        str11 = "SELECT * INTO [;database=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & "].[Char_Gaps] FROM [" & tabname & "]  where " & gReGroupBy & " is null "
                    Else
                        str11 = "SELECT * INTO [;database=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & "].[Char_Gaps] FROM [" & tabname & "]  where " & gReGroupBy & " is null "
                    End If
                Else
                    If gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then
                        str11 = "SELECT * INTO [;database=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & "].[Char_Gaps] FROM [" & tabname & "]  where " & gReGroupBy & " =? "
                    Else
                        str11 = "SELECT * INTO [;database=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & "].[Char_Gaps] FROM [" & tabname & "]  where " & gReGroupBy & " =? "
                    End If


                End If

                Dim cmd10 As OleDb.OleDbCommand
                Dim reader18 As OleDb.OleDbDataReader = Nothing
                cmd10 = New OleDb.OleDbCommand(str11, oledbconn10)
                If str1.Item(g) IsNot Nothing Then
                    cmd10.Parameters.AddWithValue("?", str1.Item(g))
                End If
                Try
                    reader18 = cmd10.ExecuteScalar
                    cmd10.Cancel()
                    oledbconn10.Close()
                Catch ex As Exception
                    cmd10.Cancel()
                    oledbconn10.Close()
                End Try


                Dim oledbconn11 As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                oledbconn11.Open()


                strs1 = strs1 & "CZCZ1 varchar, "
                strs1 = strs1 & "CZCZ2 Number "
                Dim str8 As String = "alter table [Char_Gaps] add  " & strs1
                Dim cmd11 As OleDb.OleDbCommand
                cmd11 = New OleDb.OleDbCommand(str8, oledbconn11)

                Dim reader19 As OleDb.OleDbDataReader = Nothing
                Try
                    reader19 = cmd11.ExecuteScalar
                Catch ex As Exception
                End Try
                str8 = "UPDATE [Char_Gaps] SET CZCZ1= left(" & gReFirstFld & "," & nAlphaCount & "),CZCZ2= Right(" & gReFirstFld & "," & nNumCount & ")"
                cmd11 = New OleDb.OleDbCommand(str8, oledbconn11)
                Try
                    reader19 = cmd11.ExecuteScalar
                Catch ex As Exception

                End Try
                If IsNothing(reader19) = False Then
                    reader19.Close()

                End If
                If IsNothing(cmd11) = False Then
                    cmd11.Cancel()

                End If
                Dim str88 As String = "CZCZ2"
                gRePeriodType = 1

                If gReActualcond = Nothing Then
                    str = " SELECT distinct " + str88 + " + 1 AS [From], " + _
                     " (SELECT MIN(" + str88 + ") FROM [Char_Gaps] T1 WHERE T1." + str88 + " > T." + str88 + " ) - 1 AS [To], ([To]-[From]+1/" + gRePeriodType + ") as [Range] FROM [Char_Gaps] T " + _
                     "WHERE NOT EXISTS " + _
                     "( SELECT * FROM [Char_Gaps] T1 WHERE T1." + str88 + " = T." + str88 + " + 1) " + _
                     "AND " + str88 + " < (Select MAX(" + str88 + ") from [Char_Gaps] )"
                Else

                    gReActualcond = gReActualcond.Replace("l.", Nothing)

                    str = " SELECT distinct " + str88 + " + 1 AS [From], " + _
                        " (SELECT MIN(" + str88 + ") FROM [Char_Gaps] T1 WHERE T1." + str88 + " > T." + str88 + "  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " ) - 1 AS [To], ([To]-[From]+1/" + gRePeriodType + ") as [Range] FROM [Char_Gaps] T " + _
                        "WHERE NOT EXISTS " + _
                        "( SELECT * FROM [Char_Gaps] T1 WHERE T1." + str88 + " = T." + str88 + " + 1)  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "  AND " + str88 + " < (Select MAX(" + str88 + ") from [Char_Gaps] )"
                End If


                Dim dtCollectiongg As New DataTable
                Dim comSession4GG As New OleDb.OleDbCommand(str, oledbconn11)
                Dim sda4GG As New OleDb.OleDbDataAdapter(comSession4GG)
                Try
                    sda4GG.Fill(dtCollectiongg)
                Catch ex As Exception

                End Try
                Try
                    dtCollectiongg.Columns.Add(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(String))
                    For nn As Integer = 0 To dtCollectiongg.Rows.Count - 1
                        dtCollectiongg.Rows(nn).Item(dtCollectiongg.Columns.Count - 1) = str1.Item(g)
                    Next
                Catch ex As Exception

                End Try
                Try
                    If (dtCollectiongg IsNot Nothing) Then
                        If dtCGAfterGroupBy Is Nothing Then
                            dtCGAfterGroupBy = dtCollectiongg
                        Else
                            dtCGAfterGroupBy.Merge(dtCollectiongg)
                        End If
                    End If
                Catch ex As Exception

                End Try


                If oledbconn11.State = ConnectionState.Open Then
                    oledbconn11.Close()
                End If
            Next
            Try
                dtCGAfterGroupBy.Columns(3).SetOrdinal(0)
            Catch ex As Exception

            End Try
        Else
            Dim strs1 As String = ""
            Dim oledbconn10 As OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                oledbconn10 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
            Else
                oledbconn10 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            oledbconn10.Open()
            Dim str11 As String = Nothing
            DropIfExists("Char_Gaps")
            'Char_Gaps

            str11 = "SELECT * INTO [;database=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & "].[Char_Gaps] FROM [" & tabname & "] "

            Dim cmd10 As OleDb.OleDbCommand
            Dim reader18 As OleDb.OleDbDataReader = Nothing
            cmd10 = New OleDb.OleDbCommand(str11, oledbconn10)
            Try
                reader18 = cmd10.ExecuteScalar
                cmd10.Cancel()
                oledbconn10.Close()
            Catch ex As Exception
                cmd10.Cancel()
                oledbconn10.Close()
            End Try


            Dim oledbconn11 As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
            oledbconn11.Open()


            strs1 = strs1 & "CZCZ1 varchar, "
            strs1 = strs1 & "CZCZ2 Number "
            Dim str8 As String = "alter table [Char_Gaps] add  " & strs1
            Dim cmd11 As OleDb.OleDbCommand
            cmd11 = New OleDb.OleDbCommand(str8, oledbconn11)

            Dim reader19 As OleDb.OleDbDataReader = Nothing
            Try
                reader19 = cmd11.ExecuteScalar
            Catch ex As Exception
            End Try

            str8 = "UPDATE [Char_Gaps] SET CZCZ1= left(" & gReFirstFld & "," & nAlphaCount & "),CZCZ2= Right(" & gReFirstFld & "," & nNumCount & ")"
            cmd11 = New OleDb.OleDbCommand(str8, oledbconn11)
            Try
                reader19 = cmd11.ExecuteScalar
            Catch ex As Exception

            End Try
            If IsNothing(reader19) = False Then
                reader19.Close()

            End If
            If IsNothing(cmd11) = False Then
                cmd11.Cancel()

            End If
            Dim str88 As String = "CZCZ2"
            gRePeriodType = 1

            If gReActualcond = Nothing Then
                str = " SELECT distinct " + str88 + " + 1 AS [From], " + _
                 " (SELECT MIN(" + str88 + ") FROM [Char_Gaps] T1 WHERE T1." + str88 + " > T." + str88 + " ) - 1 AS [To], ([To]-[From]+1/" + gRePeriodType + ") as [Range] FROM [Char_Gaps] T " + _
                 "WHERE NOT EXISTS " + _
                 "( SELECT * FROM [Char_Gaps] T1 WHERE T1." + str88 + " = T." + str88 + " + 1) " + _
                 "AND " + str88 + " < (Select MAX(" + str88 + ") from [Char_Gaps] )"
            Else

                gReActualcond = gReActualcond.Replace("l.", Nothing)

                str = " SELECT distinct " + str88 + " + 1 AS [From], " + _
                    " (SELECT MIN(" + str88 + ") FROM [Char_Gaps] T1 WHERE T1." + str88 + " > T." + str88 + "  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " ) - 1 AS [To], ([To]-[From]+1/" + gRePeriodType + ") as [Range] FROM [Char_Gaps] T " + _
                    "WHERE NOT EXISTS " + _
                    "( SELECT * FROM [Char_Gaps] T1 WHERE T1." + str88 + " = T." + str88 + " + 1)  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "  AND " + str88 + " < (Select MAX(" + str88 + ") from [Char_Gaps] )"
            End If

            Dim dtCollectiongg2 As New DataTable
            Dim comSession4GG2 As New OleDb.OleDbCommand(str, oledbconn11)
            Dim sda4GG2 As New OleDb.OleDbDataAdapter(comSession4GG2)
            Try
                sda4GG2.Fill(dtCollectiongg2)
            Catch ex As Exception

            End Try
            Try
                dtCGAfterGroupBy = dtCollectiongg2
            Catch ex As Exception

            End Try

            If oledbconn11.State = ConnectionState.Open Then
                oledbconn11.Close()
            End If

        End If
        cDs = New DataSet
        cDs.Tables.Add(dtCGAfterGroupBy)
        Return str
    End Function
End Class
