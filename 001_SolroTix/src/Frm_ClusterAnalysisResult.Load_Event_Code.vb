Option Compare Text

Partial Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form
    Public Sub Load_Event_Code()
        If ClusterStatistics = "False" Then
            Try
                TabControl1.TabPages.RemoveAt(10)
            Catch ex As Exception

            End Try
        End If

        Try
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception

        End Try

        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If

        Try
            Ds1 = New DataSet()
            Ds2 = New DataSet()
            Ds3 = New DataSet()
            Ds4 = New DataSet()
            Ds4 = New DataSet()
            Ds5 = New DataSet()
            Ds6 = New DataSet()
            Ds7 = New DataSet()
            Ds8 = New DataSet()
            Ds9 = New DataSet()
            Ds_All = New DataSet()
        Catch ex As Exception

        End Try

        If gCFClusterOptions = "Summary_FreeInterval" Then

            Dim AllQuery As String
            Dim PriFieldselect As String, SecFieldSelect As String, PriFieldGroup As String, SecFieldGroup As String, QrysueString As String, SM As String
            Dim ColumnsString As String, FirstColumnsString As String, IntColumn As String, ExpColumn As String
            Dim NC As Integer
            Dim FirstColumnsQueryString As String
            Dim ColumnStr As String = Nothing

            MergeDataSet = New DataSet()

            MergeDataTable = New DataTable
            DT1 = New DataTable
            DT2 = New DataTable
            DT3 = New DataTable
            DT4 = New DataTable
            DT5 = New DataTable
            DT6 = New DataTable
            DT7 = New DataTable
            DT8 = New DataTable
            DT9 = New DataTable

            Try
                For Ct_CF As Integer = 0 To gRESelFld_ToDis.Count - 1
                    ColumnStr = ColumnStr + "[" & gRESelFld_ToDis(Ct_CF).ToString + "]" + ","
                Next
                ColumnStr = ColumnStr.TrimEnd(",")

            Catch ex As Exception

            End Try

            P_Re1 = 0
            P_Re2 = 0
            P_Re3 = 0
            P_Re4 = 0
            P_Re5 = 0
            P_Re6 = 0
            P_Re7 = 0
            P_Re8 = 0
            P_Re9 = 0
            P_Re10 = 0
            P_Re11 = 0
            P_Re12 = 0
            P_Re13 = 0
            P_Re14 = 0
            P_Re15 = 0
            P_Re16 = 0
            P_Re17 = 0
            P_Re18 = 0

            S_Re1 = 0
            S_Re2 = 0
            S_Re3 = 0
            S_Re4 = 0
            S_Re5 = 0
            S_Re6 = 0
            S_Re7 = 0
            S_Re8 = 0
            S_Re9 = 0
            S_Re10 = 0
            S_Re11 = 0
            S_Re12 = 0
            S_Re13 = 0
            S_Re14 = 0
            S_Re15 = 0
            S_Re16 = 0
            S_Re17 = 0
            S_Re18 = 0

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

            Try
                S_Re1 = Perc_Ary_StartVal1(0)
            Catch ex As Exception

            End Try
            Try
                S_Re2 = Perc_Ary_EndVal1(0)
            Catch ex As Exception

            End Try
            Try
                S_Re3 = Perc_Ary_StartVal1(1)
            Catch ex As Exception

            End Try
            Try
                S_Re4 = Perc_Ary_EndVal1(1)
            Catch ex As Exception

            End Try
            Try
                S_Re5 = Perc_Ary_StartVal1(2)
            Catch ex As Exception

            End Try
            Try
                S_Re6 = Perc_Ary_EndVal1(2)
            Catch ex As Exception

            End Try
            Try
                S_Re7 = Perc_Ary_StartVal1(3)
            Catch ex As Exception

            End Try
            Try
                S_Re8 = Perc_Ary_EndVal1(3)
            Catch ex As Exception

            End Try
            Try
                S_Re9 = Perc_Ary_StartVal1(4)
            Catch ex As Exception

            End Try
            Try
                S_Re10 = Perc_Ary_EndVal1(4)
            Catch ex As Exception

            End Try
            Try
                S_Re11 = Perc_Ary_StartVal1(5)
            Catch ex As Exception

            End Try
            Try
                S_Re12 = Perc_Ary_EndVal1(5)
            Catch ex As Exception

            End Try
            Try
                S_Re13 = Perc_Ary_StartVal1(6)
            Catch ex As Exception

            End Try
            Try
                S_Re14 = Perc_Ary_EndVal1(6)
            Catch ex As Exception

            End Try
            Try
                S_Re15 = Perc_Ary_StartVal1(7)
            Catch ex As Exception

            End Try
            Try
                S_Re16 = Perc_Ary_EndVal1(7)
            Catch ex As Exception

            End Try
            Try
                S_Re17 = Perc_Ary_StartVal1(8)
            Catch ex As Exception

            End Try
            Try
                S_Re18 = Perc_Ary_EndVal1(8)
            Catch ex As Exception

            End Try

            QrysueString = Nothing
            FirstColumnsString = Nothing

            PriFieldGroup = Nothing
            SecFieldGroup = Nothing

            ColumnsString = Nothing
            FirstColumnsQueryString = Nothing

            Ary_Min = 0
            Ary_Min1 = 0

            Dim MaxValue As Integer = Integer.MinValue
            Dim MinValue As Integer = Integer.MaxValue
            For Each item As Integer In Perc_Ary_MinVal
                MaxValue = Math.Max(MaxValue, item)
                MinValue = Math.Min(MinValue, item)
            Next
            Ary_Min = MinValue

            Dim MaxValue1 As Integer = Integer.MinValue
            Dim MinValue1 As Integer = Integer.MaxValue
            For Each item As Integer In Perc_Ary_MinVal1
                MaxValue1 = Math.Max(MaxValue1, item)
                MinValue1 = Math.Min(MinValue1, item)
            Next
            Ary_Min1 = MinValue1

            If Svr_sCAAT_Active = False Then
                FirstColumnsQueryString = "select 'Upperbound' as C_Identifier, " & "Count (" & gReFirstFld & ") " & "As Count_PS, Sum (" & gReFirstFld & ") " & "As Sum_Pri_Fld,Sum (" & gReSecFld & ") " & "As Sum_Sec_Fld " & "from [" & tabname & "] " & "Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                FirstColumnsString = "Select 'Lowerbound' as C_Identifier, " & "Count (" & gReFirstFld & ") " & "As Count_PS, Sum (" & gReFirstFld & ") " & "As Sum_Pri_Fld,Sum (" & gReSecFld & ") " & "As Sum_Sec_Fld " & "from [" & tabname & "] " & "Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "


                ColumnsString = "Select 'OutOfRange' as C_Identifier, " _
                & "Count (" & gReFirstFld & ") " _
                & "As Count_PS, Sum (" & gReFirstFld & ") " _
                & "As Sum_Pri_Fld,Sum (" & gReSecFld & ") " _
                & "As Sum_Sec_Fld " _
                & "from [" & tabname & "] " _
                & "WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ")" _
                & " And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ")" _
                & " And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ")" _
                & " And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ")" _
                & " And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ")" _
                & " And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ")" _
                & " And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ")" _
                & " And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ")" _
                & " And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ")" _
                & " And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ")" _
                & " And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ")" _
                & " And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ")" _
                & " And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ")" _
                & " And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ")" _
                & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "

            End If
            For i As Integer = 0 To Perc_Ary_StartVal.Count - 1
                P_Re1 = 0
                P_Re2 = 0
                P_Re1 = Perc_Ary_StartVal(i)
                P_Re2 = Perc_Ary_EndVal(i)

                If Svr_sCAAT_Active = False Then
                    PriFieldGroup = "Select 'C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, " _
                        & "Count (" & gReFirstFld & ") " _
                        & "As Count_PS,  Sum (" & gReFirstFld & ") " _
                        & "As Sum_Pri_Fld,Sum (" & gReSecFld & ") " _
                        & "As Sum_Sec_Fld " _
                        & "from [" & tabname & "] " _
                        & "where (" & gReFirstFld & " between " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") " _
                        & "Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") " _
                        & "or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") " _
                        & "or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") " _
                        & "or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))" _
                        & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "

                End If
                QrysueString = QrysueString & PriFieldGroup
            Next


            QrysueString = QrysueString.TrimEnd(" ")
            QrysueString = QrysueString.TrimEnd("l")
            QrysueString = QrysueString.TrimEnd("l")
            QrysueString = QrysueString.TrimEnd("A")
            QrysueString = QrysueString.TrimEnd(" ")
            QrysueString = QrysueString.TrimEnd("n")
            QrysueString = QrysueString.TrimEnd("o")
            QrysueString = QrysueString.TrimEnd("i")
            QrysueString = QrysueString.TrimEnd("n")
            QrysueString = QrysueString.TrimEnd("U")
            QrysueString = QrysueString.TrimEnd(" ")

            IntColumn = Nothing
            ExpColumn = Nothing
            SM = Nothing


            AllQuery = FirstColumnsQueryString & FirstColumnsString & ColumnsString & QrysueString
            Ds = New DataSet

            DT1 = New DataTable

            If Svr_sCAAT_Active = False Then
                Dim cmd1 As OleDb.OleDbCommand = Nothing
                Dim da1 As OleDb.OleDbDataAdapter = Nothing
                Dim oleDbConnection As OleDb.OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        oleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else

                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            oleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                oleDbConnection.Open()
                Try
                Dim Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
                Command.Connection = oleDbConnection
                Command.CommandText = AllQuery

                Dim myReader As OleDb.OleDbDataReader = Command.ExecuteReader
                da1 = New OleDb.OleDbDataAdapter(AllQuery, oleDbConnection)
                da1.Fill(Ds)
                Command.Cancel()
                myReader.Close()
                Finally
                oleDbConnection.Close()
                End Try


            End If

            DataGridView1.DataSource = Ds.Tables(0)

            DT1 = Ds.Tables(0)

            Try
                If DataGridView10.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(9)
                End If
            Catch ex As Exception

            End Try


            Try
                If DataGridView9.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(8)
                End If
            Catch ex As Exception

            End Try


            Try
                If DataGridView8.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(7)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView7.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(6)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView6.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(5)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView5.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(4)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView4.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(3)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView3.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(2)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView2.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(1)
                End If
            Catch ex As Exception

            End Try

            Try
                If DataGridView1.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(0)

                Else
                    Cbo_LoadTab.Items.Add("Cluster-1")


                    C1_cDs = New DataSet()

                    C1_cDs.Tables.Add(DT1.Copy())
                End If
            Catch ex As Exception

            End Try


            For Each objColum As Object In DataGridView1.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim Headname As String = Nothing
                        Headname = objColum.ToString
                        If Headname.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next

            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
            End If
            Me.BringToFront()

        Else

            Dim AllQuery As String
            Dim PriFieldselect As String, SecFieldSelect As String, PriFieldGroup As String, SecFieldGroup As String, QrysueString As String, SM As String
            Dim ColumnsString As String, FirstColumnsString As String, IntColumn As String, ExpColumn As String
            Dim NC As Integer
            Dim FirstColumnsQueryString As String
            Dim ColumnStr As String = Nothing


            MergeDataSet = New DataSet()

            MergeDataTable = New DataTable
            DT1 = New DataTable
            DT2 = New DataTable
            DT3 = New DataTable
            DT4 = New DataTable
            DT5 = New DataTable
            DT6 = New DataTable
            DT7 = New DataTable
            DT8 = New DataTable
            DT9 = New DataTable
            DT10 = New DataTable


            Try
                For Ct_CF As Integer = 0 To gRESelFld_ToDis.Count - 1
                    ColumnStr = ColumnStr + "[" & gRESelFld_ToDis(Ct_CF).ToString + "]" + ","
                Next
                ColumnStr = ColumnStr.TrimEnd(",")

            Catch ex As Exception

            End Try
            For i As Integer = 0 To Perc_Ary_StartVal.Count - 1


                P_Re1 = 0
                P_Re2 = 0

                S_Re1 = 0
                S_Re2 = 0
                S_Re3 = 0
                S_Re4 = 0
                S_Re5 = 0
                S_Re6 = 0
                S_Re7 = 0
                S_Re8 = 0
                S_Re9 = 0
                S_Re10 = 0
                S_Re11 = 0
                S_Re12 = 0
                S_Re13 = 0
                S_Re14 = 0
                S_Re15 = 0
                S_Re16 = 0
                S_Re17 = 0
                S_Re18 = 0

                Try
                    P_Re1 = Perc_Ary_StartVal(i)
                Catch ex As Exception

                End Try
                Try
                    P_Re2 = Perc_Ary_EndVal(i)
                Catch ex As Exception

                End Try

                Try
                    S_Re1 = Perc_Ary_StartVal1(0)
                Catch ex As Exception

                End Try
                Try
                    S_Re2 = Perc_Ary_EndVal1(0)
                Catch ex As Exception

                End Try
                Try
                    S_Re3 = Perc_Ary_StartVal1(1)
                Catch ex As Exception

                End Try
                Try
                    S_Re4 = Perc_Ary_EndVal1(1)
                Catch ex As Exception

                End Try
                Try
                    S_Re5 = Perc_Ary_StartVal1(2)
                Catch ex As Exception

                End Try
                Try
                    S_Re6 = Perc_Ary_EndVal1(2)
                Catch ex As Exception

                End Try
                Try
                    S_Re7 = Perc_Ary_StartVal1(3)
                Catch ex As Exception

                End Try
                Try
                    S_Re8 = Perc_Ary_EndVal1(3)
                Catch ex As Exception

                End Try
                Try
                    S_Re9 = Perc_Ary_StartVal1(4)
                Catch ex As Exception

                End Try
                Try
                    S_Re10 = Perc_Ary_EndVal1(4)
                Catch ex As Exception

                End Try
                Try
                    S_Re11 = Perc_Ary_StartVal1(5)
                Catch ex As Exception

                End Try
                Try
                    S_Re12 = Perc_Ary_EndVal1(5)
                Catch ex As Exception

                End Try
                Try
                    S_Re13 = Perc_Ary_StartVal1(6)
                Catch ex As Exception

                End Try
                Try
                    S_Re14 = Perc_Ary_EndVal1(6)
                Catch ex As Exception

                End Try
                Try
                    S_Re15 = Perc_Ary_StartVal1(7)
                Catch ex As Exception

                End Try
                Try
                    S_Re16 = Perc_Ary_EndVal1(7)
                Catch ex As Exception

                End Try
                Try
                    S_Re17 = Perc_Ary_StartVal1(8)
                Catch ex As Exception

                End Try
                Try
                    S_Re18 = Perc_Ary_EndVal1(8)
                Catch ex As Exception

                End Try
                Try
                    tabname = tabname.Replace("'", "")
                Catch ex As Exception

                End Try


                Dim AllQuery1 As String = Nothing
                Dim AllQuery2 As String = Nothing
                Ds = New DataSet


                If Svr_sCAAT_Active = False Then
                    Dim oleDbParams As OleDb.OleDbParameter() = Nothing

                    If gReGroupBy = Nothing Then
                        If gCFClusterOptions = "Details" Then
                            AllQuery1 = "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Order By " & gReFirstFld & ""

                        ElseIf gCFClusterOptions = "Summary" Then

                            AllQuery1 = "Select 'C " & i + 1 & ".1' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All " _
                           & "Select 'C " & i + 1 & ".2' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All " _
                           & "Select 'C " & i + 1 & ".3' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All " _
                           & "Select 'C " & i + 1 & ".4' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All " _
                           & "Select 'C " & i + 1 & ".5' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal & "] Union All " _
                           & "Select 'C " & i + 1 & ".6' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All " _
                           & "Select 'C " & i + 1 & ".7' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All " _
                           & "Select 'C " & i + 1 & ".8' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All " _
                                & "Select 'C " & i + 1 & ".9' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]"

                        End If


                    Else
                        If gCFClusterOptions = "Details" Then
                            AllQuery1 = "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & " Union All " _
                                & "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & i + 1 & ".1 to C " & i + 1 & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(",") & " Order By " & gReFirstFld & ""

                        ElseIf gCFClusterOptions = "Summary" Then

                            AllQuery1 = "Select 'C " & i + 1 & ".1' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All " _
                           & "Select 'C " & i + 1 & ".2' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All " _
                           & "Select 'C " & i + 1 & ".3' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All " _
                           & "Select 'C " & i + 1 & ".4' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All " _
                           & "Select 'C " & i + 1 & ".5' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All " _
                           & "Select 'C " & i + 1 & ".6' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All " _
                           & "Select 'C " & i + 1 & ".7' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All " _
                           & "Select 'C " & i + 1 & ".8' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All " _
                                & "Select 'C " & i + 1 & ".9' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] ," & gReGroupBy.TrimEnd(",") & " "
                        End If

                    End If

                    Dim cmd1 As OleDb.OleDbCommand = Nothing
                    Dim da1 As OleDb.OleDbDataAdapter = Nothing

                    Dim oleDbConnection As OleDb.OleDbConnection
                    If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                        oleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    Else
                        If gREeCAATDemo = True Then
                            oleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else

                            If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                                oleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            Else
                                oleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                            End If
                        End If
                    End If


                    oleDbConnection.Open()
                    Try
                    Dim Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
                    Command.Connection = oleDbConnection
                    Command.CommandText = AllQuery1

                    Dim myReader As OleDb.OleDbDataReader = Command.ExecuteReader
                    da1 = New OleDb.OleDbDataAdapter(AllQuery1, oleDbConnection)
                    da1.Fill(Ds)
                    If i = 0 Then
                        da1.Fill(Ds1)
                        DataGridView1.DataSource = Ds.Tables(0)
                        DT1 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-1")
                    ElseIf i = 1 Then
                        da1.Fill(Ds2)
                        DataGridView2.DataSource = Ds.Tables(0)

                        DT2 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-2")
                    ElseIf i = 2 Then
                        da1.Fill(Ds3)
                        DataGridView3.DataSource = Ds.Tables(0)

                        DT3 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-3")
                    ElseIf i = 3 Then
                        da1.Fill(Ds4)
                        DataGridView4.DataSource = Ds.Tables(0)
                        DT4 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-4")
                    ElseIf i = 4 Then
                        da1.Fill(Ds5)
                        DataGridView5.DataSource = Ds.Tables(0)
                        DT5 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-5")
                    ElseIf i = 5 Then
                        da1.Fill(Ds6)
                        DataGridView6.DataSource = Ds.Tables(0)
                        DT6 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-6")
                    ElseIf i = 6 Then
                        da1.Fill(Ds7)
                        DataGridView7.DataSource = Ds.Tables(0)
                        DT7 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-7")
                    ElseIf i = 7 Then
                        da1.Fill(Ds8)
                        DataGridView8.DataSource = Ds.Tables(0)
                        DT8 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-8")
                    ElseIf i = 8 Then
                        da1.Fill(Ds9)
                        DataGridView9.DataSource = Ds.Tables(0)
                        DT9 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-9")
                    ElseIf i = 9 Then

                    End If
                    Command.Cancel()
                    myReader.Close()
                    Finally
                    oleDbConnection.Close()
                    End Try


                End If
            Next

            Try
                C1_cDs.Tables.Add(DT1.Copy())
                C2_cDs.Tables.Add(DT2.Copy())
                C3_cDs.Tables.Add(DT3.Copy())
                C4_cDs.Tables.Add(DT4.Copy())
                C5_cDs.Tables.Add(DT5.Copy())
                C6_cDs.Tables.Add(DT6.Copy())
                C7_cDs.Tables.Add(DT7.Copy())
                C8_cDs.Tables.Add(DT8.Copy())
                C9_cDs.Tables.Add(DT9.Copy())
            Catch ex As Exception

            End Try


            Try
                If gCFClusterOptions = "Details" Then

                    MergeDataTable.Clear()
                    If DT1.Rows.Count > 0 Then MergeDataTable.Merge(DT1)
                    If DT2.Rows.Count > 0 Then MergeDataTable.Merge(DT2)
                    If DT3.Rows.Count > 0 Then MergeDataTable.Merge(DT3)
                    If DT4.Rows.Count > 0 Then MergeDataTable.Merge(DT4)
                    If DT5.Rows.Count > 0 Then MergeDataTable.Merge(DT5)
                    If DT6.Rows.Count > 0 Then MergeDataTable.Merge(DT6)
                    If DT7.Rows.Count > 0 Then MergeDataTable.Merge(DT7)
                    If DT8.Rows.Count > 0 Then MergeDataTable.Merge(DT8)
                    If DT9.Rows.Count > 0 Then MergeDataTable.Merge(DT9)

                    Ds_All = New DataSet()
                    Ds_All.Tables.Add(MergeDataTable)

                    DataGridView10.DataSource = MergeDataTable

                    Try
                        CA_cDs.Tables.Add(MergeDataTable.Copy())
                    Catch ex As Exception

                    End Try

                    Cbo_LoadTab.Items.Add("Cluster-All")

                ElseIf gCFClusterOptions = "Summary" Then
                    Call AllSummary()
                End If
            Catch ex As Exception

            End Try

            If ClusterStatistics = "True" Then
                Call StatisticsTab()
                Cbo_LoadTab.Items.Add("Statistics")
            End If

            Try
                If ClusterStatistics = "False" Then

                    TabControl1.TabPages.RemoveAt(10)

                End If
            Catch ex As Exception

            End Try

            Try
                If D_ClusterStatistics = "False" Then

                    TabControl1.TabPages.RemoveAt(10)

                End If
            Catch ex As Exception

            End Try

            Try
                If DataGridView10.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(9)
                End If
            Catch ex As Exception

            End Try


            Try
                If DataGridView9.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(8)
                End If
            Catch ex As Exception

            End Try


            Try
                If DataGridView8.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(7)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView7.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(6)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView6.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(5)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView5.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(4)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView4.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(3)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView3.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(2)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView2.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(1)
                End If
            Catch ex As Exception

            End Try

            Try
                If DataGridView1.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(0)
                End If
            Catch ex As Exception

            End Try

            UpDateMyStatus()

            Cbo_LoadTab.SelectedIndex = 0

            For Each objColum As Object In DataGridView1.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next


            For Each objColum As Object In DataGridView2.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next
            For Each objColum As Object In DataGridView3.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next

            For Each objColum As Object In DataGridView4.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next

            For Each objColum As Object In DataGridView5.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next

            For Each objColum As Object In DataGridView6.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next

            For Each objColum As Object In DataGridView7.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next

            For Each objColum As Object In DataGridView8.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next

            For Each objColum As Object In DataGridView9.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next
            For Each objColum As Object In DataGridView10.Columns
                With objColum
                    If CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "S" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.String" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Boolean" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Byte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Char" Then
                        objColum.tag = "S"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "N" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "c" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Decimal" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Double" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Int64" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.SByte" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.Single" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt16" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt32" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.UInt64" Then
                        objColum.tag = "c"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim HeadName As String = Nothing
                        HeadName = objColum.ToString
                        If HeadName.Contains("Count") Then
                        Else
                            objColum.DefaultCellStyle.Format = "N2"
                        End If
                    ElseIf CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "D" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.DateTime" Or CType(CType(objColum, System.Windows.Forms.DataGridViewColumn).ValueType.FullName, String) = "System.TimeSpan" Then
                        objColum.tag = "D"
                        objColum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    End If
                End With
            Next

            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
                DataGridView2.Cursor = Cursors.Default
                DataGridView3.Cursor = Cursors.Default
                DataGridView4.Cursor = Cursors.Default
                DataGridView5.Cursor = Cursors.Default
                DataGridView6.Cursor = Cursors.Default
                DataGridView7.Cursor = Cursors.Default
                DataGridView8.Cursor = Cursors.Default
                DataGridView9.Cursor = Cursors.Default
                DataGridView10.Cursor = Cursors.Default

            Else
                DataGridView1.Cursor = Cursors.Hand
                DataGridView2.Cursor = Cursors.Hand
                DataGridView3.Cursor = Cursors.Hand
                DataGridView4.Cursor = Cursors.Hand
                DataGridView5.Cursor = Cursors.Hand
                DataGridView6.Cursor = Cursors.Hand
                DataGridView7.Cursor = Cursors.Hand
                DataGridView8.Cursor = Cursors.Hand
                DataGridView9.Cursor = Cursors.Hand
                DataGridView10.Cursor = Cursors.Hand

            End If
            Me.BringToFront()
        End If
    End Sub
End Class
