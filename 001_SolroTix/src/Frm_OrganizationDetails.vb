' Lists organization records from a local Access database in a grid and lets the user create,
' edit, delete, select or unselect them. Initial_Details rebinds the grid and is called after each
' dialog or change, so the view follows the table. Selecting or unselecting rewrites the
' Active_Status column, then calls OrgNameDetails and writes gReOrganizationName into Excel page
' headers. Every handler that touches the database returns early when Svr_sCAAT_Active is True.
' Option Compare Text makes string comparisons here, such as TCTemp = "Yes" and
' gReOrganizationName <> "", case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Public Class Frm_OrganizationDetails
    Public OledbConn As New OleDbConnection
    Public OledbCmd As New OleDbCommand
    Public DR As OleDbDataReader
    Public gQrySQL As String
    Public gSQLDataset As New DataSet


    ''' <summary>
    ''' Expects the caller to have opened OledbConn, and replaces the shared OledbCmd with one built
    ''' from Qry. Fill loads the rows into a new DataSet, so callers read them from Tables(0).
    ''' </summary>
    Public Function GetqueryResult_Initial(ByVal Qry As String) As Data.DataSet
        Dim ds As Data.DataSet
        ds = New Data.DataSet
        OledbCmd = New OleDbCommand(Qry, OledbConn)
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter
        da = New OleDbDataAdapter(OledbCmd)
        da.Fill(ds)
        Return ds
    End Function
    ''' <summary>
    ''' Opens its own connection, clears DataSource and Columns so columns from an earlier binding
    ''' do not stay beside the new aliased ones, then binds the query's default view. A failed query
    ''' is swallowed, which leaves the grid empty.
    ''' </summary>
    Public Sub Initial_Details()
        If Svr_sCAAT_Active = True Then
            Exit Sub
        End If
        OledbConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        OledbConn.Open()
        Me.dgv_OrganizationDetails.DataSource = Nothing
        Me.dgv_OrganizationDetails.Columns.Clear()

        Try
            gQrySQL = "Select [Sc_no],[company_name] as [Company Name],[address] as [Address],[city] as [City],[state] as [State],[pincode] as [Pincode],[email_address] as [e-Mail Address],[phone_no] as [Phone No],[fax] as [Fax],[contact_person] as [Contact Person] From [Organization_Details]"
            gSQLDataset = GetqueryResult_Initial(gQrySQL)
            Me.dgv_OrganizationDetails.DataSource = gSQLDataset.Tables(0).DefaultView
            ' Column 0 is Sc_no. It is hidden but stays in the row, and the edit, delete and
            ' select handlers read it as the record key.
            dgv_OrganizationDetails.Columns(0).Visible = False
        Catch ex As Exception
        End Try
        OledbConn.Close()
    End Sub
    ''' <summary>
    ''' Sets QuickTip from the first True product flag in this fixed order. When no flag is set,
    ''' TCTemp decides the text, and it also matches "yes" or "YES" because of Option Compare Text.
    ''' </summary>
    Private Sub Frm_OrganizationDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Enterprise Info"
        ElseIf GSTCAAT_SelectState = True Then
            QuickTip = "Company Info "
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Enterprise Info"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Enterprise Info"
        ElseIf TCAAT_SelectState = True Then
            QuickTip = "Company Info"
        ElseIf TCAAT_Pro_SelectState = True Then
            QuickTip = "Company"
        Else

            If (TCTemp = "Yes") Then
                QuickTip = "Company Info "
            Else
                QuickTip = "Enterprise Info"
            End If
        End If
        Initial_Details()
    End Sub
    ''' <summary>
    ''' Passes the hidden Sc_no of the current row to the edit form and reloads the grid once the
    ''' modal dialog closes. With no current cell, CurrentCell is Nothing, and the exception that
    ''' follows is reported as a missing selection.
    ''' </summary>
    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Edit.Click
        Dim Sc_no As String
        Dim FED As Frm_EditOrganization
        FED = New Frm_EditOrganization
        Try
            Dim RowX As Integer = dgv_OrganizationDetails.CurrentCell.RowIndex
            Sc_no = dgv_OrganizationDetails.Rows(RowX).Cells(0).Value.ToString
            FED.E_SC_No = Sc_no
            FED.ShowDialog()
            Initial_Details()
        Catch ex As Exception
            MessageBox.Show("Please select a record to modify", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            OledbCmd.Cancel()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation using the company name in column 1 and deletes only on Yes. The grid
    ''' is reloaded either way.
    ''' </summary>
    Private Sub btn_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Delete.Click
        If Svr_sCAAT_Active = True Then
            Exit Sub
        End If
        OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        OledbConn.Open()
        Dim Sc_no As String
        Dim Result As DialogResult
        Dim RowX As Integer = dgv_OrganizationDetails.CurrentCell.RowIndex
        Sc_no = dgv_OrganizationDetails.Rows(RowX).Cells(0).Value.ToString
        Result = MessageBox.Show("Do you want to delete the Selected Organization : " & dgv_OrganizationDetails.Rows(RowX).Cells(1).Value.ToString & "", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If (Result = DialogResult.Yes) Then
            Try
                gQrySQL = "Delete * From [Organization_Details] " & _
                         " where [Sc_No]=?"
                OledbCmd = New OleDbCommand(gQrySQL, OledbConn)
                ' OLE DB binds parameters by position to each ?, so "@Sc_No" is only a label. The
                ' raw cell value is passed, not its string form.
                OledbCmd.Parameters.AddWithValue("@Sc_No", dgv_OrganizationDetails.Rows(RowX).Cells(0).Value)
                OledbCmd.ExecuteNonQuery()
                MessageBox.Show("Details Deleted Sucessfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                OledbCmd.Cancel()
            Catch ex As Exception
                MessageBox.Show("Details not Deleted", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                OledbCmd.Cancel()
            End Try
        End If
        Initial_Details()
        OledbConn.Close()

    End Sub

    ''' <summary>
    ''' Marks one record as the active one by running two updates on the same connection. All rows
    ''' are first set to False, then rows with the chosen Sc_No are set to True. For example, with
    ''' rows 1, 2 and 3 and row 2 active, selecting row 3 clears row 2 and sets row 3.
    ''' </summary>
    Private Sub btn_SelectIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectIt.Click
        If Svr_sCAAT_Active = True Then
            Exit Sub
        End If
        STartProgressBar()
        Dim Sc_no As String
        Try
            Dim RowX As Integer = dgv_OrganizationDetails.CurrentCell.RowIndex
            Sc_no = dgv_OrganizationDetails.Rows(RowX).Cells(0).Value.ToString

            OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            OledbConn.Open()
            gQrySQL = Nothing
            gQrySQL = "Update [Organization_Details] set [Active_Status]=False"
            OledbCmd = New OleDbCommand(gQrySQL, OledbConn)
            OledbCmd.ExecuteNonQuery()
            gQrySQL = "Update [Organization_Details] set [Active_Status]=True where [Sc_No]=?"
            OledbCmd = New OleDbCommand(gQrySQL, OledbConn)
            OledbCmd.Parameters.AddWithValue("@Sc_No", dgv_OrganizationDetails.Rows(RowX).Cells(0).Value)
            OledbCmd.ExecuteNonQuery()
            EndProgressBar()
            MessageBox.Show("Details of this company will be added as a header to Print Preview in all eCAAT result boxes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            OledbCmd.Cancel()
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show("Please select a record", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            OledbCmd.Cancel()
        End Try
        ' Runs whether or not the updates above succeeded, and the header step below reads
        ' gReOrganizationName after this call.
        OrgNameDetails()
        EndProgressBar()
        Try
            WINCER_PF.processThread.Show("Performing function...Please wait")
            ' Turns off screen redraw and alert prompts while every sheet is changed, and turns
            ' them back on after the loop.
            With Globals.ThisAddIn
                .Application.ScreenUpdating = False
                .Application.DisplayAlerts = False
            End With
            ' Headers are written only when a name is set. Every worksheet of every open workbook
            ' gets it as its center header, and page-break lines are hidden.
            If gReOrganizationName <> "" Then
                For Each bk As Microsoft.Office.Interop.Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
                    For Each ws As Microsoft.Office.Interop.Excel.Worksheet In bk.Worksheets
                        With ws.PageSetup
                            .CenterHeader = gReOrganizationName
                        End With
                        ws.DisplayPageBreaks = False
                    Next
                Next
            End If
            EndProgressBar()
            With Globals.ThisAddIn
                .Application.ScreenUpdating = True
                .Application.DisplayAlerts = True
            End With
        Catch ex As Exception
            EndProgressBar()
        End Try
        EndProgressBar()
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Chooses the help file and topic from the first True product flag. This order differs from
    ''' the one in the Load handler, so two flags set at once can pick different products here and
    ''' there.
    ''' </summary>
    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        If eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "EnterpriseInfo.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "EnterpriseInfo.html")
        ElseIf TCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TCPro, HelpNavigator.Topic, "CompanyInfo.html")
        ElseIf TCAAT_SelectState = True Then
            Help.ShowHelp(Me, TCAAT_gReHelpFile, HelpNavigator.Topic, "CompanyInfo.html")
        ElseIf eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Organization_View.html")
        ElseIf GSTCAAT_SelectState = True Then
            Help.ShowHelp(Me, GSTCAAT_gReHelpFile, HelpNavigator.Topic, "CompanyInfo.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "EnterpriseInfo.html")
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid after the creation dialog closes. Any exception is ignored.
    ''' </summary>
    Private Sub Btn_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_New.Click
        Try
            Dim FOC As Frm_OrganizationCreation
            FOC = New Frm_OrganizationCreation
            FOC.ShowDialog()
            Initial_Details()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears Active_Status on every row, so no record stays selected, then refreshes the name
    ''' through OrgNameDetails.
    ''' </summary>
    Private Sub Btn_unSelectIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_unSelectIt.Click

        If Svr_sCAAT_Active = True Then
            Exit Sub
        End If
        Try
            OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            OledbConn.Open()
            gQrySQL = Nothing
            gQrySQL = "Update [Organization_Details] set [Active_Status]=False"
            OledbCmd = New OleDbCommand(gQrySQL, OledbConn)
            OledbCmd.ExecuteNonQuery()
            MessageBox.Show("All companies de-selected from printing.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            OledbCmd.Cancel()
        Catch ex As Exception
            OledbCmd.Cancel()
        End Try
        OrgNameDetails()
        Try
            WINCER_PF.processThread.Show("Performing function...Please wait")
            With Globals.ThisAddIn
                .Application.ScreenUpdating = False
                .Application.DisplayAlerts = False
            End With
            ' Headers are cleared only when the refreshed name is empty, and only on the sheets of
            ' the active workbook, unlike the select handler, which covers all open workbooks.
            If gReOrganizationName = "" Then
                For Each ws As Microsoft.Office.Interop.Excel.Worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    With ws.PageSetup
                        .CenterHeader = ""
                    End With
                Next
            End If
            EndPrb()
            With Globals.ThisAddIn
                .Application.ScreenUpdating = True
                .Application.DisplayAlerts = True
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shows the tip dialog modally, so the form waits until it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim FTD As Frm_TipOftheDay
        FTD = New Frm_TipOftheDay
        FTD.ShowDialog()
    End Sub
End Class
