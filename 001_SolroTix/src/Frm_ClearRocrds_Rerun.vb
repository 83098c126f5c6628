' Deletes re-run task records from the ReRunMst table of a local Access database, either every row
' or only the rows whose task date falls in a chosen range. Loading the form presets the range
' pickers to an April-to-March year, and the two option buttons show or hide GroupBox4 so the
' range appears only when it applies. OK opens a fresh connection for a single delete, reports the
' outcome and closes the form on success. Cancel closes it and turns the host Office application's
' alerts and screen updating back on.
Imports System
Imports System.Data.OleDb
Public Class Frm_ClearRocrds_Rerun

    Private Sub Frm_ClearRocrds_Rerun_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Fndate1 As Date
        Dim Fndate2 As Date
        Dim year As Integer
        ' Picks the year in which the range ends: from January to June of year Y the range is 1
        ' April of Y-1 to 31 March of Y, while from July it moves on to 1 April of Y to 31 March
        ' of Y+1.
        If (Date.Today.Month < 7) Then
            year = Date.Today.Year
        Else
            year = Date.Today.Year + 1
        End If

        Fndate1 = New Date((year - 1), 4, 1)
        Fndate2 = New Date((year - 0), 3, 31)
        Dtp_StartDate.Value = Fndate1
        Dtp_EndDate.Value = Fndate2

    End Sub

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        Try
            ' If neither option is checked, the click does nothing.
            If (Rb_AllRecords.Checked = True) Then
                Dim QryDt As String
                QryDt = "Delete * FROM [ReRunMst]"

                Dim DB As OleDbConnection = Nothing
                Dim SqlCmd As OleDbCommand = New OleDbCommand

                Try
                    DB = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    DB.Open()
                    Dim SqlEcuteNonQry As String = QryDt
                    SqlCmd = New OleDbCommand(SqlEcuteNonQry, DB)
                    SqlCmd.ExecuteNonQuery()
                    SqlCmd.Cancel()
                    DB.Close()
                    MessageBox.Show("Re-Run Tasks Cleared Successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ' On failure the error is shown and the form stays open, and the connection is
                    ' disposed either way.
                    If DB IsNot Nothing Then DB.Dispose()
                End Try
            ElseIf (Rb_SpecificRecords.Checked = True) Then

                Dim QryStr As String
                ' OleDb binds ? placeholders by position and ignores the parameter names, so the
                ' start date must be added before the end date. DateValue drops the time from
                ' TaskDate and the pickers are cut to .Date, so both ends are included as whole
                ' days.
                QryStr = "Delete * From [ReRunMst] Where DateValue([TaskDate]) BETWEEN ? AND ?"

                Dim DB1 As OleDbConnection = Nothing
                Dim SqlCmd As OleDbCommand = New OleDbCommand
                Try
                    DB1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    DB1.Open()
                    Dim SqlEcuteNonQry As String = QryStr
                    SqlCmd = New OleDbCommand(SqlEcuteNonQry, DB1)
                    SqlCmd.Parameters.Add("@StartDate", OleDbType.Date).Value = Dtp_StartDate.Value.Date
                    SqlCmd.Parameters.Add("@EndDate", OleDbType.Date).Value = Dtp_EndDate.Value.Date
                    SqlCmd.ExecuteNonQuery()
                    SqlCmd.Cancel()
                    DB1.Close()
                    MessageBox.Show("Re-Run Tasks And Audit Log Cleared Successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    If DB1 IsNot Nothing Then DB1.Dispose()
                End Try

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Rb_AllRecords_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_AllRecords.CheckedChanged
        If (Rb_AllRecords.Checked = True) Then
            GroupBox4.Visible = False
        Else
            GroupBox4.Visible = True
        End If
    End Sub

    Private Sub Rb_SpecificRecords_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SpecificRecords.CheckedChanged
        If (Rb_SpecificRecords.Checked = True) Then
            GroupBox4.Visible = True
        Else
            GroupBox4.Visible = False
        End If
    End Sub
End Class
