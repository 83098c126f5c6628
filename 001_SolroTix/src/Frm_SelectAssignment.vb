''' <summary>
''' Lists the rows of the Assignment_Details table in a grid and opens the selected assignment in a
''' dialog for modifying or viewing, or opens a form to create a new one. LoadAssignmentNames fills
''' the grid when the form loads, and again after the modify and new dialogs close, so changes made
''' there appear in the list. Each button reads the selected row's hidden Assign_ID value and passes
''' it to the dialog with type 1 for modify or 2 for view.
''' </summary>
Public Class Frm_SelectAssignment

    Public OledbConn As New System.Data.OleDb.OleDbConnection
    Public OledbCmd As New System.Data.OleDb.OleDbCommand
    Public DR As System.Data.OleDb.OleDbDataReader


    Private Sub Frm_SelectAssignment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadAssignmentNames()
    End Sub

    Public Sub LoadAssignmentNames()
        Try
            ' The database file path is built by appending a fixed subfolder to
            ' GlobalVariable1.pfFolderPath.
            OledbConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=" & ";")
            Dim dictionary = New Dictionary(Of Integer, String)
            Dim ds = New DataSet
            Dim sql As String = Nothing
            sql = Nothing

            OledbConn.Open()
            ' The aliases become the grid's column headers. Assign_ID comes first so it can be
            ' hidden by index and still be read by name.
            sql = "select Assign_ID,[Company_Name] as [Company Name],[Assignment_Name] as [Assignment Name],[Client_Name] as [Client],[Assignment_Objective] as [Assignment Objective],[Start_date] as [Start Date],[End_Date] as [End Date] from [Assignment_Details] "

            OledbCmd = New System.Data.OleDb.OleDbCommand(sql, OledbConn)
            Dim da As New System.Data.OleDb.OleDbDataAdapter
            da = New System.Data.OleDb.OleDbDataAdapter(OledbCmd)

            ' Fill loads the query result into ds.Tables(0).
            Call da.Fill(ds)

            dgv_AssignmentDetails.DataSource = ds.Tables(0).DefaultView
            dgv_AssignmentDetails.Columns(0).Visible = False
            OledbConn.Close()
        Catch ex As Exception
            MessageBox.Show("Could not load assignments: " & ex.Message)
        Finally
            ' Closing the connection here also covers a failed open or fill. Calling Close again
            ' after the Close in the Try block does no harm.
            OledbConn.Close()
        End Try
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' MultiSelect is off, so the loop reads at most one row. With no row selected, the user
        ' is asked to select one.
        If dgv_AssignmentDetails.SelectedRows.Count = 0 Then
            MessageBox.Show("Please select an assignment.")
            Exit Sub
        End If
        Dim selectedId As Integer = 1
        For Each row As DataGridViewRow In dgv_AssignmentDetails.SelectedRows
            selectedId = CInt(row.Cells("Assign_ID").Value)
        Next

        Dim frmObj = New Frm_AssignmentModifyView
        frmObj.AssignId = selectedId
        frmObj.type = 1
        frmObj.Text = "Modify Assignment"
        frmObj.ShowDialog()
        ' ShowDialog blocks until the dialog closes, so the reload picks up any saved changes.
        LoadAssignmentNames()
    End Sub

    Private Sub btn_View_Click(sender As Object, e As EventArgs) Handles btn_View.Click
        Dim selectedId As Integer = 1
        For Each row As DataGridViewRow In dgv_AssignmentDetails.SelectedRows
            selectedId = CInt(row.Cells("Assign_ID").Value)
        Next

        Dim frmObj = New Frm_AssignmentModifyView
        frmObj.AssignId = selectedId
        frmObj.type = 2
        frmObj.Text = "View Assignment"
        ' Unlike the OK button, this one does not reload the grid afterwards.
        frmObj.ShowDialog()
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_New_Click(sender As Object, e As EventArgs) Handles btn_New.Click
        Dim frmNew = New Frm_AssignmentDetails
        frmNew.ShowDialog()
        LoadAssignmentNames()
    End Sub
End Class
