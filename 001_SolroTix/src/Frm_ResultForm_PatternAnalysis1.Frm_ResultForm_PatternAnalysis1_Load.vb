Option Compare Text
Imports System.Data.OleDb
#Disable Warning IDE1006 ' Naming Styles
Partial Public Class Frm_ResultForm_PatternAnalysis1
#Enable Warning IDE1006 ' Naming Styles
    Inherits System.Windows.Forms.Form

    Private Sub Frm_ResultForm_PatternAnalysis1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Sel As String = Nothing
        Dim QuerySummary As String = Nothing
        Try
            For x As Integer = 0 To gRESelFld_ToDis.Count - 1
                QuerySummary = QuerySummary & "[" & gRESelFld_ToDis.Item(x).ToString & "],"
            Next
            QuerySummary = QuerySummary.TrimEnd(","c)
        Catch ex As Exception
        End Try
        If Pub_Quadrant1 = "True" Then
            If gCFPatternOptions = "Details" Then
                Sel = "SELECT " & QuerySummary & " FROM [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " Group By [" & gReMaxVal1 & "]," & QuerySummary & ""
            ElseIf gCFPatternOptions = "Summary" Then
                Sel = "SELECT 'Q1' As Type, " & gReFirstFld & ", Count(" & gReFirstFld & ") AS Count_" & gReFirstFld & " FROM  [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " GROUP BY " & gReFirstFld & " HAVING Count(" & gReFirstFld & ")>=1 order by  " & gReFirstFld & ""
            End If
            Ds = New DataSet
            Dim Condb As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo = True Then
                    Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            Condb.Open()
            Dim OleDbCommand As OleDbCommand = New OleDbCommand()
            OleDbCommand.Connection = Condb
            OleDbCommand.CommandText = Sel
            Dim reader As OleDbDataReader = OleDbCommand.ExecuteReader()
            Dim DataAdp As OleDbDataAdapter = New OleDbDataAdapter(Sel, Condb)
            DataAdp.Fill(Ds)
            DataGridView1.DataSource = Ds.Tables(0)
            OleDbCommand.Cancel()
            Condb.Close()
            Cond_Quadrant1 = "And " & gReSecFld & " < " & gReMinVal & "" ' changed for Below Max,below min
            TabControl1.TabPages.Item(0).Text = "Quadrant-1"
            TabControl1.TabPages.Item(1).Text = "Quadrant-2"
            TabControl1.TabPages.Item(2).Text = "Quadrant-3"
            TabControl1.TabPages.Item(3).Text = "Quadrant-4"
        End If
        If Pub_Quadrant2 = "True" Then
            If gCFPatternOptions = "Details" Then
                Sel = "SELECT " & QuerySummary & " FROM [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " Group By [" & gReMaxVal1 & "]," & QuerySummary & ""
            ElseIf gCFPatternOptions = "Summary" Then
                Sel = "SELECT 'Q2' As Type," & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfDups FROM  [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " GROUP BY " & gReFirstFld & " HAVING Count(" & gReFirstFld & ")>=1 order by  " & gReFirstFld & ""
            End If
            Ds = New DataSet
            Dim Condb As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo = True Then
                    Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            Condb.Open()
            Dim OleDbCommand As OleDbCommand = New OleDbCommand()
            OleDbCommand.Connection = Condb
            OleDbCommand.CommandText = Sel
            Dim reader As OleDbDataReader = OleDbCommand.ExecuteReader()
            Dim DataAdp As OleDbDataAdapter = New OleDbDataAdapter(Sel, Condb)
            DataAdp.Fill(Ds)
            DataGridView2.DataSource = Ds.Tables(0)
            OleDbCommand.Cancel()
            Condb.Close()
            Cond_Quadrant2 = "And " & gReSecFld & " < " & gReMinVal & ""
        End If
        If Pub_Quadrant3 = "True" Then
            If gCFPatternOptions = "Details" Then
                Sel = "SELECT " & QuerySummary & " FROM [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " Group By [" & gReMaxVal1 & "]," & QuerySummary & ""
            ElseIf gCFPatternOptions = "Summary" Then
                Sel = "SELECT 'Q3' As Type," & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfDups FROM  [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " GROUP BY " & gReFirstFld & " HAVING Count(" & gReFirstFld & ")>=1 order by  " & gReFirstFld & ""
            End If
            Ds = New DataSet
            Dim Condb As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo = True Then
                    Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            Condb.Open()
            Dim OleDbCommand As OleDbCommand = New OleDbCommand()
            OleDbCommand.Connection = Condb
            OleDbCommand.CommandText = Sel
            Dim reader As OleDbDataReader = OleDbCommand.ExecuteReader()
            Dim DataAdp As OleDbDataAdapter = New OleDbDataAdapter(Sel, Condb)
            DataAdp.Fill(Ds)
            DataGridView3.DataSource = Ds.Tables(0)
            OleDbCommand.Cancel()
            Condb.Close()
            Cond_Quadrant3 = "And " & gReSecFld & " > " & gReMinVal & ""
        End If
        If Pub_Quadrant4 = "True" Then
            If gCFPatternOptions = "Details" Then
                Sel = "SELECT " & QuerySummary & " FROM [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " Group By [" & gReMaxVal1 & "]," & QuerySummary & ""
            ElseIf gCFPatternOptions = "Summary" Then
                Sel = "SELECT 'Q4' As Type," & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfDups FROM  [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " GROUP BY " & gReFirstFld & " HAVING Count(" & gReFirstFld & ")>=1 order by  " & gReFirstFld & ""
            End If
            Ds = New DataSet
            Dim Condb As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo = True Then
                    Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            Condb.Open()
            Dim OleDbCommand As OleDbCommand = New OleDbCommand()
            OleDbCommand.Connection = Condb
            OleDbCommand.CommandText = Sel
            Dim reader As OleDbDataReader = OleDbCommand.ExecuteReader()
            Dim DataAdp As OleDbDataAdapter = New OleDbDataAdapter(Sel, Condb)
            DataAdp.Fill(Ds)
            DataGridView4.DataSource = Ds.Tables(0)
            OleDbCommand.Cancel()
            Condb.Close()
            Cond_Quadrant4 = "And " & gReSecFld & " > " & gReMinVal & "" ' changed for Above Max ,above min
        End If
        If Pub_Quadrant5 = "True" Then
            If gCFPatternOptions = "Details" Then
                Sel = "SELECT " & QuerySummary & ",'Q1' As [Pattern_Analysis_Type] FROM [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " UNION All SELECT " & QuerySummary & ",'Q2' As [Pattern_Analysis_Type] FROM [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " UNION ALL SELECT " & QuerySummary & ",'Q3' As [Pattern_Analysis_Type] FROM [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " UNION ALL SELECT " & QuerySummary & ",'Q4' As [Pattern_Analysis_Type] FROM [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " Group By [" & gReMaxVal1 & "]," & QuerySummary & ""
            ElseIf gCFPatternOptions = "Summary" Then
                Sel = "SELECT 'Q1' As Type," & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfDups FROM  [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " GROUP BY " & gReFirstFld & " HAVING Count(" & gReFirstFld & ")>=1 UNION All SELECT 'Q2' As Type," & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfDups FROM  [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " GROUP BY " & gReFirstFld & " HAVING Count(" & gReFirstFld & ")>=1 UNION ALL SELECT 'Q3' As Type," & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfDups FROM  [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " GROUP BY " & gReFirstFld & " HAVING Count(" & gReFirstFld & ")>=1 UNION ALL SELECT 'Q4' As Type," & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfDups FROM  [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " GROUP BY " & gReFirstFld & " HAVING Count(" & gReFirstFld & ")>=1 order by Type, " & gReFirstFld & ""
            End If
            Ds = New DataSet
            Dim Condb As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo = True Then
                    Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        Condb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        Condb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            Condb.Open()
            Dim OleDbCommand As OleDbCommand = New OleDbCommand()
            OleDbCommand.Connection = Condb
            OleDbCommand.CommandText = Sel
            Dim reader As OleDbDataReader = OleDbCommand.ExecuteReader()
            Dim DataAdp As OleDbDataAdapter = New OleDbDataAdapter(Sel, Condb)
            DataAdp.Fill(Ds)
            DataGridView5.DataSource = Ds.Tables(0)
            OleDbCommand.Cancel()
            Condb.Close()
        End If
        If Pub_Quadrant5 = "False" Then
            TabControl1.TabPages.RemoveAt(4)
        End If
        If Pub_Quadrant4 = "False" Then
            TabControl1.TabPages.RemoveAt(3)
        End If
        If Pub_Quadrant3 = "False" Then
            TabControl1.TabPages.RemoveAt(2)
        End If
        If Pub_Quadrant2 = "False" Then
            TabControl1.TabPages.RemoveAt(1)
        End If
        If Pub_Quadrant1 = "False" Then
            TabControl1.TabPages.RemoveAt(0)
        End If
        Try
            Decimals()
        Catch ex As Exception
        End Try
    End Sub
End Class
