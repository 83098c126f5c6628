Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    Public Sub Frm_AgingAnalysisResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            'auto Adding the Dynamic ComboBox
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception
        End Try
        Try
            If gReGroupBy = Nothing Then
                Me.Btn_Extract.Visible = False
                Me.TabControl1.TabPages.RemoveAt(Me.TabControl1.TabPages.Count - 1)
            Else
                Me.Btn_Extract.Visible = True
            End If
        Catch ex As Exception

        End Try
        Dim grpby As String = Nothing
        MergeDataSet = New DataSet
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
            For RowId As Integer = 0 To gRESelFld_ToDis.Count - 1
                grpby = grpby + "[" + gRESelFld_ToDis(RowId).ToString + "],"
            Next
            grpby = grpby.TrimEnd(",")
        Catch ex As Exception
        End Try

        For i As Integer = 0 To gLowerBound.Count - 1
            P_Re1 = 0
            P_Re2 = 0
            Try
                P_Re1 = gLowerBound.Item(i)
            Catch ex As Exception
            End Try
            Try
                P_Re2 = gLowerBound.Item(i + 1)
            Catch ex As Exception
            End Try

            Dim sSql1 As String = Nothing
            Dim sSql2 As String = Nothing
            Dim cmd_para() As OleDbParameter = Nothing

            If Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    sSql1 = "Select " & grpby & " from [" & tabname & "] WHERE DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & P_Re1 & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    sSql1 = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "]" & ",Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & P_Re1 & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & gReGroupBy & "," & gReFirstFld & ""
                End If
            End If
            Ds = New DataSet

            If Svr_sCAAT_Active = False Then
                Dim dcom As OleDbCommand = Nothing
                Dim dAdp As OleDbDataAdapter = Nothing
                Dim cnn As OleDbConnection

                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" _
                        Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                    End If
                End If


                cnn.Open()
                Try
                    dcom = New OleDbCommand
                    dcom.Connection = cnn
                    dcom.CommandText = sSql1
                    Dim da1 As New OleDbDataAdapter(sSql1, cnn)
                    da1.Fill(Ds)
                    dcom.Cancel()
                Finally
                    cnn.Close()
                End Try
            End If


            If i = 0 Then
                DataGridView1.DataSource = Ds.Tables(0)
                DT1 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-1")
            ElseIf i = 1 Then
                DataGridView2.DataSource = Ds.Tables(0)
                DT2 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-2")
            ElseIf i = 2 Then
                DataGridView3.DataSource = Ds.Tables(0)
                DT3 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-3")
            ElseIf i = 3 Then
                DataGridView4.DataSource = Ds.Tables(0)
                DT4 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-4")
            ElseIf i = 4 Then
                DataGridView5.DataSource = Ds.Tables(0)
                DT5 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-5")
            ElseIf i = 5 Then
                DataGridView6.DataSource = Ds.Tables(0)
                DT6 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-6")
            ElseIf i = 6 Then
                DataGridView7.DataSource = Ds.Tables(0)
                DT7 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-7")
            ElseIf i = 7 Then
                DataGridView8.DataSource = Ds.Tables(0)
                DT8 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-8")
            ElseIf i = 8 Then
                DataGridView9.DataSource = Ds.Tables(0)
                DT9 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("AgingRule-9")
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
            If DataGridView10.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(9)
            End If
        Catch ex As Exception
        End Try

        Try
            If DataGridView9.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(8)
            End If
        Catch ex As Exception
        End Try

        Try
            If DataGridView8.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(7)
            End If
        Catch ex As Exception
        End Try

        Try
            If DataGridView7.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(6)
            End If
        Catch ex As Exception
        End Try

        Try
            If DataGridView6.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(5)
            End If
        Catch ex As Exception
        End Try

        Try
            If DataGridView5.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(4)
            End If
        Catch ex As Exception
        End Try

        Try
            If DataGridView4.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(3)
            End If
        Catch ex As Exception
        End Try

        Try
            If DataGridView3.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(2)
            End If
        Catch ex As Exception
        End Try

        Try
            If DataGridView2.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception
        End Try
        Try
            If DataGridView1.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(0)
            End If
        Catch ex As Exception

        End Try

        UpDateMyStatus()

        Me.Cbo_LoadTab.SelectedIndex = 0

        For Each col In DataGridView1.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else

                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next

        For Each col In DataGridView2.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else

                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each col In DataGridView3.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else

                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each col In DataGridView4.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else

                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each col In DataGridView5.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else

                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each col In DataGridView6.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else

                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each col In DataGridView7.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else

                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each col In DataGridView8.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else
                    col.DefaultCellStyle.Format = "N2"
                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each col In DataGridView9.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else

                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each col In DataGridView10.Columns
            Dim colType As String = CType(col, DataGridViewColumn).ValueType.FullName
            If colType = "S" OrElse colType = "System.String" OrElse colType = "System.Boolean" OrElse colType = "System.Byte" OrElse colType = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf colType = "N" OrElse colType = "c" OrElse colType = "System.Decimal" OrElse colType = "System.Double" OrElse colType = "System.Int16" OrElse colType = "System.Int32" OrElse colType = "System.Int64" OrElse colType = "System.SByte" OrElse colType = "System.Single" OrElse colType = "System.UInt16" OrElse colType = "System.UInt32" OrElse colType = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim strColumnName = ""
                strColumnName = col.ToString
                If strColumnName.Contains("Count") Then

                Else

                End If
            ElseIf colType = "D" OrElse colType = "System.DateTime" OrElse colType = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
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

        EndProgressBar()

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
            If DisplayType = "Details" Then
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
        End If


        Me.BringToFront()

    End Sub

End Class
