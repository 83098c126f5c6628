' Fills DataGridView1 on load in one of two modes, chosen by Svr_sCAAT_Active. In server mode it
' lists the user databases on the configured SQL Server, with each one's latest routine or table
' change and its size. Otherwise it lists the files from Excel's recent-files list that still
' exist on disk. In file mode, parallel ArrayLists hold one entry per grid row, and the Open File
' and Open Location buttons read them by the selected row index, so list order and row order must
' stay aligned. Option Compare Text makes the VB = and <> string comparisons below
' case-insensitive.
Option Compare Text
Imports System.ComponentModel

Imports System.Resources.ResourceManager
Imports System.Data.SqlClient
Imports SolroTix.WINCER_GRD
Imports SolroTix.ADODB
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

Public Class FrmWorkbookHistory
    Private WbList As ArrayList = New ArrayList
    ''' <summary>
    ''' Full paths of the recent files that exist on disk; the index matches the grid row number.
    ''' </summary>
    Private WBPath As ArrayList = New ArrayList
    ''' <summary>
    ''' Creation time of each file in WBPath, collected but not shown in the grid.
    ''' </summary>
    Dim WbMoD As ArrayList = New ArrayList
    ''' <summary>
    ''' Last access time of each file, shown in grid column 2.
    ''' </summary>
    Dim WBCreDate As ArrayList = New ArrayList
    Dim WbSize As ArrayList = New ArrayList
    ''' <summary>
    ''' Folder part of each path, opened by Btn_OpenLocation_Click.
    ''' </summary>
    Dim WBFilePath As ArrayList = New ArrayList
    ''' <summary>
    ''' Database names read from sys.databases by Load_All_DB_Names.
    ''' </summary>
    Private db_List As ArrayList = New ArrayList

    Private Sub FrmWorkbookHistory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every branch sets "Excel Log" except SCAAT_SelectState, which sets "Activities Log"; the
        ' first True flag in this order wins.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Excel Log"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Excel Log"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Excel Log"
        ElseIf TCAAT_SelectState = True Then
            QuickTip = "Excel Log"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Activities Log"
        Else
            If TCTemp = "Yes" Then
                QuickTip = "Excel Log"
            Else
                QuickTip = "Excel Log"
            End If
        End If
        If Svr_sCAAT_Active = True Then
            StartPrB()
            Load_All_DB_Names()

            Dim db_No As Integer
            Dim UpDateEdit_Date As String
            ' Each database gets its own connection; any failure inside the Try drops only that
            ' database's row.
            For i = 0 To db_List.Count - 1
                Dim dbName As String = db_List(i)
                Dim connstring As String = Nothing
                Dim test As String = Server_Connection.Svr_Con_Server_Name
                ' String.Contains is case-sensitive whatever Option Compare says, so only an
                ' upper-case SQLEXPRESS name uses Windows authentication; every other name uses
                ' the SQL login.
                If test.Contains("SQLEXPRESS") Then
                    connstring = "Data Source=" & Svr_Con_Server_Name & ";Initial Catalog=" _
                        & dbName & ";Persist Security Info=True" _
                        & ";Integrated Security=SSPI" & ";"
                Else
                    ' The If(x, "") fallbacks keep Nothing out of the builder's properties.
                    connstring = (New SqlConnectionStringBuilder With {.DataSource = If(Svr_Con_Server_Name, ""), .InitialCatalog = If(dbName, ""), _
                              .PersistSecurityInfo = True, .UserID = If(Svr_Con_UName, ""), .Password = If(Svr_Con_Pwd, "")}).ConnectionString
                End If
                Dim conn As New SqlConnection(connstring)
                ' A failing database is skipped by the Catch; Finally only
                ' disposes the connection.
                Try
                    conn.Open()

                    Dim SP_Date As String = Nothing
                    Dim fn_Date As String = Nothing
                    Dim tb_Date As String = Nothing
                    Using cmd As New SqlCommand()
                        With cmd
                            .Connection = conn
                            ' The MAX query returns a single row; it holds NULL when the database
                            ' has no routines, and then SP_Date stays Nothing.
                            .CommandText = ("select max(last_altered) from  INFORMATION_SCHEMA.ROUTINES")
                            Dim dr As SqlDataReader = cmd.ExecuteReader()

                            While dr.Read
                                If dr.Item(0) Is DBNull.Value Then
                                    Continue While
                                Else
                                    SP_Date = dr.Item(0)
                                End If

                            End While
                            dr.Close()
                            cmd.Cancel()
                        End With
                    End Using
                    Using cmd As New SqlCommand()
                        With cmd
                            .Connection = conn
                            ' Same pattern for tables; fn_Date stays Nothing when the database has
                            ' no user tables.
                            .CommandText = ("select max(modify_date) from sys.tables")
                            Dim dr As SqlDataReader = cmd.ExecuteReader()

                            While dr.Read
                                If dr.Item(0) Is DBNull.Value Then
                                    Continue While
                                Else
                                    fn_Date = dr.Item(0)
                                End If

                            End While
                            dr.Close()
                            cmd.Cancel()
                        End With

                    End Using
                    ' A database with neither routines nor tables gets no row; Continue For still
                    ' runs Finally, so the connection is disposed.
                    If SP_Date = Nothing And fn_Date = Nothing Then
                        Continue For
                    End If
                    Using cmd As New SqlCommand()
                        With cmd
                            .Connection = conn
                            ' The first result set of sp_spaceused has database_name,
                            ' database_size and unallocated space, so Item(1) is the size text
                            ' shown in column 3.
                            .CommandText = ("exec sp_spaceused")
                            Dim dr As SqlDataReader = cmd.ExecuteReader()

                            While dr.Read
                                tb_Date = dr.Item(1)
                            End While
                            dr.Close()
                            cmd.Cancel()
                        End With
                    End Using


                    ' Keeps the later of the two dates: with no table date the routine date is
                    ' used, and if routines changed after the newest table change the routine date
                    ' wins. The dates were stored as culture-formatted strings, and CDate parses
                    ' them back under the same culture.
                    If fn_Date = Nothing OrElse (SP_Date <> Nothing AndAlso CDate(SP_Date) > CDate(fn_Date)) Then
                        UpDateEdit_Date = SP_Date
                    Else
                        UpDateEdit_Date = fn_Date
                    End If

                    Dim RowNo As Integer = DataGridView1.Rows.Add()
                    ' The serial is the position in db_List, so skipped databases leave gaps in
                    ' the numbering.
                    DataGridView1.Rows(RowNo).Cells(0).Value = (i + 1)
                    DataGridView1.Rows(RowNo).Cells(1).Value = dbName
                    DataGridView1.Rows(RowNo).Cells(2).Value = UpDateEdit_Date
                    DataGridView1.Rows(RowNo).Cells(3).Value = tb_Date
                    conn.Close()
                Catch ex As Exception
                Finally
                    If conn IsNot Nothing Then
                        conn.Dispose()
                    End If
                End Try
            Next
            EndPrb()
        ElseIf Svr_sCAAT_Active = False Then
            ' Fresh lists on every load keep repeated openings from piling up stale entries.
            WbList = New ArrayList
            WBPath = New ArrayList
            WbMoD = New ArrayList
            WBCreDate = New ArrayList
            WBFilePath = New ArrayList
            ' RecentFiles is a 1-based COM collection, hence the loop from 1 to Count.
            Dim numberOfWorkBooks = Globals.ThisAddIn.Application.RecentFiles.Count

            For files = 1 To numberOfWorkBooks
                ' Missing files are dropped here, so list indices follow WBPath, not RecentFiles.
                If File.Exists(Globals.ThisAddIn.Application.RecentFiles.Item(files).Path) = True Then WBPath.Add(Globals.ThisAddIn.Application.RecentFiles.Item(files).Path)
            Next files

            For i = 0 To WBPath.Count - 1
                Dim Wb As String
                Wb = WBPath(i)
                Dim Wb_Arr() As String = Wb.Split("\")
                ' The last segment after splitting on backslashes is the file name.
                WbList.Add(Wb_Arr(Wb_Arr.Length - 1).ToString())
                WbMoD.Add(System.IO.File.GetCreationTime(WBPath(i)))
                WBCreDate.Add(System.IO.File.GetLastAccessTime(WBPath(i)))

                ' Removing the file name from the path and trimming the trailing backslash leaves
                ' the folder, e.g. C:\Reports\Q1.xlsx gives C:\Reports.
                WBFilePath.Add((Wb.Replace(Wb_Arr(Wb_Arr.Length - 1).ToString(), ""). _
                    TrimEnd("\")))
            Next

            ' With no existing files the form closes before the message is shown.
            If WbList.Count = 0 Then
                Close()
                GC.Collect()
                MessageBox.Show("No Files found in History", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            Else
                ' Row R is filled from list index R, which the Open File and Open Location buttons
                ' depend on.
                For R = 0 To WbList.Count - 1
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(R).Cells(0).Value = (R + 1)
                    DataGridView1.Rows(R).Cells(1).Value = WbList.Item(R).ToString()
                    DataGridView1.Rows(R).Cells(2).Value = WBCreDate(R)
                    DataGridView1.Rows(R).Cells(3).Value = WBFilePath.Item(R).ToString()
                Next

            End If

        End If
        Try
            ' Sorts ascending by the serial column; if that fails, it retries by the column named
            ' SlNo.
            DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            DataGridView1.Sort(DataGridView1.Columns("SlNo"), System.ComponentModel.ListSortDirection.Ascending)
        End Try
    End Sub
    Private Sub Btn_ExcelView_Click(sender As Object, e As EventArgs) Handles Btn_ExcelView.Click
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Passing only the After argument inserts the new sheet right after the current one and
        ' activates it, so every later ActiveSheet call writes to the new sheet.
        Dim ws As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
        Dim VName As String = "Workbook_History"
        Dim res, Coloumn As Integer
        Dim strname As String
        Try
            ' A failed rename is ignored and the sheet keeps the name Excel gave it.
            strname = ListOfSheetNames(VName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = strname
        Catch
        End Try
        For Coloumn = 0 To DataGridView1.Columns.Count - 1
            ' Row 1 gets each column's Name, not its header text.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, Coloumn + 1) = DataGridView1.Columns(Coloumn).Name
        Next
        ' Data starts at sheet row 2, below the header; grid row res goes to sheet row res + 2.
        For res = 0 To DataGridView1.Rows.Count - 1
            For Coloumn = 0 To DataGridView1.Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(res + 2, Coloumn + 1) = DataGridView1.Rows(res).Cells(Coloumn).Value
            Next
        Next
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' The form closes only after the sheet is written and formatted.
        Close()
        EnableDisableMenuAfterExcelView()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
        GC.Collect()
        ' Restores Excel's alert and screen-updating settings on cancel.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_OpenFile_Click(sender As Object, e As EventArgs) Handles Btn_OpenFile.Click
        ' Reads the current row and opens the matching WBPath entry; this relies on the
        ' serial-number sort keeping rows in list order.
        Dim RowNo As Integer = DataGridView1.CurrentCell.RowIndex
        Globals.ThisAddIn.Application.Workbooks.Open(WBPath(RowNo))
        Close()
    End Sub

    Private Sub Btn_OpenLocation_Click(sender As Object, e As EventArgs) Handles Btn_OpenLocation.Click
        Dim RowNo As Integer = DataGridView1.CurrentCell.RowIndex

        ' Explorer opens the folder that holds the selected file.
        Process.Start("explorer.exe", WBFilePath.Item(RowNo))
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' Server mode always shows the database topic; otherwise the first True product flag picks
        ' the help file, in this order.
        If Svr_sCAAT_Active = True Then
            System.Windows.Forms.Help.ShowHelp(Me, sCAAT_gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "DatabaseHistory.html")
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, System.Windows.Forms.HelpNavigator.Topic, "ExcelLog.html")
            ElseIf eCAAT_TS_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, System.Windows.Forms.HelpNavigator.Topic, "ExcelLog.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_eCPro, System.Windows.Forms.HelpNavigator.Topic, "ExcelLog.html")
            ElseIf TCAAT_Pro_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TCPro, System.Windows.Forms.HelpNavigator.Topic, "ExcelLog.html")
            ElseIf TCAAT_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, TCAAT_gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "ExcelLog.html")
            ElseIf TCTemp = "Yes" Then
                System.Windows.Forms.Help.ShowHelp(Me, TCTgReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "ExcelLog.html")
            Else
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "ExcelLog.html")
            End If
        End If

    End Sub
    Private Sub Load_All_DB_Names()
        ' Reset first, so a failed connection leaves the list empty and the load loop adds no
        ' rows.
        db_List = New ArrayList

        Dim SQuery As String = Nothing

        Try
            Dim dr As SqlDataReader
            Dim connstring As String
            Dim test As String = Server_Connection.Svr_Con_Server_Name
            If test.Contains("SQLEXPRESS") Then
                ' Same authentication rule as the per-database connections, but pointed at master
                ' to enumerate databases.
                connstring = "Data Source=" & Svr_Con_Server_Name & ";Initial Catalog=master" _
                           & ";Persist Security Info=True" _
                            & ";Integrated Security=SSPI" & ";"
            Else
                connstring = (New SqlConnectionStringBuilder With {.DataSource = If(Svr_Con_Server_Name, ""), .InitialCatalog = "master", _
                             .PersistSecurityInfo = True, .UserID = If(Svr_Con_UName, ""), .Password = If(Svr_Con_Pwd, "")}).ConnectionString
            End If
            Using conn As New SqlConnection(connstring)
                conn.Open()


                SQuery = Nothing
                ' The four system databases are excluded; Item(0) below is the name column of
                ' sys.databases.
                SQuery = "Select * From sys.databases Where name NOT IN ('master', 'tempdb', 'model', 'msdb')"
                Using cmd As New SqlCommand(SQuery)
                    With cmd
                        .Connection = conn
                        dr = (.ExecuteReader)
                        While dr.Read()
                            db_List.Add(dr.Item(0))
                        End While
                        dr.Close()
                    End With
                End Using
                conn.Close()

            End Using

        Catch ex As Exception
            ' Every exception, not only a login failure, ends here with this message.
            MessageBox.Show("UserName or Password is incorrect,Please check your Input", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using QTip As New Frm_TipOftheDay
            QTip.ShowDialog()
        End Using
    End Sub
End Class
