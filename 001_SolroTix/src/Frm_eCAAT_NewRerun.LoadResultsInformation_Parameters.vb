' Fills two grids on the rerun form from the ReRunMst table of a local Access database through OLE
' DB. Each method clears its grid, opens its own connection, runs one fixed query and adds one
' grid row per record as an array of strings. One lists saved rerun parameter sets, newest first;
' the other counts how often each chkFunc value occurs. The two share no state beyond the form's
' grids and can be called in any order.
Imports System.Data.OleDb

Partial Public Class Frm_eCAAT_NewRerun
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are added by position, so the grid's columns must follow the same order as the 22
    ''' selected fields; records whose ResultType is '0' are left out.
    ''' </summary>
    Public Sub LoadResultsInformation_Parameters()

        ' Clearing first makes a repeated call replace the rows rather than append to them.
        DGV_RerunParameters.Rows.Clear()

        Dim Sqr_S As String

        Sqr_S = "Select " & _
            "[ActualTblName]," & _
            "[chkFunc]," & _
            "[ResultType]," & _
            "[TaskDate]," & _
            "[FirstFld]," & _
            "[SecFld]," & _
            "[MinVal]," & _
            "[MaxVal]," & _
            "[IncrVal]," & _
            "[PeriodType]," & _
            "[CondtoDisp]," & _
            "[Actualcond]," & _
            "[RngFrom]," & _
            "[RngTo]," & _
            "[groupby]," & _
            "[TblNo]," & _
            "[intfld]," & _
            "[gTopSummaryChk]," & _
            "[FilePath]," & _
            "[gRESelFld_ToDis]," & _
            "[gLowerBound]," & _
            "[gUpperBound]" & _
            " From [ReRunMst] Where [ResultType]<>'0' " & _
            " Order By TaskDate desc"

        Dim SelSql_S As String, Cmd_S As OleDbCommand = New OleDbCommand
        Dim Dr_S As OleDbDataReader = Nothing
        Dim Con_S As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

        Try
            Con_S.Open()

            SelSql_S = Sqr_S
            Cmd_S = New OleDbCommand(SelSql_S, Con_S)
            Dr_S = Cmd_S.ExecuteReader

            Dim arr() As String
            While Dr_S.Read()
                ' Convert.ToString turns a DBNull field into an empty string, so null columns show
                ' as blank cells instead of throwing.
                arr = New String() {Convert.ToString(Dr_S(0)), Convert.ToString(Dr_S(1)), Convert.ToString(Dr_S(2)), Convert.ToString(Dr_S(3)), Convert.ToString(Dr_S(4)), Convert.ToString(Dr_S(5)), Convert.ToString(Dr_S(6)), Convert.ToString(Dr_S(7)), Convert.ToString(Dr_S(8)), Convert.ToString(Dr_S(9)), Convert.ToString(Dr_S(10)), Convert.ToString(Dr_S(11)), Convert.ToString(Dr_S(12)), Convert.ToString(Dr_S(13)), Convert.ToString(Dr_S(14)), Convert.ToString(Dr_S(15)), Convert.ToString(Dr_S(16)), Convert.ToString(Dr_S(17)), Convert.ToString(Dr_S(18)), Convert.ToString(Dr_S(19)), Convert.ToString(Dr_S(20)), Convert.ToString(Dr_S(21))}
                DGV_RerunParameters.Rows.Add(arr)
            End While
            Dr_S.Close()

            Cmd_S.Cancel()
            Con_S.Close()

        Catch ex As Exception
            ' Any error is only written to the console, and rows added before the failure stay in
            ' the grid.
            Console.WriteLine(ex.Message)
        Finally
            ' Runs on both the success and failure paths; closing an already closed reader or
            ' connection has no effect.
            If Dr_S IsNot Nothing Then Dr_S.Close()
            Con_S.Close()
        End Try

    End Sub

    Public Sub LoadResultsInformation_UsageStat()

        DGV_UsageStatistics.Rows.Clear()

        Dim Sqr_S As String

        ' For example, records with chkFunc values A, A and B give the rows (A, 2) and (B, 1), and
        ' their order is not fixed because there is no Order By; Count ignores nulls, so a null
        ' chkFunc group shows 0.
        Sqr_S = "Select [chkFunc],Count([chkFunc]) As NoOfTimes From [ReRunMst] Group By [chkFunc]"

        Dim SelSql_S As String, Cmd_S As OleDbCommand = New OleDbCommand
        Dim Dr_S As OleDbDataReader = Nothing
        Dim Con_S As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

        Try
            Con_S.Open()

            SelSql_S = Sqr_S
            Cmd_S = New OleDbCommand(SelSql_S, Con_S)
            Dr_S = Cmd_S.ExecuteReader

            Dim arr() As String
            While Dr_S.Read()
                ' The second cell holds the count as text.
                arr = New String() {Convert.ToString(Dr_S(0)), Convert.ToString(Dr_S(1))}
                DGV_UsageStatistics.Rows.Add(arr)
            End While
            Dr_S.Close()

            Cmd_S.Cancel()
            Con_S.Close()

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            If Dr_S IsNot Nothing Then Dr_S.Close()
            Con_S.Close()
        End Try

    End Sub

End Class
