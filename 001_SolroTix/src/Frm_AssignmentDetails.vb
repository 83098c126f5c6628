' Collects a new assignment's company, name, client, objective, dates and team grid, and saves
' them to the Access database under GlobalVariable1.pfFolderPath. The OK handler validates the
' inputs in turn, asks AssignmentNameExists whether the company already has an assignment of that
' name, then inserts the Assignment_Details row. On the same open connection it reads back that
' row's generated ID and inserts one Assignment_Team row per filled grid row. The lookup helpers
' open their own connection, load one column into a list and close it again. Option Compare Text
' makes the handler's = string comparisons case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Public Class Frm_AssignmentDetails

    ''' <summary>
    ''' Each method below assigns a new connection to this field, so whichever method ran last
    ''' decides which instance the handler later opens.
    ''' </summary>
    Public OledbConn As New OleDbConnection
    Public OledbCmd As New OleDbCommand
    Public DR As OleDbDataReader

    Private Sub Frm_AssignmentDetails_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


    End Sub
    ''' <summary>
    ''' Loads every Company_Name into memory and checks whether the text box value is among them.
    ''' List.Contains matches exactly and case-sensitively, whatever Option Compare says. Any error,
    ''' including a failed open, returns False.
    ''' </summary>
    Protected Function CompanyNameExists() As Boolean
        Dim bolCheck As Boolean
        Try
            bolCheck = False
            OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=" & ";")
            Dim list As New List(Of String)
            Dim sSql1 As String
            sSql1 = Nothing
            Dim selectcommand As OleDbCommand
            Dim reader As OleDbDataReader
            OledbConn.Open()
            sSql1 = "select [Company_Name] from [Assignment_Details]"
            selectcommand = New OleDbCommand(sSql1)
            Using selectcommand
                selectcommand.Connection = OledbConn
                reader = selectcommand.ExecuteReader

                While reader.Read()
                    list.Add(reader(0).ToString())
                End While

                reader.Close()
            End Using
            OledbConn.Close()
            If list.Contains(txt_CompanyName.Text) Then
                bolCheck = True
            Else
                bolCheck = False
            End If

            Return bolCheck
        Catch ex As Exception
            Return bolCheck
        End Try
    End Function
    ''' <summary>
    ''' Works like CompanyNameExists but only reads assignment names stored under the typed company,
    ''' so the same assignment name may exist under different companies.
    ''' </summary>
    Protected Function AssignmentNameExists() As Boolean
        Dim bolCheck As Boolean
        Try
            bolCheck = False
            OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=" & ";")
            Dim list As New List(Of String)
            Dim sSql1 As String
            sSql1 = Nothing
            Dim selectcommand As OleDbCommand
            Dim reader As OleDbDataReader
            OledbConn.Open()
            sSql1 = "select [Assignment_Name] from [Assignment_Details] where [Company_Name] = @Company"
            selectcommand = New OleDbCommand(sSql1)
            Using selectcommand
                selectcommand.Connection = OledbConn
                ' OleDb binds parameters by position, not by name, so the Add order must follow
                ' the placeholder order in the SQL.
                selectcommand.Parameters.AddWithValue("@Company", txt_CompanyName.Text)
                reader = selectcommand.ExecuteReader

                While reader.Read()
                    list.Add(reader(0).ToString())
                End While

                reader.Close()
            End Using
            OledbConn.Close()
            If list.Contains(txt_AssignmentName.Text) Then
                bolCheck = True
            Else
                bolCheck = False
            End If

            Return bolCheck
        Catch ex As Exception
            Return bolCheck
        End Try
    End Function

    Private Sub btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles btn_OK.Click
        OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=" & ";")

        ErrorProvider1.Clear()

        ' Comparing to Nothing treats an empty box as Nothing, and Trim catches boxes holding only
        ' spaces. Each check exits at the first failure, so at most one field is marked at a time.
        If txt_CompanyName.Text = Nothing Or Len(txt_CompanyName.Text.Trim) = 0 Then
            ErrorProvider1.SetError(txt_CompanyName, "Enter Name of the company")
            Exit Sub
        End If

        If txt_AssignmentName.Text = Nothing Or Len(txt_AssignmentName.Text.Trim) = 0 Then
            ErrorProvider1.SetError(txt_AssignmentName, "Enter the Assignment Name")
            Exit Sub
        End If

        If txt_Client.Text = Nothing Or Len(txt_Client.Text.Trim) = 0 Then
            ErrorProvider1.SetError(txt_Client, "Enter the name of Client")
            Exit Sub
        End If

        If txt_AssignmentObjective.Text = Nothing Or Len(txt_AssignmentObjective.Text.Trim) = 0 Then
            ErrorProvider1.SetError(txt_AssignmentObjective, "Enter the Assignment objective")
            Exit Sub
        End If

        If dtp_StartDate.Value = Nothing Then
            ErrorProvider1.SetError(dtp_StartDate, "Select Start date")
            Exit Sub
        End If

        If dtp_EndDate.Value = Nothing Then
            ErrorProvider1.SetError(dtp_EndDate, "Select End date")
            Exit Sub
        End If
        Try
            ' A count of 1 means the grid holds only its blank new-entry row, so there are no team
            ' members to check. Or evaluates both cell tests even when the first is already true.
            If Not dgv_AssignmentTeam.Rows.Count = 1 Then
                For Each row As DataGridViewRow In dgv_AssignmentTeam.Rows

                    ' Data available in Rows Collection of DataGridView
                    If Not row.IsNewRow Then
                        If row.Cells("TeamMember").Value Is Nothing Or row.Cells("Role").Value Is Nothing Then
                            MessageBox.Show("Cell cannot be empty.", "eCAAt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
            ' AssignmentNameExists replaces OledbConn and leaves it closed, so the Open below uses
            ' that instance rather than the one created at the top of this handler.
            If AssignmentNameExists() = False Then

                Dim strsql As String
                strsql = Nothing
                Try

                    OledbConn.Open()


                    ' An error in this insert is caught here and passed on, so no team rows are
                    ' written and the outer handler reports the failure.
                    Try
                        Dim AdtStartDate As Date = dtp_StartDate.Value
                        Dim AdtEndDate As Date = dtp_EndDate.Value
                        strsql = "insert into [Assignment_Details] ([company_name],[Assignment_Name],[Client_Name],[Assignment_Objective],[Start_Date],[End_Date]) values (@Company,@Assignment,@Client,@Objective,@StartDate,@EndDate)"
                        OledbCmd = New OleDbCommand(strsql, OledbConn)
                        ' These six values must be added in the same order as the six placeholders
                        ' in the insert statement.
                        OledbCmd.Parameters.AddWithValue("@Company", txt_CompanyName.Text)
                        OledbCmd.Parameters.AddWithValue("@Assignment", txt_AssignmentName.Text)
                        OledbCmd.Parameters.AddWithValue("@Client", txt_Client.Text)
                        OledbCmd.Parameters.AddWithValue("@Objective", txt_AssignmentObjective.Text)
                        ' .Date removes the time of day, so a pick at 14:35 is stored as midnight
                        ' of that day.
                        OledbCmd.Parameters.AddWithValue("@StartDate", AdtStartDate.Date)
                        OledbCmd.Parameters.AddWithValue("@EndDate", AdtEndDate.Date)
                        OledbCmd.ExecuteNonQuery()

                        OledbCmd.Cancel()
                    Catch ex As Exception
                        OledbCmd.Cancel()
                        Throw
                    End Try

                    strsql = Nothing
                    ' Stays 1 if the identity query returns no row.
                    Dim lastAssignID As Integer = 1
                    ' The ID generated by the insert above on this connection is read back,
                    ' and every team row is linked to it.
                    strsql = "select @@IDENTITY"
                    Dim cmd As OleDb.OleDbCommand
                    Dim reader As OleDb.OleDbDataReader
                    cmd = New OleDb.OleDbCommand(strsql)
                    Using cmd
                        cmd.Connection = OledbConn
                        reader = cmd.ExecuteReader()
                        While reader.Read()
                            lastAssignID = reader(0)
                        End While

                        reader.Close()
                    End Using

                    If Not dgv_AssignmentTeam.Rows.Count = 1 Then

                        For Each row As DataGridViewRow In dgv_AssignmentTeam.Rows

                            ' Data available in Rows Collection of DataGridView
                            If Not row.IsNewRow Then
                                ' By this point the assignment row is already inserted and remains
                                ' in the database if the handler exits here. The connection is
                                ' closed explicitly because Exit Sub skips the Close at the end of
                                ' the handler.
                                If row.Cells("TeamMember").Value Is Nothing Or row.Cells("Role").Value Is Nothing Then
                                    MessageBox.Show("Cell cannot be empty.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    OledbConn.Close()
                                    Exit Sub
                                Else
                                    ' The integer ID is placed directly into the SQL text, while
                                    ' the grid values are bound as parameters.
                                    strsql = "Insert into Assignment_Team ([Assignment_ID],[User_Name],[Role]) values(" & lastAssignID & ",@User,@Role)"
                                    Using OledbCmd As New OleDb.OleDbCommand(strsql)
                                        OledbCmd.Connection = OledbConn
                                        OledbCmd.Parameters.AddWithValue("@User", row.Cells("TeamMember").Value)
                                        OledbCmd.Parameters.AddWithValue("@Role", row.Cells("Role").Value)
                                        OledbCmd.ExecuteNonQuery()
                                    End Using
                                End If

                            End If
                        Next
                    End If

                    MessageBox.Show("Assignment created successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Closing the form does not stop this handler, so execution still reaches the
                    ' connection Close after the Try block.
                    Me.Close()

                Catch ex As Exception
                    ' A failure while opening the connection, inserting the assignment, reading
                    ' the ID or inserting a team row ends here. Rows written before the failure
                    ' stay. The Cancel call uses the field OledbCmd, not the command from the
                    ' team-row loop.
                    MessageBox.Show("Assignment not created, Please check your Inputs", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    OledbCmd.Cancel()
                End Try
            Else
                ' Exits before the connection is opened, so there is nothing to close.
                MessageBox.Show("Assignment already exists.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        ' Runs after both the success message and the failure message, closing the connection
        ' opened for the inserts.
        OledbConn.Close()
    End Sub

    ''' <summary>
    ''' Closes the form without saving anything.
    ''' </summary>
    Private Sub btn_cancel_Click(sender As System.Object, e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub
End Class
