' Sets up a date-range form over either a SQL Server table or the active Excel workbook, with
' Svr_sCAAT_Active choosing the source. On load it stops with a message if there are no fields or
' no date fields, then fills the primary and secondary sheet lists, the primary date column list
' and both field lists. Selecting index 0 in the date column list raises its SelectedIndexChanged
' handler, which queries the column's MIN and MAX to seed the From and To pickers and rebuilds the
' secondary date column list. The handlers share resultqry, tabname, ShtName and the gCF field
' collections. Option Compare Text makes every = and <> string test here case-insensitive, so
' "TRUE" matches "True" and a sheet named "data" matches ShtName "Data".
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Tools.Excel
Imports System.Data.OleDb

Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    Private Sub Frm_NewDate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then

        End If
        ' The first flag that is True picks QuickTip. Every branch gives "Date" except eCAAT_Pro,
        ' which gives "Validate Date".
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Date"
        ElseIf eCAAT_Pro_SelectState = True Then
            QuickTip = "Validate Date"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Date"
        Else
            QuickTip = "Date"
        End If
        '-------------------------------------------------------------------------
        Try

            GlobalVariable1.Stylize(Me)
            ' Both guards run before any control is filled, so a form with nothing to offer shows
            ' only the message.
            If gCFAllFields.Count = 0 Then
                If Svr_sCAAT_Active = True Then
                    MessageBox.Show("No fields are available to perform this task", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Svr_sCAAT_Active = False Then
                    MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Disposing inside Load closes the form before it is shown, and DoEvents lets the
                ' pending window messages run. Exit Sub is needed so no later line touches the
                ' disposed controls.
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            If gCFDate.Count = 0 Then
                If Svr_sCAAT_Active = True Then
                    MessageBox.Show("No Date fields are available to perform this task", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Svr_sCAAT_Active = False Then
                    MessageBox.Show("No Date fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' In server mode the primary "sheet" is the table named by Svr_gReTblNo; otherwise
                ' it is the active worksheet. Either way it is the only item, so index 0 selects
                ' it.
                If Svr_sCAAT_Active = True Then
                    ShtName = Svr_gReTblNo
                    Me.cb_PrimarySht.Items.Add(ShtName)
                ElseIf Svr_sCAAT_Active = False Then
                    ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Me.cb_PrimarySht.Items.Add(ShtName)
                End If
                Me.cb_PrimarySht.SelectedIndex = 0
                ' The secondary list holds every other table or worksheet. The <> test is
                ' case-insensitive, so a name that differs from ShtName only in case is left out
                ' too.
                If Svr_sCAAT_Active = True Then
                    For Each Item As Object In Svr_Tablelist
                        If Item.ToString <> ShtName Then
                            Me.cb_SecSht.Items.Add(Item.ToString)
                        End If
                    Next
                ElseIf Svr_sCAAT_Active = False Then
                    For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        If Sheet.name <> ShtName Then
                            Me.cb_SecSht.Items.Add(Sheet.Name)
                        End If
                    Next
                End If
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

            Catch ex As Exception
                ' A failure while reading sheet or table names only ends the progress bar, and
                ' loading goes on with the date column list.
                EndProgressBar()
            End Try


            ' Date columns are added in gCFOrderFields order, not gCFDate order, so the list
            ' follows field order. If no ordered field is a date field, SelectedIndex = 0 throws,
            ' and the outer Catch ends loading before the field lists are filled.
            For in7 = 0 To gCFOrderFields.Count - 1
                If gCFDate.Contains(gCFOrderFields.Item(in7).ToString) Then
                    Me.cb_PriDateCol.Items.Add(gCFOrderFields.Item(in7))
                End If
            Next
            ' Setting the index raises cb_PriDateCol_SelectedIndexChanged, so the pickers and
            ' secondary date list are filled during load.
            Me.cb_PriDateCol.SelectedIndex = 0

            Me.lstSelFldsToDisplay.Items.Clear()
            Me.lstGrpSelFlds.Items.Clear()
            AddGroupByFieldsPre(Me.lstSelFldsToDisplay)
            AddGroupByFieldsPre(Me.lstGrpSelFlds)
            ' Setting False and then True raises CheckedChanged and leaves the box checked,
            ' whatever its state in the designer.
            Me.chk_SelectAllFields.Checked = False
            Me.chk_SelectAllFields.Checked = True

        Catch ex As Exception
        End Try
    End Sub
    '=======================================================================================================================================
    Private Sub rb_SingleSheet_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SingleSheet.CheckedChanged
        ' Both radio handlers act only on the button being checked, so the event raised for the
        ' button being cleared changes nothing.
        If rb_SingleSheet.Checked = True Then
            Me.lbl_SecSht.Visible = False
            Me.cb_SecSht.Visible = False
        End If
    End Sub
    '==================================================================================
    Private Sub rb_MultipleSheets_CheckedChanged(sender As Object, e As EventArgs) Handles rb_MultipleSheets.CheckedChanged
        If rb_MultipleSheets.Checked = True Then
            Me.lbl_SecSht.Visible = True
            Me.cb_SecSht.Visible = True
        End If
    End Sub
    '=======================================================================================================================================
    Private Sub cb_PriDateCol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_PriDateCol.SelectedIndexChanged
        If Svr_sCAAT_Active = True Then
            Try
                Dim dtmin = ""
                Dim dtmax = ""
                Dim priCol = ""
                Dim sqlstring = ""
                priCol = Me.cb_PriDateCol.SelectedItem.ToString
                Dim dr As SqlClient.SqlDataReader
                Using Svr_con As New SqlClient.SqlConnection(Svr_ConnectionString)
                    Svr_con.Open()
                    sqlstring = Nothing
                    ' Identifiers are bracket-quoted with any ] doubled, so a column named
                    ' Due]Date becomes [Due]]Date] and cannot end the bracket early.
                    sqlstring = "Select min([" & priCol.Replace("]", "]]") & "]) From [" & Svr_gReTblNo.Replace("]", "]]") & "]"
                    Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlstring)
                        command.Connection = Svr_con
                        dr = command.ExecuteReader
                        ' MIN and MAX always return exactly one row, so resultqry ends up holding
                        ' that single value. On an empty table, that value is DBNull, kept as "".
                        While dr.Read
                            resultqry = If(IsDBNull(dr(0)), "", dr(0))
                        End While
                        dr.Close()
                    End Using
                    dtmin = resultqry
                    sqlstring = Nothing
                    sqlstring = "Select max([" & priCol.Replace("]", "]]") & "]) From [" & Svr_gReTblNo.Replace("]", "]]") & "]"
                    Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlstring)
                        command.Connection = Svr_con
                        dr = command.ExecuteReader
                        While dr.Read
                            resultqry = If(IsDBNull(dr(0)), "", dr(0))
                        End While
                        dr.Close()
                    End Using
                    dtmax = resultqry
                    Svr_con.Close()
                End Using
                ' Both values come from the shared resultqry. A failure before these lines leaves
                ' the pickers unchanged, because the Catch discards the exception.
                Me.dtp_PriFrom.Text = dtmin
                Me.dtp_PriTo.Text = dtmax
            Catch ex As Exception
            End Try
        ElseIf Svr_sCAAT_Active = False Then
            Try
                Dim dtmin = ""
                Dim dtmax = ""
                Dim sqlstring As String = Nothing
                Dim ColName = ""
                ColName = Me.cb_PriDateCol.SelectedItem.ToString
                sqlstring = "Select min([" & ColName.Replace("]", "]]") & "]) From [" & tabname.Replace("]", "]]") & "]"
                Dim ExCon As OleDbConnection
                ' Demo mode reads from a fixed local Access database. Otherwise the workbook file
                ' at s is opened through ACE, where HDR=YES makes the first row the column names
                ' that tabname and ColName refer to.
                If gREeCAATDemo Then
                    ExCon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    ExCon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                ExCon.Open()
                Try
                Dim Excmd As OleDbCommand
                Excmd = New OleDbCommand(sqlstring, ExCon)
                Excmd.CommandType = CommandType.Text
                Dim dr As OleDbDataReader

                dr = Excmd.ExecuteReader
                While dr.Read()
                    ' Calling ToString on a DBNull gives an empty string, so an empty column
                    ' yields "", as in the server branch.
                    resultqry = dr.Item(0).ToString()
                End While
                dr.Close()

                dtmin = resultqry
                sqlstring = Nothing
                sqlstring = "Select max([" & ColName.Replace("]", "]]") & "]) From [" & tabname.Replace("]", "]]") & "]"
                Excmd = Nothing
                Excmd = New OleDbCommand(sqlstring, ExCon)
                Excmd.CommandType = CommandType.Text
                dr = Excmd.ExecuteReader
                While dr.Read()
                    resultqry = dr.Item(0).ToString()
                End While
                dr.Close()
                dtmax = resultqry

                Finally
                ExCon.Close()
                End Try
                Me.dtp_PriFrom.Text = dtmin
                Me.dtp_PriTo.Text = dtmax
            Catch ex As Exception
            End Try
        End If
        Try
            ' The list is cleared on every change of the primary column. It is refilled only in
            ' single-sheet mode, with every date field except the primary one. In multiple-sheet
            ' mode it stays empty here.
            Me.cb_SecDateCol.Items.Clear()
            If rb_SingleSheet.Checked = True Then
                For in2 = 0 To gCFDate.Count - 1
                    If gCFDate.Item(in2) <> Me.cb_PriDateCol.SelectedItem.ToString Then
                        Me.cb_SecDateCol.Items.Add(gCFDate.Item(in2))
                    End If
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub
    '=======================================================================================================================================
End Class
