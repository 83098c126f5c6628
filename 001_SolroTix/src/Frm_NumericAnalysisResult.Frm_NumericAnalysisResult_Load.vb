Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form
    Public Sub Frm_NumericAnalysisResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Try

            Cbo_LoadTab.Items.Add("--None--")


        Catch ex As Exception


        End Try

        If gReGroupBy = Nothing Then

            Btn_Extract.Visible = False

            TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)


        Else
            Btn_Extract.Visible = True
        End If

        Dim QryFld As String = Nothing

        DT1 = New DataTable
        DT2 = New DataTable
        DT3 = New DataTable
        DT4 = New DataTable
        DT5 = New DataTable
        DT6 = New DataTable
        DT7 = New DataTable
        DT8 = New DataTable

        DT9 = New DataTable

        MergeDataSet = New DataSet
        MergeDataTable = New DataTable

        Try

            For a As Integer = 0 To gRESelFld_ToDis.Count - 1
                QryFld = QryFld & "[" & gRESelFld_ToDis(a).ToString & "],"
            Next
            QryFld = QryFld.TrimEnd(",")


        Catch ex As Exception


        End Try

        For i As Integer = 0 To gUpperBound.Count - 1

            P_Re1 = 0
            P_Re2 = 0

            Try
                P_Re1 = CInt(gLowerBound(i))

            Catch ex As Exception


            End Try

            Try
                P_Re2 = CInt(gUpperBound(i))

            Catch ex As Exception


            End Try

            Dim sSqlQuery As String = Nothing
            Dim UFH_SQL As String = Nothing
            Dim CUsnParam As OleDbParameter() = Nothing
            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sSqlQuery = "Select " & QryFld & " from [" & tabname & "] WHERE  " & gReFirstFld & " >= " & P_Re1 & " and " & gReFirstFld & "<= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                Else

                    sSqlQuery = "Select " & gReGroupBy & ", " & gReFirstFld & ", Count(" & gReFirstFld & ") as [Count_" & gReFirstFld.Replace("[", "").Replace("]", "") & "]," & "Sum(" & gReFirstFld & ") as [Sum_" & gReFirstFld.Replace("[", "").Replace("]", "") & "]" & " from [" & tabname & "] WHERE  " & gReFirstFld & " >= " & P_Re1 & " and " & gReFirstFld & "<= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & gReGroupBy & "," & gReFirstFld & " "


                End If


            End If

            Ds = New DataSet
            Ds1 = New DataSet
            Ds2 = New DataSet
            Ds3 = New DataSet
            Ds4 = New DataSet
            Ds5 = New DataSet
            Ds6 = New DataSet
            Ds7 = New DataSet
            Ds8 = New DataSet
            Ds9 = New DataSet
            Ds10 = New DataSet


            If Svr_sCAAT_Active = False Then

                Dim cmd1, cmd As OleDbCommand
                Dim Dr As OleDbDataReader
                cmd1 = Nothing : cmd = Nothing : Dr = Nothing
                Dim da As OleDbDataAdapter = Nothing

                Dim conStr1 As OleDbConnection
                If gFName = "JoinSheets" Or gFName = "RelationShipBuilder" Or gFName = "AuthenticationCheck" Or gFName = "GSTR2Matching" Then
                    conStr1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        conStr1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                    Else
                        If gFName = "NumGaps" Or gFName = "DateGaps" Or gFName = "Periodicity" Or gFName = "CharGaps" Or gFName = "DateDifference" Or gFName = "CompareFiles" Or gFName = "Consolidate Report" Then
                            conStr1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            conStr1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                        End If
                    End If
                End If

                conStr1.Open()
                Try
                    cmd = New OleDbCommand
                    cmd.Connection = conStr1
                    cmd.CommandText = sSqlQuery
                    Dr = cmd.ExecuteReader()
                    da = New OleDbDataAdapter(sSqlQuery, conStr1)
                    da.Fill(Ds)
                    cmd.Cancel()
                Finally
                    If Dr IsNot Nothing Then Dr.Close()
                    conStr1.Close()
                End Try
            End If

            If i = 0 Then

                DataGridView1.DataSource = Ds.Tables(0)
                DT1 = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("Strata-1")

            ElseIf i = 1 Then

                DataGridView2.DataSource = Ds.Tables(0)


                DT2 = Ds.Tables(0)


                Cbo_LoadTab.Items.Add("Strata-2")

            ElseIf i = 2 Then
                DataGridView3.DataSource = Ds.Tables(0)
                DT3 = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("Strata-3")
            ElseIf i = 3 Then
                DataGridView4.DataSource = Ds.Tables(0)
                DT4 = Ds.Tables(0)


                Cbo_LoadTab.Items.Add("Strata-4")
            ElseIf i = 4 Then
                DataGridView5.DataSource = Ds.Tables(0)
                DT5 = Ds.Tables(0)


                Cbo_LoadTab.Items.Add("Strata-5")
            ElseIf i = 5 Then
                DataGridView6.DataSource = Ds.Tables(0)
                DT6 = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("Strata-6")
            ElseIf i = 6 Then
                DataGridView7.DataSource = Ds.Tables(0)
                DT7 = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("Strata-7")
            ElseIf i = 7 Then
                DataGridView8.DataSource = Ds.Tables(0)
                DT8 = Ds.Tables(0)


                Cbo_LoadTab.Items.Add("Strata-8")
            ElseIf i = 8 Then
                DataGridView9.DataSource = Ds.Tables(0)
                DT9 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-9")

            ElseIf i = 9 Then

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

            Cbo_LoadTab.Items.Add("Strata-All")


        Catch ex As Exception

        End Try


        Try


            N1_cDs.Tables.Add(DT1.Copy)
            N2_cDs.Tables.Add(DT2.Copy)
            N3_cDs.Tables.Add(DT3.Copy)
            N4_cDs.Tables.Add(DT4.Copy)
            N5_cDs.Tables.Add(DT5.Copy)
            N6_cDs.Tables.Add(DT6.Copy)
            N7_cDs.Tables.Add(DT7.Copy)
            N8_cDs.Tables.Add(DT8.Copy)
            N9_cDs.Tables.Add(DT9.Copy)
            NA_cDs.Tables.Add(MergeDataTable.Copy)


        Catch ex As Exception

        End Try


        If NumStatistics = "True" Then

            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")

        End If

        Try
            If NumStatistics = "False" Then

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


        For Each ColumnFound As DataGridViewColumn In DataGridView1.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next
        For Each ColumnFound As DataGridViewColumn In DataGridView2.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next
        For Each ColumnFound As DataGridViewColumn In DataGridView3.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next
        For Each ColumnFound As DataGridViewColumn In DataGridView4.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next
        For Each ColumnFound As DataGridViewColumn In DataGridView5.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next
        For Each ColumnFound As DataGridViewColumn In DataGridView6.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next
        For Each ColumnFound As DataGridViewColumn In DataGridView7.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next
        For Each ColumnFound As DataGridViewColumn In DataGridView8.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next
        For Each ColumnFound As DataGridViewColumn In DataGridView9.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next
        For Each ColumnFound As DataGridViewColumn In DataGridView10.Columns
            Select Case ColumnFound.ValueType.FullName

                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    ColumnFound.tag = "S"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ColumnFound.tag = "c"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim CheckStr As String = Nothing
                    CheckStr = ColumnFound.ToString()


                    If CheckStr.Contains("Count") Then
                        'Do Nothing
                    Else

                        ColumnFound.DefaultCellStyle.Format = "N2"

                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    ColumnFound.tag = "D"
                    ColumnFound.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        Try
            DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView4.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView5.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView6.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView7.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView8.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView9.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView10.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView3.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView4.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView6.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView7.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView8.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView9.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView10.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        Catch ex As Exception

        End Try


        GlobalVariable1.EndProgressBar()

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
        Else
            If DisplayType = "Details" Then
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
        End If


        Me.BringToFront()

    End Sub

End Class
