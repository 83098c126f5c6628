' Loads the rerun history for this form. On Load it sets the quick-tip text, binds the ReRunMst
' rows whose ResultType is not '0' to Dgv_AutoRun, hides the parameter columns, fills the
' saved-template list and records the active workbook name. Every reader opens the same local .mdb
' file through the OLE DB ACE provider and orders rows newest first by TaskDate.
' LoadResultsInformation binds a DataSet table and attaches the filter extender only when rows
' came back. The _WithOutError and _AutoRun variants copy the same 22 fields row by row into
' unbound grids, the latter into Dgv_Sch_AutoRun. Most failures are swallowed or only written to
' the console, so callers usually see an empty grid rather than an exception.
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.Common
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports WINCER_GRD
Imports WINCER_PF

Partial Public Class Frm_eCAAT_NewRerun
    Inherits System.Windows.Forms.Form

#Region "handling of Rerun"

    ''' <summary>
    ''' The order matters: the grid must be bound by LoadResultsInformation before columns can be
    ''' hidden by index. The template list has its own Try, so a failure in the grid load does not
    ''' stop it.
    ''' </summary>
    Private Sub Frm_eCAAT_NewRerun_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The three flags are checked in order and each of them gives "Rerun"; the tip reads
        ' "Rerun Tasks" only when none of them is set.
        If GlobalVariable1.eCAAT_Pro_SelectState Then
            GlobalVariable1.QuickTip = "Rerun"
        ElseIf GlobalVariable1.eCAAT_BI_SelectState Then
            GlobalVariable1.QuickTip = "Rerun"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState Then
            GlobalVariable1.QuickTip = "Rerun"
        Else
            GlobalVariable1.QuickTip = "Rerun Tasks"
        End If

        Try

            Dgv_AutoRun.Rows.Clear()

            Call LoadResultsInformation()
            ' These indexes follow the column order of the SELECT in LoadResultsInformation, where
            ' 4 to 17 and 19 to 21 are the re-run parameters and 18 is File Path. Reordering that
            ' query changes which columns are hidden. If the load left the grid with no columns,
            ' the first line here throws; the catch skips the date format too, shows a message
            ' and hides the rerun button.
            Dgv_AutoRun.Columns(4).Visible = False
            Dgv_AutoRun.Columns(5).Visible = False
            Dgv_AutoRun.Columns(6).Visible = False
            Dgv_AutoRun.Columns(7).Visible = False
            Dgv_AutoRun.Columns(8).Visible = False
            Dgv_AutoRun.Columns(9).Visible = False
            Dgv_AutoRun.Columns(10).Visible = False
            Dgv_AutoRun.Columns(11).Visible = False
            Dgv_AutoRun.Columns(12).Visible = False
            Dgv_AutoRun.Columns(13).Visible = False
            Dgv_AutoRun.Columns(14).Visible = False
            Dgv_AutoRun.Columns(15).Visible = False
            Dgv_AutoRun.Columns(16).Visible = False
            Dgv_AutoRun.Columns(17).Visible = False
            Dgv_AutoRun.Columns(19).Visible = False
            Dgv_AutoRun.Columns(20).Visible = False
            Dgv_AutoRun.Columns(21).Visible = False

            ' Shows Performed At as a two-digit day, the full month name and a four-digit year,
            ' with quoted literal hyphens between them; the month name follows the current
            ' culture.
            Dgv_AutoRun.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"

        Catch ex As Exception
            ' With the button hidden, no rerun can be started from a grid whose columns were not
            ' set up.
            Btn_Rerun.Visible = False
            System.Windows.Forms.MessageBox.Show("Unable to load the rerun results: " & ex.Message)
        End Try


        ' Runs whether or not the grid load above succeeded.
        CurrentFilePath = GlobalVariable1.s

        Try

            ' Index 0 is always the prompt, so saved template names start at index 1, and
            ' SelectedIndex 0 below selects the prompt. If the query fails, the empty Catch leaves
            ' the prompt in the list but SelectedIndex is never set.
            Cbo_SavedTemplateNames.Items.Clear()
            Cbo_SavedTemplateNames.Items.Add("--Please select Saved Templates--")

            Dim Rec_Exists As String
            Dim Dr2 As OleDb.OleDbDataReader
            Dim constr As String
            constr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            Using Cn4 As New OleDb.OleDbConnection(constr)
                Cn4.Open()
                Rec_Exists = "Select " & _
                              "[Template_Name] " & _
                              "From " & _
                              "[MultipleRerun_SavedtemplateList]"

                Using Cmd4 As New OleDb.OleDbCommand(Rec_Exists)
                    With Cmd4
                        .Connection = Cn4
                        Dr2 = .ExecuteReader
                        Do While Dr2.Read
                            ' Each name is added as the raw field value, in whatever order the
                            ' table returns it, because the query has no ORDER BY.
                            Cbo_SavedTemplateNames.Items.Add(Dr2(0))
                        Loop
                        Dr2.Close()
                    End With
                End Using
                Cn4.Close()
            End Using

            Cbo_SavedTemplateNames.SelectedIndex = 0

        Catch ex As Exception

        End Try

        ' This line runs after both Try blocks, so it is reached even when the grid or template
        ' load failed. It reads the name of the workbook that is active in the host Excel
        ' application.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

    End Sub

    ''' <summary>
    ''' Fills the unbound grid row by row. Values are copied into an Object array, so a NULL field
    ''' stays DBNull and shows as an empty cell.
    ''' </summary>
    Sub LoadResultsInformation_WithOutError()
        Dim Grid_Qry As String
        Dim Cmd4 As OleDbCommand
        Dim Dr1 As OleDbDataReader
        Dim Constr As String

        Dgv_AutoRun.Rows.Clear()

        ' Rows whose ResultType is the text '0' are left out. Rows where it is NULL are also left
        ' out, because a comparison with NULL is never true. The remaining rows come newest first.
        Grid_Qry = "SELECT " & _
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
        "[gUpperBound] " & _
        "FROM [ReRunMst] " & _
        "where [ResultType]<>'0' " & _
        " Order By TaskDate desc"


        Dim Cn4 As OleDbConnection
        Dim Qry As String
        ' Holds 22 slots, indexes 0 to 21, one per selected field. The grid is unbound here, so
        ' Rows.Add needs it to already have at least that many columns defined.
        Dim QryArr(21) As Object
        Dim Cmd As OleDbCommand = New OleDbCommand
        Dim Dr As OleDbDataReader

        Constr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

        Cn4 = New OleDb.OleDbConnection(Constr)
        Try
            Cn4.Open()
            Qry = Grid_Qry

            Cmd = New OleDb.OleDbCommand(Qry, Cn4)
            Dr = Cmd.ExecuteReader
            ' The same array is reused for every row. Each slot is overwritten before Rows.Add, so
            ' no value carries over from the previous row.
            Do While Dr.Read
                QryArr(0) = Dr(0) '------ActualTblName
                QryArr(1) = Dr(1) '------chkFunc         Sch_NewDupCheck
                QryArr(2) = Dr(2) '------ResultType      Indicate
                QryArr(3) = Dr(3) '------TaskDate
                QryArr(4) = Dr(4) '------FirstFld
                QryArr(5) = Dr(5) '------SecFld
                QryArr(6) = Dr(6) '------MinVal
                QryArr(7) = Dr(7) '------MaxVal
                QryArr(8) = Dr(8) '------IncrVal
                QryArr(9) = Dr(9) '------PeriodType
                QryArr(10) = Dr(10) '------CondtoDisp
                QryArr(11) = Dr(11) '------Actualcond
                QryArr(12) = Dr(12) '------RngFrom
                QryArr(13) = Dr(13) '------RngTo
                QryArr(14) = Dr(14) '------groupby
                QryArr(15) = Dr(15) '------TblNo           !tblname
                QryArr(16) = Dr(16) '------intfld
                QryArr(17) = Dr(17) '-----gTopSummaryChk
                QryArr(18) = Dr(18)
                QryArr(19) = Dr(19)
                QryArr(20) = Dr(20)
                QryArr(21) = Dr(21)
                Dgv_AutoRun.Rows.Add(QryArr)
            Loop
            Dr.Close()
            Cmd.Cancel()
            Cn4.Close()
        Catch Ex As Exception
            ' Errors only reach the console, so a failure mid-read leaves the grid holding the
            ' rows added before it.
            Console.WriteLine(Ex.Message)
        Finally
            ' Dr stays Nothing if Open or ExecuteReader threw, hence the check. On success the
            ' reader and connection were already closed above, and closing them again has no
            ' effect.
            If Dr IsNot Nothing Then Dr.Close()
            Cn4.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds Dgv_AutoRun to a DataSet table, so the aliased names in the SELECT become the column
    ''' headers.
    ''' </summary>
    Sub LoadResultsInformation()


        ' Both the extender and the binding are cleared before rebinding. The extender is attached
        ' again further down only when the new result has rows.
        DataGridFilterExtender1.DataGridView = Nothing
        Dgv_AutoRun.DataSource = Nothing
        Dim Grid_Qry As String
        Grid_Qry = ""
        Grid_Qry = "SELECT " & _
        "[ActualTblName] As [File Name]," & _
        "[chkFunc] As [Function]," & _
        "[ResultType] As [Result]," & _
        "[TaskDate] As [Performed At]," & _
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
        "[FilePath] As [File Path]," & _
        "[gRESelFld_ToDis]," & _
        "[gLowerBound]," & _
        "[gUpperBound] " & _
        "FROM [ReRunMst] " & _
        "where [ResultType]<>'0' " & _
        " Order By TaskDate desc"

        Dim Cn4 As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim Constr As String

        Constr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

        Cn4 = New OleDb.OleDbConnection(Constr)

        Try

            Cn4.Open()
            Dim Qry As String = Grid_Qry
            ds = New DataSet
            da = New OleDb.OleDbDataAdapter(Qry, Cn4)

            Try
                ' A failed Fill is swallowed and leaves ds with no table, so ds.Tables(0) below
                ' throws. The outer Catch swallows that too, and the grid stays unbound with no
                ' columns.
                da.Fill(ds, "Rerun")
            Catch ex As Exception

            End Try

            ' Column order follows the SELECT: 0 File Name, 1 Function, 2 Result, 3 Performed At,
            ' 18 File Path; the other indexes hold the rerun parameters.
            Dgv_AutoRun.DataSource = ds.Tables(0)

            Cmd.Cancel()
            Cn4.Close()

        Catch Ex As Exception

        End Try

        ' With no rows, the extender stays detached and no date format is set here. The form's
        ' Load still sets the format on column 3 when the columns exist.
        If Dgv_AutoRun.Rows.Count = 0 Then
        Else

            DataGridFilterExtender1.DataGridView = Dgv_AutoRun

            Try
                Dgv_AutoRun.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
            Catch ex As Exception

            End Try


            ' Filter boxes are placed above the grid, and the filter text is hidden and emptied on
            ' each rebinding.
            DataGridFilterExtender1.FilterBoxPosition = GridViewExtensions.FilterPosition.Top

            DataGridFilterExtender1.FilterTextVisible = False
            DataGridFilterExtender1.FilterText = ""

        End If


    End Sub
    ''' <summary>
    ''' Follows the same steps as LoadResultsInformation but selects only five columns, indexes 0 to
    ''' 4, with underscore aliases. If the grid were filled this way, hiding column 5 in the form's
    ''' Load would throw.
    ''' </summary>
    Sub LoadResultsInformation_Old()


        DataGridFilterExtender1.DataGridView = Nothing
        Dgv_AutoRun.DataSource = Nothing
        Dim Grid_Qry As String
        Grid_Qry = ""
        Grid_Qry = "Select " & _
                "[ActualTblName] As [File_Name]," & _
                "[chkFunc] As [Function]," & _
                "[ResultType] As [Result]," & _
                "[TaskDate] As [Performed_At]," & _
                "[FilePath] As [File_Path] " & _
                "From [ReRunMst] " & _
                "Where [ResultType] <> '0' " & _
                "Order By TaskDate Desc"

        Dim Cn4 As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim Constr As String

        Constr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

        Cn4 = New OleDb.OleDbConnection(Constr)

        Try

            Cn4.Open()
            Dim Qry As String = Grid_Qry
            ds = New DataSet
            da = New OleDb.OleDbDataAdapter(Qry, Cn4)

            Try
                da.Fill(ds, "Rerun")
            Catch ex As Exception

            End Try

            Dgv_AutoRun.DataSource = ds.Tables(0)

            Cmd.Cancel()
            Cn4.Close()

        Catch Ex As Exception

        End Try

        If Dgv_AutoRun.Rows.Count = 0 Then
        Else

            DataGridFilterExtender1.DataGridView = Dgv_AutoRun

            Try
                Dgv_AutoRun.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
            Catch ex As Exception

            End Try


            DataGridFilterExtender1.FilterBoxPosition = GridViewExtensions.FilterPosition.Top

            DataGridFilterExtender1.FilterTextVisible = False
            DataGridFilterExtender1.FilterText = ""

        End If


    End Sub
    ''' <summary>
    ''' Performs the same row-by-row copy as LoadResultsInformation_WithOutError, but into
    ''' Dgv_Sch_AutoRun. That grid is cleared first and must already have at least 22 columns.
    ''' </summary>
    Sub LoadResultsInformation_AutoRun()
        Dim Grid_Qry As String
        Dim Cmd4 As OleDbCommand
        Dim Dr1 As OleDbDataReader
        Dim Constr As String

        Dgv_Sch_AutoRun.Rows.Clear()
        Grid_Qry = "SELECT " & _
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
                         "[gUpperBound] " & _
                          "FROM [ReRunMst] " & _
                          "where [ResultType]<>'0' " & _
                          " Order By TaskDate desc"

        Dim Cn4 As OleDbConnection
        Dim Qry As String
        Dim QryArr(21) As Object
        Dim Cmd As OleDbCommand = New OleDbCommand
        Dim Dr As OleDbDataReader

        Constr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

        Cn4 = New OleDb.OleDbConnection(Constr)
        Try
            Cn4.Open()
            Qry = Grid_Qry

            Cmd = New OleDb.OleDbCommand(Qry, Cn4)
            Dr = Cmd.ExecuteReader
            Do While Dr.Read
                QryArr(0) = Dr(0) '------ActualTblName
                QryArr(1) = Dr(1) '------chkFunc         Sch_NewDupCheck
                QryArr(2) = Dr(2) '------ResultType      Indicate
                QryArr(3) = Dr(3) '------TaskDate
                QryArr(4) = Dr(4) '------FirstFld
                QryArr(5) = Dr(5) '------SecFld
                QryArr(6) = Dr(6) '------MinVal
                QryArr(7) = Dr(7) '------MaxVal
                QryArr(8) = Dr(8) '------IncrVal
                QryArr(9) = Dr(9) '------PeriodType
                QryArr(10) = Dr(10) '------CondtoDisp
                QryArr(11) = Dr(11) '------Actualcond
                QryArr(12) = Dr(12) '------RngFrom
                QryArr(13) = Dr(13) '------RngTo
                QryArr(14) = Dr(14) '------groupby
                QryArr(15) = Dr(15) '------TblNo           !tblname
                QryArr(16) = Dr(16) '------intfld
                QryArr(17) = Dr(17) '-----gTopSummaryChk
                QryArr(18) = Dr(18)
                QryArr(19) = Dr(19)
                QryArr(20) = Dr(20)
                QryArr(21) = Dr(21)
                ' Each row's values are copied into the new grid row in SELECT order, so
                ' Dgv_Sch_AutoRun's column order must match it.
                Dgv_Sch_AutoRun.Rows.Add(QryArr)
            Loop
            Dr.Close()
            Cmd.Cancel()
            Cn4.Close()
        Catch Ex As Exception
            ' A failure leaves Dgv_Sch_AutoRun holding only the rows read before it, since the
            ' grid was cleared at the start.
            Console.WriteLine(Ex.Message)
        Finally
            If Dr IsNot Nothing Then Dr.Close()
            Cn4.Close()
        End Try

    End Sub

#End Region


End Class
