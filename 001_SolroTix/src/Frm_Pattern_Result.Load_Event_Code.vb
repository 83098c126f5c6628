Option Compare Text
Imports System.Data.OleDb
Imports SolroTix.MainFrame_eCAAT_SqlBuilder
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Management
Imports WINCER_RE
Imports System.Text.RegularExpressions
Imports WINCER_HTMLVIEW
Imports System.Data.DataRowCollection
Imports Microsoft.Win32
Imports Microsoft_Office_Tools_VSTO
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "


    Public Sub Load_Event_Code()

        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False 'Modified for CAATTB-2977
        End If

        Try
            TabControl1.TabPages.RemoveAt(10)
        Catch ex As Exception

        End Try

        If gCFClusterOptions = "Details" Then
            Try
                TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
            Catch ex As Exception

            End Try
        End If
        ' The page at index 10 now is the one removed at the end when both statistics flags are off.
        Dim StatsPage As TabPage = Nothing
        If TabControl1.TabPages.Count > 10 Then StatsPage = TabControl1.TabPages(10)

        If gCFClusterOptions = "Summary_FreeInterval" Then            '4245 - Pattern Analysis-Free Grouping Range
            Dim p As String = Nothing
            Dim Ds2 As New DataSet                                      'reporting error in summary
            Dim Dt2 As New DataTable
            Dim Ds_7 As String

            Dim k As Integer = 0
            Try
                For k = 0 To gRESelFld_ToDis.Count - 1
                    p = p & "[" & gRESelFld_ToDis(k).ToString & "],"     'reporting error in summary
                Next
                p = p.TrimEnd(",")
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
            Dim M As String = Nothing
            Dim MINVAL As OleDbParameter() = Nothing

            Dim Ds_5 As String = Nothing
            Dim Ds_6 As String = Nothing
            Dim Ds_8 As String = Nothing
            Dim Ds_9 As String = Nothing
            Ary_Min = 0
            Ary_Min1 = 0
            Dim maxValue = Integer.MinValue
            Dim minValue = Integer.MaxValue
            For Each v As Integer In Perc_Ary_MinVal
                maxValue = Math.Max(maxValue, v)
                minValue = Math.Min(minValue, v)
            Next
            Ary_Min = minValue

            Dim maxValue1 = Integer.MinValue
            Dim minValue1 = Integer.MaxValue
            For Each v1 As Integer In Perc_Ary_MinVal1
                maxValue1 = Math.Max(maxValue1, v1)
                minValue1 = Math.Min(minValue1, v1)
            Next
            Ary_Min1 = minValue1
            If Svr_sCAAT_Active = False Then
                Ds_5 = "select 'Upperbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " > " & maxValue & ") and (" & gReSecFld & " > " & maxValue1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "              ' modified for CASEEWB-8025


                Ds_6 = "Select 'Lowerbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "
                Ds_8 = "Select 'OutOfRange' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and " & "(" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and " & "(" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "       ' modified for CASEEWB-8025            
            End If
            For kkj = 0 To Perc_Ary_StartVal.Count - 1
                P_Re1 = 0
                P_Re2 = 0
                P_Re1 = Perc_Ary_StartVal(kkj)
                P_Re2 = Perc_Ary_EndVal(kkj)

                If Svr_sCAAT_Active = False Then
                    Ds_9 = "Select 'C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "           '4245 - Pattern Analysis-Free Grouping Range
                End If
                Ds_7 = Ds_7 + Ds_9
            Next
            Ds_7 = (Ds_5 & Ds_6 & Ds_8 & Ds_7).TrimEnd(" ")
            Ds_7 = Ds_7.TrimEnd("l")
            Ds_7 = Ds_7.TrimEnd("l")
            Ds_7 = Ds_7.TrimEnd("A")
            Ds_7 = Ds_7.TrimEnd(" ")
            Ds_7 = Ds_7.TrimEnd("n")
            Ds_7 = Ds_7.TrimEnd("o")
            Ds_7 = Ds_7.TrimEnd("i")
            Ds_7 = Ds_7.TrimEnd("n")
            Ds_7 = Ds_7.TrimEnd("U")
            Ds_7 = Ds_7.TrimEnd(" ")

            M = Ds_7

            Ds = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim cmd As OleDbCommand = Nothing
                Dim adp As OleDbDataAdapter = Nothing
                Dim con As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ElseIf gREeCAATDemo = True Then
                    con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then    'added for CASEEWB-5975
                        con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If

                con.Open()
                Try
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = M
                Dim Dr As OleDbDataReader = cmd.ExecuteReader
                adp = New OleDbDataAdapter(M, con)
                adp.Fill(Ds)
                DataGridView1.DataSource = Ds.Tables(0)
                cmd.Cancel()
                Finally
                con.Close()
                End Try
            End If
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

            For Each c In DataGridView1.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName
                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
            End If

            Me.BringToFront()

        Else 'added for CASEEWB-4006

            Dim Ds_0 As String = Nothing
            Dim Ds2 As New DataSet
            Dim Dt2 As New DataTable

            Dim i As Integer = 0

            Try
                For i = 0 To gRESelFld_ToDis.Count - 1
                    Ds_0 = Ds_0 & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
                Next
                Ds_0 = Ds_0.TrimEnd(",")
            Catch ex As Exception
            End Try

            If gCFClusterOptions = "Details" Then
                For p = 0 To Perc_Ary_StartVal.Count - 1
                    P_Re1 = 0
                    P_Re2 = 0
                    Try
                        P_Re1 = Perc_Ary_StartVal(p)
                    Catch ex As Exception
                    End Try
                    Try
                        P_Re2 = Perc_Ary_EndVal(p)
                    Catch ex As Exception
                    End Try
                    Try
                        tabname = tabname.Replace("'", "")
                    Catch ex As Exception
                    End Try

                    Dim M As String = Nothing
                    Dim Ds_5 As String = Nothing
                    Dim MINVAL As OleDbParameter() = Nothing
                    If Svr_sCAAT_Active = False Then
                        If gReGroupBy = Nothing Then
                            M = "Select " & "'C " & p + 1 & ".1" & "' As C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            M = "Select " & "'C " & p + 1 & ".1" & "' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReMinVal & "" ' modified for  CASEEWB-2930

                        End If

                    End If
                    Ds = New DataSet
                    If Svr_sCAAT_Active = False Then
                        Dim cmd As OleDbCommand = Nothing
                        Dim adp As OleDbDataAdapter = Nothing
                        Dim con As OleDbConnection
                        If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        ElseIf gREeCAATDemo = True Then
                            con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then    'added for CASEEWB-5975
                                con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            Else
                                con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                            End If
                        End If
                        con.Open()
                        Try
                        cmd = New OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = M
                        Dim Dr As OleDbDataReader = cmd.ExecuteReader
                        adp = New OleDbDataAdapter(M, con)
                        adp.Fill(Ds)
                        cmd.Cancel()
                        Finally
                        con.Close()
                        End Try
                    End If

                    Try
                        If Pattern_Result = "Ascending" Then
                            If Pattern_Result_Sort = "Count" Then
                                Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then

                                Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"

                            End If
                        ElseIf Pattern_Result = "Descending" Then
                            If Pattern_Result_Sort = "Count" Then
                                Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then

                                Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"

                            End If
                        End If

                    Catch ex As Exception
                    End Try

                    If p = 0 Then
                        DataGridView1.DataSource = Ds.Tables(0)
                        DT1 = Ds.Tables(0)
                    ElseIf p = 1 Then
                        DataGridView2.DataSource = Ds.Tables(0)
                        DT2 = Ds.Tables(0)
                    ElseIf p = 2 Then
                        DataGridView3.DataSource = Ds.Tables(0)
                        DT3 = Ds.Tables(0)
                    ElseIf p = 3 Then
                        DataGridView4.DataSource = Ds.Tables(0)
                        DT4 = Ds.Tables(0)
                    ElseIf p = 4 Then
                        DataGridView5.DataSource = Ds.Tables(0)
                        DT5 = Ds.Tables(0)
                    ElseIf p = 5 Then
                        DataGridView6.DataSource = Ds.Tables(0)
                        DT6 = Ds.Tables(0)
                    ElseIf p = 6 Then
                        DataGridView7.DataSource = Ds.Tables(0)
                        DT7 = Ds.Tables(0)
                    ElseIf p = 7 Then
                        DataGridView8.DataSource = Ds.Tables(0)
                        DT8 = Ds.Tables(0)

                    ElseIf p = 8 Then
                        DataGridView9.DataSource = Ds.Tables(0)
                        DT9 = Ds.Tables(0)
                    ElseIf p = 9 Then

                    End If
                Next
            ElseIf gCFClusterOptions = "Summary" Then
                AllSummary()
            End If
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
            For Each c In DataGridView1.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName
                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            For Each c In DataGridView2.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName

                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c In DataGridView3.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName

                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c In DataGridView4.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName

                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c In DataGridView5.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName

                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c In DataGridView6.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName

                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c In DataGridView7.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName

                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c In DataGridView8.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName

                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c In DataGridView9.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName

                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c In DataGridView10.Columns
                Dim t As String
                t = DirectCast(c, DataGridViewTextBoxColumn).ValueType.FullName

                Select Case t
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        'S,String,Boolean,Byte,Char
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        'N,c,decimal,double,int16,int32,int64,sbyte,single,uint16,uint32,uint64
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim AA As String = Nothing
                        AA = c.ToString
                        If AA.Contains("Count") = True Then
                        Else
                            c.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        ' d,DateTime,TimeSpan
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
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
            ElseIf DisplayType = "Details" Then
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

            If PatternStatistics = "False" And D_PatternStatistics = "False" Then
                If StatsPage IsNot Nothing Then TabControl1.TabPages.Remove(StatsPage)

            End If

        End If

    End Sub
#End Region
End Class
