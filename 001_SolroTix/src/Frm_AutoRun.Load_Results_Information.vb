' Loads rerun history from the local .mdb database into this form's grids over OLE DB. Each loader
' opens its own connection, runs one SELECT against ReRunMst and then either binds the result or
' adds rows by hand. On load the form sets QuickTip from the select-state flags and then fills
' Dgv_AutoRun through LoadResultsInformation. The other three loaders fill Dgv_Sch_AutoRun,
' DGV_RerunParameters and DGV_UsageStatistics, and they run only when other code calls them.
Imports System.Data.OleDb
Imports GridViewExtensions
Imports Newtonsoft.Json
Imports System.Data.SqlClient

Partial Public Class Frm_AutoRun
    Inherits System.Windows.Forms.Form

#Region "FORM LOAD - INITIALIZE"
    Private Sub Frm_AutoRun_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The first true flag wins, so if both the Pro and BI flags are set, the Pro branch gives
        ' "Rerun". The TS branch also gives "Rerun", and BI and the fallback both give "Rerun
        ' Tasks".
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Rerun"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Rerun Tasks"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Rerun"
        Else
            QuickTip = "Rerun Tasks"
        End If

        ' Any exception from the load is swallowed, so the form still opens with an empty grid
        ' instead of failing.
        Try
            LoadResultsInformation()

        Catch ex As Exception
        End Try

        ' Runs whether or not the load above succeeded.
        CurrentFilePath = s
    End Sub
#End Region


#Region "LOADING DATA IN DATAGRID LAYOUT AUTORUN"

    Sub LoadResultsInformation()
        ' The filter extender is detached here and attached again below only when rows came back,
        ' so an empty result leaves the grid with no filter boxes.
        Me.DataGridFilterExtender1.DataGridView = Nothing
        Dgv_AutoRun.DataSource = Nothing
        Dim QryTaskAlterName As String = ""

        ' The aliases become the grid's column headers. Performed_At is the fourth column (index
        ' 3), which is the one formatted below. Rows whose ResultType is '0' are left out, and the
        ' newest TaskDate comes first.
        QryTaskAlterName = "Select [ActualTblName] As [File_Name],[chkFunc] As [Function],[ResultType] As [Result],[TaskDate] As [Performed_At],[FilePath] As [File_Path] From [ReRunMst] Where [ResultType] <> '0' Order By TaskDate Desc"

        Dim sqlQry As String
        Dim sqlcmd As New OleDbCommand

        Dim connection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            connection.Open()

            sqlQry = QryTaskAlterName
            Dim SqlRes As New DataSet
            Dim SqlAdp As New OleDb.OleDbDataAdapter(sqlQry, connection)
            Try
                ' If Fill fails, the DataSet has no table, so Tables(0) below throws into the
                ' outer Catch and the grid stays unbound.
                SqlAdp.Fill(SqlRes, "Rerun")

            Catch ex As Exception

            End Try

            Dgv_AutoRun.DataSource = SqlRes.Tables(0)
            sqlcmd.Cancel()
            connection.Close()

        Catch ex As Exception

        End Try

        ' The filter boxes are attached only when the query returned at least one row.
        If Dgv_AutoRun.Rows.Count <> 0 Then
            Me.DataGridFilterExtender1.DataGridView = Me.Dgv_AutoRun
            Try
                ' Shows a two-digit day, the full month name and a four-digit year, joined by
                ' hyphens. The Try absorbs the error when the grid has fewer than four columns.
                Me.Dgv_AutoRun.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
            Catch ex As Exception

            End Try
            ' Puts the filter boxes in the column header row and hides and clears their caption
            ' text, so every column starts unfiltered.
            Me.DataGridFilterExtender1.FilterBoxPosition = GridViewExtensions.FilterPosition.ColumnHeaderInRow
            Me.DataGridFilterExtender1.FilterTextVisible = False
            Me.DataGridFilterExtender1.FilterText = ""

        End If
    End Sub

    ''' <summary>
    ''' Fills an unbound grid by hand. Existing rows are cleared first, so a repeat call replaces
    ''' the rows rather than adding to them.
    ''' </summary>
    Sub LoadResultsInformation_AutoRun()

        Me.Dgv_Sch_AutoRun.Rows.Clear()

        Dim SelectString As String

        ' Selects 22 fields, and the row array below is filled in this same order. The row's cells
        ' therefore line up with the grid's columns by position, not by name.
        SelectString = "SELECT [ActualTblName],[chkFunc],[ResultType],[TaskDate],[FirstFld],[SecFld],[MinVal],[MaxVal],[IncrVal],[PeriodType],[CondtoDisp],[Actualcond],[RngFrom],[RngTo],[groupby],[TblNo],[intfld],[gTopSummaryChk],[FilePath],[gRESelFld_ToDis],[gLowerBound],[gUpperBound] FROM [ReRunMst] where [ResultType]<>'0'  Order By TaskDate desc"

        Dim sqlText As String
        Dim command As New OleDbCommand
        Dim reader As OleDbDataReader

        Dim connection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

        Try
            'Opening Connection
            connection.Open()

            'Defined Query into String Variable
            sqlText = SelectString

            'Executing Query into OleDbCommand object
            command = New OleDbCommand(sqlText, connection)

            'Defining reader as Executing Result in it
            reader = command.ExecuteReader()

            'Till Record(Row) Became Zero
            While reader.Read = True

                'This Creates Single Record(row)
                Dim row(21) As Object

                'Assigns Value to Cells in the Row
                row(0) = reader.Item(0)
                ' Each value keeps its stored type, so a Null field stays DBNull.Value in its cell.
                row(1) = reader.Item(1)
                ' row(21) declares 22 slots (indexes 0 to 21), one for each selected field.
                row(2) = reader.Item(2)
                row(3) = reader.Item(3)
                row(4) = reader.Item(4)
                row(5) = reader.Item(5)
                row(6) = reader.Item(6)
                row(7) = reader.Item(7)
                row(8) = reader.Item(8)
                row(9) = reader.Item(9)
                row(10) = reader.Item(10)
                row(11) = reader.Item(11)
                row(12) = reader.Item(12)
                row(13) = reader.Item(13)
                row(14) = reader.Item(14)
                row(15) = reader.Item(15)
                row(16) = reader.Item(16)
                row(17) = reader.Item(17)
                row(18) = reader.Item(18)
                row(19) = reader.Item(19)
                row(20) = reader.Item(20)
                row(21) = reader.Item(21)

                'Assigns Entire Row with Values to Datagridview  
                Dgv_Sch_AutoRun.Rows.Add(row)

            End While

            'Closing object
            reader.Close()
            command.Cancel()
            connection.Close()

        Catch ex As Exception
            ' The error is only written to the console. Rows added before the failure stay in the
            ' grid.
            Console.WriteLine(ex.Message)
        Finally
            ' Also runs on the error path. Calling Close on a connection that is already closed
            ' does nothing, so the earlier Close on the success path does no harm.
            connection.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Runs the same query as LoadResultsInformation_AutoRun and copies each row the same way, but
    ''' into DGV_RerunParameters.
    ''' </summary>
    Sub LoadResultsInformation_Parameters()
        Me.DGV_RerunParameters.Rows.Clear()
        Dim SelectString As String

        SelectString = "SELECT [ActualTblName],[chkFunc],[ResultType],[TaskDate],[FirstFld],[SecFld],[MinVal],[MaxVal],[IncrVal],[PeriodType],[CondtoDisp],[Actualcond],[RngFrom],[RngTo],[groupby],[TblNo],[intfld],[gTopSummaryChk],[FilePath],[gRESelFld_ToDis],[gLowerBound],[gUpperBound] FROM [ReRunMst] where [ResultType]<>'0'  Order By TaskDate desc"

        Dim sqlText As String
        Dim command As New OleDbCommand
        Dim reader As OleDbDataReader

        Dim connection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            'Opening Connection
            connection.Open()

            'Defined Query into String Variable
            sqlText = SelectString

            'Executing Query into OleDbCommand object
            command = New OleDbCommand(sqlText, connection)

            'Defining reader as Executing Result in it
            reader = command.ExecuteReader()

            'Till Record(Row) Became Zero
            While reader.Read = True

                'This Creates Single Record(row)
                Dim row(21) As Object

                'Assigns Value to Cells in the Row
                row(0) = reader.Item(0)
                row(1) = reader.Item(1)
                row(2) = reader.Item(2)
                row(3) = reader.Item(3)
                row(4) = reader.Item(4)
                row(5) = reader.Item(5)
                row(6) = reader.Item(6)
                row(7) = reader.Item(7)
                row(8) = reader.Item(8)
                row(9) = reader.Item(9)
                row(10) = reader.Item(10)
                row(11) = reader.Item(11)
                row(12) = reader.Item(12)
                row(13) = reader.Item(13)
                row(14) = reader.Item(14)
                row(15) = reader.Item(15)
                row(16) = reader.Item(16)
                row(17) = reader.Item(17)
                row(18) = reader.Item(18)
                row(19) = reader.Item(19)
                row(20) = reader.Item(20)
                row(21) = reader.Item(21)

                'Assigns Entire Row with Values to Datagridview  
                DGV_RerunParameters.Rows.Add(row)

            End While

            'Closing object
            reader.Close()
            command.Cancel()
            connection.Close()

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            connection.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Counts how many times each chkFunc value appears in ReRunMst. There is no ResultType filter
    ''' here, so rows with '0' are counted too. For example, three rows for one function and one for
    ''' another give two grid rows showing 3 and 1.
    ''' </summary>
    Sub LoadResultsInformation_UsageStat()
        DGV_UsageStatistics.Rows.Clear()
        Dim SelectString As String

        ' Count([chkFunc]) skips Null values, so a group whose chkFunc is Null shows a count of 0.
        SelectString = "SELECT [chkFunc],Count([chkFunc]) As NoOfTimes FROM [ReRunMst] Group By [chkFunc]"

        Dim sqlText As String
        Dim command As New OleDbCommand
        Dim reader As OleDbDataReader

        Dim connection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            'Opening Connection
            connection.Open()

            'Defined Query into String Variable
            sqlText = SelectString

            'Executing Query into OleDbCommand object
            command = New OleDbCommand(sqlText, connection)

            'Defining reader as Executing Result in it
            reader = command.ExecuteReader()

            'Till Record(Row) Became Zero
            While reader.Read = True

                'This Creates Single Record(row)
                Dim row(1) As String

                'Assigns Value to Cells in the Row
                row(0) = Convert.ToString(reader.Item(0))
                ' The count is put into a String slot, so the cell holds its text form.
                ' Convert.ToString above turns a DBNull function name into an empty string.
                row(1) = reader.Item(1)


                'Assigns Entire Row with Values to Datagridview  
                DGV_UsageStatistics.Rows.Add(row)

            End While

            'Closing object
            reader.Close()
            ' Both grids are left with whatever rows were added before any failure, and the error
            ' is only written to the console.
            command.Cancel()
            connection.Close()

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            connection.Close()
        End Try


    End Sub

#End Region


End Class
