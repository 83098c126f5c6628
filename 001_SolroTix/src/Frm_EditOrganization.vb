' Shows one organization record, keyed by E_SC_No, in text boxes when the form loads, and writes
' the edited values back to the same row when OK is clicked. The caller must set E_SC_No before
' the form is shown, because both the load and the update use it as their only key. Each handler
' opens its own connection and rebuilds the command in the shared fields, so no state carries over
' between the two apart from the key and the text boxes.
Imports System.Data.OleDb
Imports System.Windows.Forms
Public Class Frm_EditOrganization

    Public OledbConn As OleDbConnection = New OleDbConnection
    Public OledbCmd As OleDbCommand = New OleDbCommand
    Public DR As OleDbDataReader
    Public Qry As String = Nothing
    ''' <summary>
    ''' Key for both the SELECT and the UPDATE. If no row matches it, the boxes keep their designer
    ''' text and the update changes nothing.
    ''' </summary>
    Public E_SC_No As String = Nothing

    Private Sub Frm_EditOrganization_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            OledbConn.Open()

            ' The column order here fixes the reader ordinals 0 to 8 used below, so adding or
            ' reordering columns means renumbering every DR(n).
            Qry = "Select [company_name],[address],[city],[state],[pincode],[email_address],[phone_no],[fax],[contact_person] From [Organization_Details] where [sc_no]=?"
            OledbCmd = New OleDbCommand(Qry, OledbConn)
            ' OleDb binds ? placeholders by position, not by name, so the "@sc_no" name is only a
            ' label.
            OledbCmd.Parameters.AddWithValue("@sc_no", E_SC_No)
            DR = OledbCmd.ExecuteReader()

            ' If several rows share the key, each pass overwrites the boxes and the last row wins.
            ' With no rows, nothing is assigned.
            While DR.Read()
                ' A null column clears the box instead, because assigning DBNull directly to Text
                ' would fail.
                If DR(0) Is DBNull.Value Then
                    tb_CompanyName.Text = Nothing
                Else
                    ' The column value is converted to String implicitly on assignment.
                    tb_CompanyName.Text = DR(0)
                End If
                If DR(1) Is DBNull.Value Then
                    tb_CompanyAddress.Text = Nothing
                Else
                    tb_CompanyAddress.Text = DR(1)
                End If
                If DR(2) Is DBNull.Value Then
                    tb_City.Text = Nothing
                Else
                    tb_City.Text = DR(2)
                End If
                If DR(3) Is DBNull.Value Then
                    tb_State.Text = Nothing
                Else
                    tb_State.Text = DR(3)
                End If
                If DR(4) Is DBNull.Value Then
                    tb_Pincode.Text = Nothing
                Else
                    tb_Pincode.Text = DR(4)
                End If
                If DR(5) Is DBNull.Value Then
                    tb_EMailAddress.Text = Nothing
                Else
                    tb_EMailAddress.Text = DR(5)
                End If
                If DR(6) Is DBNull.Value Then
                    tb_PhNo.Text = Nothing
                Else
                    tb_PhNo.Text = DR(6)
                End If
                If DR(7) Is DBNull.Value Then
                    tb_Fax.Text = Nothing
                Else
                    tb_Fax.Text = DR(7)
                End If
                If DR(8) Is DBNull.Value Then
                    tb_ContactPerson.Text = Nothing
                Else
                    tb_ContactPerson.Text = DR(8)
                End If
            End While
            DR.Close()
            OledbCmd.Cancel()
            OledbConn.Close()
        Catch ex As Exception
            OledbConn.Close()
            ' Disabling OK after a failed load stops the user from saving blank or partial fields
            ' over the stored record.
            btn_OK.Enabled = False
            MessageBox.Show("Details could not be loaded", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Try
            OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            OledbConn.Open()
            ' There are ten positional placeholders, so the AddWithValue calls below must stay in
            ' this exact order, with the key last for the WHERE clause.
            Qry = "Update [Organization_Details] set [company_name]=?,[address]=?,[city]=?,[state]=?,[pincode]=?,[email_address]=?,[phone_no]=?,[fax]=?,[contact_person]=? where [sc_no]=?"
            OledbCmd = New OleDbCommand(Qry, OledbConn)
            OledbCmd.Parameters.AddWithValue("@company_name", tb_CompanyName.Text)
            OledbCmd.Parameters.AddWithValue("@address", tb_CompanyAddress.Text)
            OledbCmd.Parameters.AddWithValue("@city", tb_City.Text)
            OledbCmd.Parameters.AddWithValue("@state", tb_State.Text)
            OledbCmd.Parameters.AddWithValue("@pincode", tb_Pincode.Text)
            OledbCmd.Parameters.AddWithValue("@email_address", tb_EMailAddress.Text)
            OledbCmd.Parameters.AddWithValue("@phone_no", tb_PhNo.Text)
            OledbCmd.Parameters.AddWithValue("@fax", tb_Fax.Text)
            OledbCmd.Parameters.AddWithValue("@contact_person", tb_ContactPerson.Text)
            OledbCmd.Parameters.AddWithValue("@sc_no", E_SC_No)
            ' The affected-row count is discarded, so an update that matches no row still shows
            ' the success message.
            OledbCmd.ExecuteNonQuery()
            MessageBox.Show("Details Updated successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            OledbCmd.Cancel()
        Catch ex As Exception
            OledbCmd.Cancel()
            MessageBox.Show("Details not updated, please check your inputs", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            OledbConn.Close()
            ' Returning here skips Me.Close, so the form stays open and the user can correct the
            ' inputs and retry.
            Return
        End Try
        Me.Close()
        OledbConn.Close()
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        ' Closes without touching the database, so any edits are discarded.
        Me.Close()
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' Opens a fixed topic in the help file whose path is held in GlobalVariable1.gReHelpFile.
        Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "Organization_View.html")
    End Sub
End Class
