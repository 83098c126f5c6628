Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    Private Sub AllSummary()
        Dim sSQL As String = Nothing
        Dim rSrno As Integer
        Dim P1 As String
        P_Re1 = 0 : P_Re2 = 0 : P_Re3 = 0 : P_Re4 = 0 : P_Re5 = 0 : P_Re6 = 0 : P_Re7 = 0 : P_Re8 = 0 : P_Re9 = 0 : P_Re10 = 0 : P_Re11 = 0 : P_Re12 = 0 : P_Re13 = 0 : P_Re14 = 0 : P_Re15 = 0 : P_Re16 = 0 : P_Re17 = 0 : P_Re18 = 0

        Try
            P_Re1 = Perc_Ary_StartVal(0)
        Catch ex As Exception

        End Try
        Try
            P_Re2 = Perc_Ary_EndVal(0)
        Catch ex As Exception

        End Try
        Try
            P_Re3 = Perc_Ary_StartVal(1)
        Catch ex As Exception

        End Try
        Try
            P_Re4 = Perc_Ary_EndVal(1)
        Catch ex As Exception

        End Try
        Try
            P_Re5 = Perc_Ary_StartVal(2)
        Catch ex As Exception

        End Try
        Try
            P_Re6 = Perc_Ary_EndVal(2)
        Catch ex As Exception

        End Try
        Try
            P_Re7 = Perc_Ary_StartVal(3)
        Catch ex As Exception

        End Try
        Try
            P_Re8 = Perc_Ary_EndVal(3)
        Catch ex As Exception

        End Try
        Try
            P_Re9 = Perc_Ary_StartVal(4)
        Catch ex As Exception

        End Try
        Try
            P_Re10 = Perc_Ary_EndVal(4)
        Catch ex As Exception

        End Try
        Try
            P_Re11 = Perc_Ary_StartVal(5)
        Catch ex As Exception

        End Try
        Try
            P_Re12 = Perc_Ary_EndVal(5)
        Catch ex As Exception

        End Try
        Try
            P_Re13 = Perc_Ary_StartVal(6)
        Catch ex As Exception

        End Try
        Try
            P_Re14 = Perc_Ary_EndVal(6)
        Catch ex As Exception

        End Try
        Try
            P_Re15 = Perc_Ary_StartVal(7)
        Catch ex As Exception

        End Try
        Try
            P_Re16 = Perc_Ary_EndVal(7)
        Catch ex As Exception

        End Try
        Try
            P_Re17 = Perc_Ary_StartVal(8)
        Catch ex As Exception

        End Try
        Try
            P_Re18 = Perc_Ary_EndVal(8)
        Catch ex As Exception

        End Try

        Dim Sstr As String = Nothing
        Dim [ParamArray]() As OleDbParameter = Nothing

        If gCFClusterOptions = "Details" Then

        ElseIf gCFClusterOptions = "Summary" Then

            If Svr_sCAAT_Active = False Then


                If gReGroupBy = Nothing Then

                    sSQL = "Select 'C 1.1 To C 1.9' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re1 & " and " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Union All " _
                        & "Select 'C 2.1 To C 2.9' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re3 & " and " & gReFirstFld & " <= " & P_Re4 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Union All " _
                        & "Select 'C 3.1 To C 3.9' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re5 & " and " & gReFirstFld & " <= " & P_Re6 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Union All " _
                        & "Select 'C 4.1 To C 4.9' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re7 & " and " & gReFirstFld & " <= " & P_Re8 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Union All " _
                        & "Select 'C 5.1 To C 5.9' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re9 & " and " & gReFirstFld & " <= " & P_Re10 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Union All " _
                        & "Select 'C 6.1 To C 6.9' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re11 & " and " & gReFirstFld & " <= " & P_Re12 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Union All " _
                        & "Select 'C 7.1 To C 7.9' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re13 & " and " & gReFirstFld & " <= " & P_Re14 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Union All " _
                        & "Select 'C 8.1 To C 8.9' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re15 & " and " & gReFirstFld & " <= " & P_Re16 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Union All " _
                        & "Select 'C 9.1 To C 9.9' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re17 & " and " & gReFirstFld & " <= " & P_Re18 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " "

                Else

                    sSQL = "Select 'C 1.1 To C 1.9' as C_Identifier," & gReMinVal & ", " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re1 & " and " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Group By " & gReMinVal1 & " " _
                        & " Union All " _
                        & "Select 'C 2.1 To C 2.9' as C_Identifier," & gReMinVal & ", " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re3 & " and " & gReFirstFld & " <= " & P_Re4 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Group By " & gReMinVal1 & " " _
                        & "Union All " _
                        & "Select 'C 3.1 To C 3.9' as C_Identifier," & gReMinVal & ", " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re5 & " and " & gReFirstFld & " <= " & P_Re6 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Group By " & gReMinVal1 & " " _
                        & "Union All " _
                        & "Select 'C 4.1 To C 4.9' as C_Identifier," & gReMinVal & ", " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re7 & " and " & gReFirstFld & " <= " & P_Re8 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Group By " & gReMinVal1 & " " _
                        & "Union All " _
                        & "Select 'C 5.1 To C 5.9' as C_Identifier," & gReMinVal & ", " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re9 & " and " & gReFirstFld & " <= " & P_Re10 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Group By " & gReMinVal1 & " " _
                        & "Union All " _
                        & "Select 'C 6.1 To C 6.9' as C_Identifier," & gReMinVal & ", " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re11 & " and " & gReFirstFld & " <= " & P_Re12 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Group By " & gReMinVal1 & " " _
                        & "Union All " _
                        & "Select 'C 7.1 To C 7.9' as C_Identifier," & gReMinVal & ", " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re13 & " and " & gReFirstFld & " <= " & P_Re14 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Group By " & gReMinVal1 & " " _
                        & "Union All " _
                        & "Select 'C 8.1 To C 8.9' as C_Identifier," & gReMinVal & ", " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re15 & " and " & gReFirstFld & " <= " & P_Re16 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Group By " & gReMinVal1 & " " _
                        & "Union All " _
                        & "Select 'C 9.1 To C 9.9' as C_Identifier," & gReMinVal & ", " _
                        & "Count (" & gReFirstFld & ") As Count_PS, " _
                        & "Sum (" & gReFirstFld & ") As Sum_Pri_Fld " _
                        & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re17 & " and " & gReFirstFld & " <= " & P_Re18 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                        & " Group By " & gReMinVal1

                End If

            End If

        End If

        Ds = New DataSet

        If Svr_sCAAT_Active = False Then
            Dim command As OleDbCommand = Nothing
            Dim da As OleDbDataAdapter = Nothing

            Dim cn As OleDbConnection

            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo = True Then
                    cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If

            End If

            Dim oDR As OleDbDataReader = Nothing
            Try
                cn.Open()
                Dim oCommand As New OleDbCommand()
                oCommand.Connection = cn
                oCommand.CommandText = sSQL
                oDR = oCommand.ExecuteReader
                Dim sAdapter As OleDbDataAdapter

                sAdapter = New System.Data.OleDb.OleDbDataAdapter(sSQL, cn)
                sAdapter.Fill(Ds)

                oCommand.Cancel()
            Finally
                If oDR IsNot Nothing Then oDR.Close()
                cn.Close()
            End Try
        End If


        Try

            If Pattern_Result = "Ascending" Then
                If Pattern_Result_Sort = "Count" Then
                    Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                    Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                ElseIf Pattern_Result_Sort = "Sum - Secondary" Then
                    Ds.Tables(0).DefaultView.Sort = "Sum_Sec_Fld Asc"
                ElseIf Pattern_Result_Sort = "Product" Then
                    Ds.Tables(0).DefaultView.Sort = "Product_Pri_Sec_Fld Asc"
                End If
            ElseIf Pattern_Result = "Descending" Then
                If Pattern_Result_Sort = "Count" Then
                    Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                    Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                ElseIf Pattern_Result_Sort = "Sum - Secondary" Then
                    Ds.Tables(0).DefaultView.Sort = "Sum_Sec_Fld Desc"
                ElseIf Pattern_Result_Sort = "Product" Then
                    Ds.Tables(0).DefaultView.Sort = "Product_Pri_Sec_Fld Desc"
                End If
            End If
        Catch ex As Exception

        End Try
        DataGridView10.DataSource = Ds.Tables(0)
    End Sub


End Class
