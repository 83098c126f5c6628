Option Compare Text

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    Sub Load_Event_Code()

        Try
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception
        End Try

        Try
            If gReGroupBy = Nothing Then
                Btn_Extract.Visible = False
                TabControl1.TabPages.RemoveAt(TabControl1.TabCount - 1)
            Else
                Btn_Extract.Visible = True
            End If
        Catch ex As Exception

        End Try

        Dim Fstring As String = Nothing
        MergeDataSet = New DataSet()
        MergeDataTable = New DataTable()
        DT1 = New DataTable()
        DT2 = New DataTable()
        DT3 = New DataTable()
        DT4 = New DataTable()
        DT5 = New DataTable()
        DT6 = New DataTable()
        DT7 = New DataTable()
        DT8 = New DataTable()
        DT9 = New DataTable()

        Try
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                Fstring = Fstring & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
            Next

            Fstring = Fstring.TrimEnd(",")
        Catch ex As Exception

        End Try


        For LB As Integer = 0 To gLowerBound.Count - 1

            P_Re1 = 0
            P_Re2 = 0

            Try
                P_Re1 = gLowerBound(LB)
            Catch ex As Exception

            End Try

            Try
                P_Re2 = gLowerBound(LB + 1)
            Catch ex As Exception

            End Try

            Dim AccessCmd, AccessCmd1 As String
            AccessCmd = Nothing
            AccessCmd1 = Nothing

            Dim param As OleDb.OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    AccessCmd = "Select " & Fstring & " from [" & tabname & "] WHERE DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & P_Re1 & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    AccessCmd = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & P_Re1 & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & gReGroupBy & "," & gReFirstFld & ""
                End If

            End If

            Ds = New DataSet()

            If Svr_sCAAT_Active = False Then
                Dim AccessCon1 As OleDb.OleDbCommand = Nothing
                Dim DB As OleDb.OleDbDataAdapter = Nothing

                Dim oledbConn As OleDb.OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oledbConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        oledbConn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oledbConn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            oledbConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If

                End If

                Dim olecmd As OleDb.OleDbCommand
                Dim oledbDA As OleDb.OleDbDataAdapter

                oledbConn.Open()
                Try
                    olecmd = New OleDb.OleDbCommand
                    olecmd.Connection = oledbConn
                    olecmd.CommandText = AccessCmd
                    oledbDA = New OleDb.OleDbDataAdapter(AccessCmd, oledbConn)
                    oledbDA.Fill(Ds)
                    olecmd.Cancel()
                Finally
                    oledbConn.Close()
                End Try
            End If
            If LB = 0 Then
                Me.DataGridView1.DataSource = Ds.Tables(0)
                DT1 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-1")
            ElseIf LB = 1 Then
                Me.DataGridView2.DataSource = Ds.Tables(0)
                DT2 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-2")
            ElseIf LB = 2 Then
                Me.DataGridView3.DataSource = Ds.Tables(0)
                DT3 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-3")
            ElseIf LB = 3 Then
                Me.DataGridView4.DataSource = Ds.Tables(0)
                DT4 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-4")
            ElseIf LB = 4 Then
                Me.DataGridView5.DataSource = Ds.Tables(0)
                DT5 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-5")
            ElseIf LB = 5 Then
                Me.DataGridView6.DataSource = Ds.Tables(0)
                DT6 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-6")
            ElseIf LB = 6 Then
                Me.DataGridView7.DataSource = Ds.Tables(0)
                DT7 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-7")
            ElseIf LB = 7 Then
                Me.DataGridView8.DataSource = Ds.Tables(0)
                DT8 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-8")
            ElseIf LB = 8 Then
                Me.DataGridView9.DataSource = Ds.Tables(0)
                DT9 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-9")
            ElseIf LB = 9 Then

            End If
        Next


        Try
            MergeDataTable.Clear()
            If DT1.Rows.Count > 0 Then
                MergeDataTable.Merge(DT1)
            End If
            If DT2.Rows.Count > 0 Then
                MergeDataTable.Merge(DT2)
            End If
            If DT3.Rows.Count > 0 Then
                MergeDataTable.Merge(DT3)
            End If
            If DT4.Rows.Count > 0 Then
                MergeDataTable.Merge(DT4)
            End If
            If DT5.Rows.Count > 0 Then
                MergeDataTable.Merge(DT5)
            End If
            If DT6.Rows.Count > 0 Then
                MergeDataTable.Merge(DT6)
            End If
            If DT7.Rows.Count > 0 Then
                MergeDataTable.Merge(DT7)
            End If
            If DT8.Rows.Count > 0 Then
                MergeDataTable.Merge(DT8)
            End If
            If DT9.Rows.Count > 0 Then
                MergeDataTable.Merge(DT9)
            End If


            DataGridView10.DataSource = MergeDataTable
            Ds = New DataSet
            Ds.Tables.Add(MergeDataTable)
            Cbo_LoadTab.Items.Add("AgingRule-All")
        Catch ex As Exception

        End Try

        Try
            A1_cDs.Tables.Add(DT1.Copy)
            A2_cDs.Tables.Add(DT2.Copy)
            A3_cDs.Tables.Add(DT3.Copy)
            A4_cDs.Tables.Add(DT4.Copy)
            A5_cDs.Tables.Add(DT5.Copy)
            A6_cDs.Tables.Add(DT6.Copy)
            A7_cDs.Tables.Add(DT7.Copy)
            A8_cDs.Tables.Add(DT8.Copy)
            A9_cDs.Tables.Add(DT9.Copy)
            AA_cDs.Tables.Add(MergeDataTable.Copy)
        Catch ex As Exception

        End Try

        If AgingStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If


        Try
            If AgingStatistics = "False" Then
                Me.TabControl1.TabPages.RemoveAt(10)
            End If
        Catch ex As Exception

        End Try

        Try
            If Me.DataGridView10.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(9)
            End If
        Catch ex As Exception

        End Try

        Try

            If Me.DataGridView9.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(8)
            End If
        Catch ex As Exception

        End Try

        Try

            If Me.DataGridView8.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(7)
            End If
        Catch ex As Exception

        End Try

        Try
            If Me.DataGridView7.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(6)
            End If
        Catch ex As Exception

        End Try

        Try
            If Me.DataGridView6.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(5)
            End If
        Catch ex As Exception

        End Try

        Try
            If Me.DataGridView5.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(4)
            End If
        Catch ex As Exception

        End Try

        Try
            If Me.DataGridView4.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(3)
            End If
        Catch ex As Exception

        End Try

        Try

            If Me.DataGridView3.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(2)
            End If
        Catch ex As Exception

        End Try

        Try
            If Me.DataGridView2.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try

        Try
            If Me.DataGridView1.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(0)
            End If
        Catch ex As Exception

        End Try

        UpDateMyStatus()
        Cbo_LoadTab.SelectedIndex = 0

        For Each Clmn In DataGridView1.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next

        For Each Clmn In DataGridView2.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next

        For Each Clmn In DataGridView3.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next

        For Each Clmn In DataGridView4.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next
        For Each Clmn In DataGridView5.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next
        For Each Clmn In DataGridView6.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next
        For Each Clmn In DataGridView7.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next
        For Each Clmn In DataGridView8.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                        Clmn.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next
        For Each Clmn In DataGridView9.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next
        For Each Clmn In DataGridView10.Columns

            Dim ClmnTyp As String = CType(Clmn, DataGridViewColumn).ValueType.FullName
            Select Case ClmnTyp
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Clmn.tag = "S"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Clmn.tag = "c"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim HFName As String = Nothing
                    HFName = Clmn.tostring
                    If HFName.Contains("Count") Then
                    Else
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    Clmn.tag = "D"
                    Clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End Select
        Next


        Try
            If DataGridView1.Columns.Count > 0 Then DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView2.Columns.Count > 0 Then DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView3.Columns.Count > 0 Then DataGridView3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView4.Columns.Count > 0 Then DataGridView4.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView5.Columns.Count > 0 Then DataGridView5.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView6.Columns.Count > 0 Then DataGridView6.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView7.Columns.Count > 0 Then DataGridView7.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView8.Columns.Count > 0 Then DataGridView8.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView9.Columns.Count > 0 Then DataGridView9.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView10.Columns.Count > 0 Then DataGridView10.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


            If DataGridView1.Columns.Count > 1 Then DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView2.Columns.Count > 1 Then DataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView3.Columns.Count > 1 Then DataGridView3.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView4.Columns.Count > 1 Then DataGridView4.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView5.Columns.Count > 1 Then DataGridView5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView6.Columns.Count > 1 Then DataGridView6.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView7.Columns.Count > 1 Then DataGridView7.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView8.Columns.Count > 1 Then DataGridView8.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView9.Columns.Count > 1 Then DataGridView9.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView10.Columns.Count > 1 Then DataGridView10.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        Catch ex As Exception

        End Try

        If DisplayType Is Nothing Then
            Me.DataGridView1.Cursor = Cursors.Default
            Me.DataGridView2.Cursor = Cursors.Default
            Me.DataGridView3.Cursor = Cursors.Default
            Me.DataGridView4.Cursor = Cursors.Default
            Me.DataGridView5.Cursor = Cursors.Default
            Me.DataGridView6.Cursor = Cursors.Default
            Me.DataGridView7.Cursor = Cursors.Default
            Me.DataGridView8.Cursor = Cursors.Default
            Me.DataGridView9.Cursor = Cursors.Default
            Me.DataGridView10.Cursor = Cursors.Default
        ElseIf DisplayType = "Details" Then
            Me.DataGridView1.Cursor = Cursors.Default
            Me.DataGridView2.Cursor = Cursors.Default
            Me.DataGridView3.Cursor = Cursors.Default
            Me.DataGridView4.Cursor = Cursors.Default
            Me.DataGridView5.Cursor = Cursors.Default
            Me.DataGridView6.Cursor = Cursors.Default
            Me.DataGridView7.Cursor = Cursors.Default
            Me.DataGridView8.Cursor = Cursors.Default
            Me.DataGridView9.Cursor = Cursors.Default
            Me.DataGridView10.Cursor = Cursors.Default
        Else
            Me.DataGridView1.Cursor = Cursors.Hand
            Me.DataGridView2.Cursor = Cursors.Hand
            Me.DataGridView3.Cursor = Cursors.Hand
            Me.DataGridView4.Cursor = Cursors.Hand
            Me.DataGridView5.Cursor = Cursors.Hand
            Me.DataGridView6.Cursor = Cursors.Hand
            Me.DataGridView7.Cursor = Cursors.Hand
            Me.DataGridView8.Cursor = Cursors.Hand
            Me.DataGridView9.Cursor = Cursors.Hand
            Me.DataGridView10.Cursor = Cursors.Hand
        End If

        Me.BringToFront()

    End Sub

End Class
