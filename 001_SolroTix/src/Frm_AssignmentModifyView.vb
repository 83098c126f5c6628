' Loads one assignment and its team from the Access database into an edit or view form, then
' writes the edits back when OK is clicked. Option Compare Text makes the = string comparisons
' below case-insensitive. Load reads the assignment row, keeps its original name and company, and
' binds the team rows through a DataTable held in dt. The OK handler validates the inputs and asks
' AssignmentNameExists whether the new name collides within the company. It then updates the
' assignment row and deletes, updates or inserts team rows by comparing dt's row states with the
' grid. All of these share the OledbConn field, which Load, the OK handler and
' AssignmentNameExists each replace with a new connection.
Option Compare Text
Imports System.Data.OleDb

Public Class Frm_AssignmentModifyView
    Public OledbConn As New OleDbConnection
    Public OledbCmd As New OleDbCommand
    Public DR As OleDb.OleDbDataReader
    ''' <summary>
    ''' Id of the assignment to show. It is read during Load, so it must be set before the form is
    ''' shown, and it is also the key of the update in the OK handler.
    ''' </summary>
    Public AssignId As Integer = Nothing
    ''' <summary>
    ''' A value of 2 opens the form read-only, hiding OK and disabling the inputs; any other value
    ''' leaves it editable.
    ''' </summary>
    Public type As Integer = Nothing
    ''' <summary>
    ''' Same DataTable instance that is bound to the team grid, so grid edits and deletions change
    ''' its rows and row states, which the OK handler reads to find removed team rows.
    ''' </summary>
    Private dt As New DataTable
    ''' <summary>
    ''' Name and company as loaded; AssignmentNameExists skips its query while both are unchanged.
    ''' </summary>
    Private OldassignNAme As String = Nothing
    Private OldCompanyName As String = Nothing
    ''' <summary>
    ''' The data is loaded before the read-only check, so view mode still shows every loaded value,
    ''' only with the inputs disabled.
    ''' </summary>
    Private Sub Frm_AssignmentModifyView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadAssignmentNames()
        If type = 2 Then    'View
            btn_OK.Visible = False
            txt_AssignmentName.Enabled = False
            txt_AssignmentObjective.Enabled = False
            txt_Client.Enabled = False
            txt_CompanyName.Enabled = False
            grp_AssignmentPeriod.Enabled = False
            grp_AssignmentTeam.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills the inputs from the assignment row, then fills the team grid from the rows whose
    ''' Assignment_ID matches. Any failure closes the connection and shows the message instead of
    ''' throwing.
    ''' </summary>
    Protected Sub LoadAssignmentNames()
        Try
            OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb" & _
                                               ";Jet OLEDB:Database Password=" & ";")
            Dim iAssignId As Integer = AssignId
            Dim Qry As String = Nothing
            Qry = Nothing
            OledbConn.Open()
            Qry = "select [Assign_Id],[Company_Name],[Assignment_Name],[Client_Name],[Assignment_Objective],[Start_Date],[End_Date] from [Assignment_Details] where [Assign_ID] = " & iAssignId & ""
            Dim dr As OleDbDataReader
            Using cmd As New OleDbCommand(Qry)
                With cmd
                    .Connection = OledbConn

                    dr = .ExecuteReader
                    While dr.Read
                        ' If no row matches, the loop body never runs, the inputs keep their
                        ' designer values and the team query still uses the id passed in.
                        iAssignId = dr(0)
                        txt_CompanyName.Text = dr(1).ToString
                        OldCompanyName = dr(1).ToString
                        txt_AssignmentName.Text = dr(2).ToString
                        OldassignNAme = dr(2).ToString
                        txt_Client.Text = dr(3).ToString
                        txt_AssignmentObjective.Text = dr(4).ToString
                        ' A null date in the row makes this assignment throw, which jumps to the
                        ' Catch and leaves the team grid unfilled.
                        dtp_StartDate.Value = dr(5)
                        dtp_EndDate.Value = dr(6)
                    End While
                    dr.Close()
                End With
            End Using

            Qry = Nothing
            ' Team_Id is selected first so it can be hidden as column 0; the alias TeamMember is
            ' the cell name the OK handler looks up in the grid.
            Qry = "select [Team_Id],[User_Name] as TeamMember,[Role] from [Assignment_Team] where [Assignment_ID] = " & iAssignId & ""
            Dim dataTable As New DataTable
            Using da As New OleDbDataAdapter(Qry, OledbConn)
                da.Fill(dataTable)
            End Using
            dt = dataTable

            dgv_AssignmentTeam.DataSource = dataTable
            ' Columns are addressed by position, so this relies on the select order Team_Id,
            ' TeamMember, Role.
            dgv_AssignmentTeam.Columns(0).Visible = False
            dgv_AssignmentTeam.Columns(1).Width = 250
            dgv_AssignmentTeam.Columns(2).Width = 115


            OledbConn.Close()
        Catch ex As Exception
            OledbConn.Close()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when an assignment of the entered company already has the entered name.
    ''' Example: the company is unchanged and the name is edited from Q1 to Q2; the query lists
    ''' every name under that company, including Q1 for this record, and the result is True only if
    ''' Q2 is among them.
    ''' </summary>
    Protected Function AssignmentNameExists() As Boolean
        Try
            If OldassignNAme = txt_AssignmentName.Text And OldCompanyName = txt_CompanyName.Text Then
                ' Returns the function's default value, False, so keeping the loaded name and
                ' company never counts as a duplicate.
                Return AssignmentNameExists
            Else
                AssignmentNameExists = False
                OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb" & _
                                                ";Jet OLEDB:Database Password=" & ";")
                Dim lstAssignmentNames As New List(Of String)
                Dim Qry As String = Nothing
                Qry = Nothing
                OledbConn.Open()
                Qry = "select [Assignment_Name] from [Assignment_Details] where [Company_Name] = @Company"
                Dim DR As OleDbDataReader
                Using cmd As New OleDbCommand(Qry)
                    With cmd
                        .Connection = OledbConn
                        .Parameters.AddWithValue("@Company", txt_CompanyName.Text)
                        DR = .ExecuteReader
                        While DR.Read
                            lstAssignmentNames.Add(DR(0).ToString)
                        End While
                        DR.Close()
                    End With
                End Using
                OledbConn.Close()
                ' List.Contains uses the default case-sensitive string equality, unlike the =
                ' comparison above, which Option Compare Text makes case-insensitive.
                If lstAssignmentNames.Contains(txt_AssignmentName.Text) Then
                    AssignmentNameExists = True
                Else
                    AssignmentNameExists = False
                End If
                Return AssignmentNameExists
            End If
        Catch ex As Exception
            ' On failure the connection is closed and the error is passed to the caller.
            OledbConn.Close()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the inputs, then saves in this order: duplicate check, assignment update, deletion
    ''' of removed team rows, then an update or insert for each remaining grid row, all on one open
    ''' connection.
    ''' </summary>
    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Try


            OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb" & _
                                              ";Jet OLEDB:Database Password=" & ";")
            ErrorProvider1.Clear()
            ' Each check exits on its first failure, so at most one field is flagged per click;
            ' the Clear above removes marks left by an earlier click.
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

                ' A count of 1 is treated as only the new-row placeholder, so the empty-cell check
                ' is skipped. Any exception inside this check is ignored and saving goes on.
                If dgv_AssignmentTeam.Rows.Count <> 1 Then

                    For Each row As DataGridViewRow In dgv_AssignmentTeam.Rows
                        If Not row.IsNewRow Then
                            If (row.Cells("TeamMember").Value Is Nothing Or _
                                row.Cells("Role").Value Is Nothing Or _
                                IsDBNull(row.Cells("TeamMember").Value) Or _
                                IsDBNull(row.Cells("Role").Value)) Then

                                MessageBox.Show("Cell cannot be empty.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                    Next

                End If
            Catch ex As Exception

            End Try


            ' AssignmentNameExists may replace OledbConn with its own connection, which is closed
            ' on return; the Open below acts on whichever instance the field then holds.
            If AssignmentNameExists() = False Then
                Dim Qry As String = Nothing
                OledbConn.Open()
                Try
                    Dim StartDate As Date = dtp_StartDate.Value
                    Dim EndDate As Date = dtp_EndDate.Value
                    ' OleDb binds parameters by position, not name, so the AddWithValue calls must
                    ' follow the order of the placeholders. The dates are passed as date
                    ' parameters.
                    Qry = "Update [Assignment_Details] set [company_name] = @Company,[Assignment_Name] = @AssignmentName,[Client_Name] = @Client,[Assignment_Objective] = @Objective,[Start_Date] = @StartDate,[End_Date] = @EndDate where [Assign_ID] = " & AssignId & ""
                    OledbCmd = New OleDb.OleDbCommand(Qry, OledbConn)
                    OledbCmd.Parameters.AddWithValue("@Company", txt_CompanyName.Text)
                    OledbCmd.Parameters.AddWithValue("@AssignmentName", txt_AssignmentName.Text)
                    OledbCmd.Parameters.AddWithValue("@Client", txt_Client.Text)
                    OledbCmd.Parameters.AddWithValue("@Objective", txt_AssignmentObjective.Text)
                    ' .Date drops the time part the pickers carry, so only the calendar day is
                    ' stored.
                    OledbCmd.Parameters.Add("@StartDate", OleDbType.Date).Value = StartDate.Date
                    OledbCmd.Parameters.Add("@EndDate", OleDbType.Date).Value = EndDate.Date
                    OledbCmd.ExecuteNonQuery()
                    OledbCmd.Cancel()
                Catch ex As Exception
                    OledbCmd.Cancel()
                    Throw
                End Try
                Dim iAssignTeamId As Integer = 0
                Dim ExistingIds As New ArrayList
                Dim NewId As New ArrayList
                Try
                    ' Deleted rows must be read through DataRowVersion.Original, because their
                    ' current values can no longer be accessed. Rows added in the grid have no
                    ' Team_Id yet, but each still adds an entry to NewId.
                    For Each R As DataRow In dt.Rows
                        If R.RowState = DataRowState.Deleted Then
                            ExistingIds.Add(R.Item("Team_Id", DataRowVersion.Original).ToString)
                        Else
                            NewId.Add(R.Item("Team_Id").ToString)
                        End If
                    Next
                    For Each itm In ExistingIds
                        Qry = Nothing
                        ' Every deletion runs before any insert or update and is keyed by the id
                        ' taken from the deleted row.
                        Qry = "Delete from Assignment_Team where [Team_Id] = " & itm & ""

                        Using delCmd As New OleDb.OleDbCommand(Qry)
                            delCmd.Connection = OledbConn
                            delCmd.ExecuteNonQuery()
                        End Using

                    Next
                Catch ex As Exception
                    Throw
                End Try
                If dgv_AssignmentTeam.Rows.Count <> 1 Then
                    For Each row As DataGridViewRow In dgv_AssignmentTeam.Rows
                        If Not row.IsNewRow Then
                            If (row.Cells("TeamMember").Value Is Nothing Or _
                                row.Cells("Role").Value Is Nothing) Then

                                MessageBox.Show("Cell cannot be empty.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' The assignment update and the team deletions above are already
                                ' written when this exit is taken.
                                OledbConn.Close()
                                Exit Sub
                            Else
                                iAssignTeamId = 0
                                Try
                                    ' Converting the cell text to Integer throws when the cell has
                                    ' no id. The exception is ignored and iAssignTeamId stays 0,
                                    ' which sends the row to the insert branch.
                                    iAssignTeamId = row.Cells(0).Value.ToString
                                Catch ex As Exception

                                End Try
                                ' This loop only picks an action. An id of 0 inserts on the first
                                ' pass, and a stored id equal to the row's id updates that row.
                                ' Example: dt holds ids 5 and 7 plus one added row; the grid row
                                ' with id 7 matches 7 on the second pass, is updated, and 7 leaves
                                ' NewId. A row whose id matches no entry is left untouched.
                                For Each itm In NewId
                                    ' An insert needs NewId to hold at least one entry. Each added
                                    ' row supplies one, and entries leave only on update.
                                    If iAssignTeamId = 0 Or iAssignTeamId = Nothing Then
                                        Qry = "Insert into Assignment_Team ([Assignment_ID],[User_Name],[Role]) values(" & AssignId & ",@User,@Role)"
                                        Using cmdSaveTeam As New OleDb.OleDbCommand(Qry)
                                            cmdSaveTeam.Connection = OledbConn
                                            cmdSaveTeam.Parameters.AddWithValue("@User", row.Cells("TeamMember").Value)
                                            cmdSaveTeam.Parameters.AddWithValue("@Role", row.Cells("Role").Value)
                                            cmdSaveTeam.ExecuteNonQuery()
                                        End Using
                                        Exit For
                                    ElseIf itm = iAssignTeamId Then
                                        Qry = "Update Assignment_Team set [User_Name] = @User,[Role] = @Role where [Team_Id] = " & iAssignTeamId & ""
                                        Using cmdUpdateTeam As New OleDb.OleDbCommand(Qry)
                                            cmdUpdateTeam.Connection = OledbConn
                                            cmdUpdateTeam.Parameters.AddWithValue("@User", row.Cells("TeamMember").Value)
                                            cmdUpdateTeam.Parameters.AddWithValue("@Role", row.Cells("Role").Value)
                                            cmdUpdateTeam.ExecuteNonQuery()
                                        End Using
                                        ' Exit For follows the removal at once, so the enumeration
                                        ' of NewId is never advanced after it changes, which would
                                        ' throw.
                                        If NewId.Contains(itm) Then
                                            NewId.Remove(itm)
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If

            Else
                ' Reached before the connection is opened, so no close is needed on this path.
                MessageBox.Show("Assignment already exists.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The connection is closed here on the success path and in the Catch below on
            ' failure; the duplicate-name path returns before it was opened.
            OledbConn.Close()
            ' The form closes only after a full save. A failure at any step shows the error and
            ' keeps the form open, with whatever was already written left in place.
            MessageBox.Show("Assignment Details Updated", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            OledbConn.Close()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
