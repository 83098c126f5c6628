Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    Public Sub Code2ReadMonthAndYear()
        Try
            If gReGroupBy <> Nothing Then
                gReGroupBy = gReGroupBy.TrimEnd(","c)
            End If
            Dim Query1 As String

            Query1 = "SELECT  iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month], iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year] " & gReComma & gReGroupByQry & ", " & gRePeriodType & " FROM (SELECT datediff('m',0, " & gReFirstFld & ") as MonthOffset " & gReComma & gReGroupBy & ", " & gReSecFld & " FROM [" & tabname & "] " & gReActualcond & ") x  GROUP BY  MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset"
            Dim DS As New DataSet
            Dim cmdcondition As OleDbCommand = Nothing
            Dim da As OleDbDataAdapter = Nothing
            Dim my_conn As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                my_conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo = True Then
                    my_conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then

                        my_conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                    Else
                        my_conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            my_conn.Open()

            ' This holds the cmd value 
            Dim cmd As New System.Data.OleDb.OleDbCommand
            cmd.Connection = my_conn
            cmd.CommandText = Query1
            Dim DR3 As OleDb.OleDbDataReader = cmd.ExecuteReader

            ' This holds the adapter
            Dim SDA_d As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(Query1, my_conn)
            SDA_d.Fill(DS)

            cmd.Cancel()
            my_conn.Close()

            MyDataGridView1.DataSource = DS.Tables(0)
        Catch ex As Exception

        End Try

    End Sub
End Class
