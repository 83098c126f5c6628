' Collects a customer's bug report or suggestion for one software product, stores it under a
' generated ticket number, assigns it to staff and emails the details to support. The caller sets
' Cust_ID, Cust_Name, Cust_reg_Emailid and From_WhichTab before showing the form, because Load
' reads them at once. Load maps the tab number to a product name and fills the function dropdown
' for it. Sending checks three inputs; ok_add_event then gets a ticket from
' Ticket_number_generator_sub, inserts the report, reads back its ID, adds a staff assignment and
' mails the details. Each write is repeated through Insert_Update_Delete_Query_for_Azure_Database,
' and a failed mail clears the report's mail flag.
Option Compare Text
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Net
Imports System.IO
Imports WINCER_PF
Public Class Frm_Customer_Feedback
    Public Cust_ID As String
    Public Cust_Name As String = Nothing
    Public Cust_reg_Emailid As String = Nothing
    ''' <summary>
    ''' Selects the product in Load_Menus_to_Dropdownlist; only the values 1, 3, 4, 5, 7, 8, 10 and
    ''' 12 map to a name, and any other leaves software as Nothing.
    ''' </summary>
    Public From_WhichTab As Integer = 0
    Dim lst1 As New List(Of String)
    Dim MySource1 As New AutoCompleteStringCollection()
    Dim connectionstring As String = Nothing
    ''' <summary>
    ''' Holds max(ID) from Bug_Report_Master while the ticket is built, then that value plus one.
    ''' </summary>
    Dim ticket_generator As Integer
    ''' <summary>
    ''' The ticket number built by Ticket_number_generator_sub; ok_add_event uses it in the insert,
    ''' the ID lookup, the assignment, the mail and the mail-flag update.
    ''' </summary>
    Dim ticks As String = Nothing
    Dim id_bug As String
    ''' <summary>
    ''' Holds only the file name of the chosen screenshot, so the mail attachment is named without
    ''' its folder path.
    ''' </summary>
    Dim Screenshot_FileName As String = Nothing
    Dim Attach_FileName As String = Nothing
    ''' <summary>
    ''' The product name; it also serves as the caption of every message box, so it stays Nothing
    ''' until Load has mapped the tab.
    ''' </summary>
    Dim software As String = Nothing
    Private Sub Frm_Customer_Feedback_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        connectionstring = CRM_Connection_String
        ' Shows the ID and name together, for example "C102 (Acme)" for ID C102 and name Acme.
        Txt_Customer_Name.Text = Cust_ID & " (" & Cust_Name & ")"
        Load_Menus_to_Dropdownlist()

        ' Index 0 is treated as "nothing chosen" by the check in the send handler.
        Cbo_issue_type.SelectedIndex = 0
    End Sub
    Private Sub Btn_Send_Feedback_Click(sender As Object, e As EventArgs) Handles Btn_Send_Feedback.Click

        ' Index 0 is the "Please Select Function" placeholder added in Load_Menus_to_Dropdownlist.
        If Cbo_Menu.SelectedIndex = 0 Then
            MessageBox.Show("Please Select the Panel / Menu / Function", software, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Cbo_issue_type.SelectedIndex = 0 Then
            MessageBox.Show("Please Issue Type", software, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' In VB a string compared with Nothing is compared with the empty string, so this also
        ' catches an empty text box.
        If Txt_Issue.Text = Nothing Then
            MessageBox.Show("Please specify the issue", software, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Any exception that escapes ok_add_event is swallowed here, and the form stays open with
        ' no message.
        Try
            ok_add_event()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds the ticket as max(ID) + 1, wrapped in the prefix and suffix read from Ticket_number.
    ''' </summary>
    Private Sub Ticket_number_generator_sub()
        Dim prefix As String = Nothing
        Dim suffix As String = Nothing
        Try
            Using newCMPcon As New SqlConnection(connectionstring)
                newCMPcon.Open()
                Using newCMPcmd As New SqlCommand
                    newCMPcmd.Connection = newCMPcon
                    ' The highest existing ID is used, so the ticket number follows the last
                    ' report stored.
                    newCMPcmd.CommandText = "Select max(ID) from Bug_Report_Master"
                    Dim newCMPdr As SqlDataReader
                    newCMPdr = newCMPcmd.ExecuteReader
                    While newCMPdr.Read
                        Try
                            If newCMPdr(0) = vbNull Then
                                ticket_generator = 1
                            Else
                                ticket_generator = newCMPdr(0)
                            End If
                        Catch ex As Exception
                            ' A failure to convert the value, for example on an empty table,
                            ' starts the count at 1, so the first ticket becomes 2.
                            ticket_generator = 1
                        End Try
                    End While
                End Using
                newCMPcon.Close()
            End Using
        Catch ex As Exception
        End Try

        Try
            Using newCMPcon As New SqlConnection(connectionstring)
                newCMPcon.Open()
                Using newCMPcmd As New SqlCommand
                    newCMPcmd.Connection = newCMPcon
                    newCMPcmd.CommandText = "select prefix, suffix from Ticket_number"
                    Dim newCMPdr As SqlDataReader
                    newCMPdr = newCMPcmd.ExecuteReader
                    ' If Ticket_number holds more than one row, the last row read sets the values.
                    While newCMPdr.Read
                        If Not newCMPdr(0) = Nothing Then
                            prefix = newCMPdr(0)
                        End If
                        If Not newCMPdr(1) = Nothing Then
                            suffix = newCMPdr(1)
                        End If
                    End While
                End Using
                newCMPcon.Close()
            End Using
        Catch ex As Exception

        End Try
        ' If both queries fail, ticket_generator keeps its earlier value (0 on first use), so the
        ' ticket is 1.
        ticket_generator = ticket_generator + 1
        ' Not applies to the comparison before And, so the four branches cover every mix of empty
        ' and set parts. With max ID 41, prefix "BR" and suffix "X", the ticket is "BR-42X"; with
        ' only the suffix it is "42X".
        If Not prefix = Nothing And suffix = Nothing Then
            ticks = prefix & "-" & ticket_generator
        ElseIf Not prefix = Nothing And Not suffix = Nothing Then
            ticks = prefix & "-" & ticket_generator & suffix

        ElseIf prefix = Nothing And suffix = Nothing Then
            ticks = ticket_generator
        ElseIf prefix = Nothing And Not suffix = Nothing Then
            ticks = ticket_generator & suffix
        End If

    End Sub
    ''' <summary>
    ''' Runs as one sequence: save the report, find its ID, look up staff, insert the assignment,
    ''' then mail. A failure in the first insert stops everything with an error message. A failure
    ''' in the staff lookup only skips the assignment.
    ''' </summary>
    Protected Sub ok_add_event()
        Dim sText As String = Txt_Issue.Text
        Dim newText As String
        Dim Bug_or_Suggestion As String = Nothing
        ' If neither radio button is checked, Bug_or_Suggestion stays Nothing and is stored as an
        ' empty string.
        If Rd_Bugs.Checked = True Then
            Bug_or_Suggestion = "Bug"
        ElseIf Rd_Suggestions.Checked = True Then
            Bug_or_Suggestion = "Suggestion"
        End If
        Ticket_number_generator_sub()
        Dim feed_software As String = Nothing
        Dim Responsible_staff_id As Integer
        Dim Testing_staff_id As Integer
        Dim Approving_staff_id As Integer
        Dim assign_found As Boolean = True
        Try
            Dim MyString As String = "'"
            Dim MyStringedited As String = "''"
            Dim r As New Regex(MyString)
            ' Doubles each single quote in the issue text, the same escaping Sql_Quote does. This
            ' is why newText goes into the insert without Sql_Quote.
            newText = r.Replace(sText, MyStringedited)
            feed_software = software
            ' Cbo_issue_type is past index 0 here, because the send handler rejects the
            ' placeholder.
            Dim feed_issue_type As String = Cbo_issue_type.SelectedItem.ToString
            Dim reported_on_date As Date = DateTime.Now
            Dim screen_shot_status As Boolean = False
            Dim attach_file_status As Boolean = False
            Dim sreen_short_path As String = Nothing
            Dim attach_file_path As String = Nothing
            Dim sql As String
            Try
                If Not Txt_Screenshoot.Text = Nothing Then
                    screen_shot_status = True
                End If
            Catch ex As Exception

            End Try
            Try
                If Not Txt_AttachFiles.Text = Nothing Then
                    attach_file_status = True
                End If
            Catch ex As Exception

            End Try
            sql = Nothing
            ' The Boolean flags concatenate as the text True or False, and Mail_sent_status starts
            ' at 1. It is set back to 0 below only if the mail fails.
            sql = "INSERT INTO Bug_Report_Master   (Software, Menu, Issue, Issue_type,  Screen_shot_link_status, Screen_shot_ref_link, Attach_file_link_status, Attach_file_link, Ticket_ref_No,  Reported_Date , Bug_Status, Reported_Cust_Id,  Mail_sent_status, Bug_or_Suggestion)  VALUES  ('" & Sql_Quote(feed_software) & "', '" & Sql_Quote(Cbo_Menu.SelectedItem.ToString) & "','" & newText & "','" & Sql_Quote(feed_issue_type) & "',  '" & screen_shot_status & "' ,'" & Sql_Quote(sreen_short_path) & "', '" & attach_file_status & "','" & Sql_Quote(attach_file_path) & "','" & Sql_Quote(ticks) & "',  CAST (GETDATE() AS date) , 0 , '" & Sql_Quote(Cust_ID) & "', 1 ,'" & Sql_Quote(Bug_or_Suggestion) & "') "
            Using newCMPcon As New SqlConnection(connectionstring)
                newCMPcon.Open()
                Using newCMPcmd As New SqlCommand
                    newCMPcmd.Connection = newCMPcon
                    newCMPcmd.CommandText = sql
                    newCMPcmd.ExecuteNonQuery()
                End Using
                newCMPcon.Close()
            End Using
            Try
                ' The same SQL text is passed on, so both stores receive identical values.
                Call Insert_Update_Delete_Query_for_Azure_Database(sql, "Bug_Report_Master", False)
            Catch ex As Exception

            End Try
        Catch ex As Exception
            MessageBox.Show("Unable to save your Feedback, please check the details and try again", software, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            Using newCMPcon28 As New SqlConnection(connectionstring)
                newCMPcon28.Open()
                Using newCMPcmd28 As New SqlCommand
                    newCMPcmd28.Connection = newCMPcon28
                    ' max(ID) picks the newest row if an earlier report carries the same ticket
                    ' number.
                    newCMPcmd28.CommandText = "Select max(ID) from Bug_Report_Master Where Ticket_ref_No = @ticket_ref_no"
                    newCMPcmd28.Parameters.AddWithValue("@ticket_ref_no", If(ticks, String.Empty))
                    Dim newCMPdr28 As SqlDataReader
                    newCMPdr28 = newCMPcmd28.ExecuteReader
                    ' If no row matches, id_bug keeps any value it held from before.
                    While newCMPdr28.Read

                        id_bug = newCMPdr28(0)

                    End While
                End Using
                newCMPcon28.Close()
                newCMPcon28.Open()
                Using newCMPcmd22 As New SqlCommand
                    newCMPcmd22.Connection = newCMPcon28
                    ' If several relation rows match the product, the last one read supplies the
                    ' three staff IDs.
                    newCMPcmd22.CommandText = "Select Software, Responsible_Staff_ID_No, Testing_Saff_id, Approving_staff_id from Bug_Software_staff_relation Where Software = @software"
                    newCMPcmd22.Parameters.AddWithValue("@software", If(feed_software, String.Empty))
                    Dim newCMPdr22 As SqlDataReader
                    newCMPdr22 = newCMPcmd22.ExecuteReader
                    ' With no matching row, no exception is raised, so the IDs stay 0 and the
                    ' assignment is still inserted with them.
                    While newCMPdr22.Read
                        Responsible_staff_id = newCMPdr22(1)
                        Testing_staff_id = newCMPdr22(2)
                        Approving_staff_id = newCMPdr22(3)

                    End While
                End Using
                newCMPcon28.Close()
            End Using
        Catch ex As Exception
            ' Any failure here, such as a null staff column that cannot convert to Integer, skips
            ' the assignment insert but not the mail.
            assign_found = False
        End Try
        Try
            Dim assigned_date As Date = DateTime.Now
            Dim sql As String = Nothing
            If assign_found Then
                ' The staff IDs are Integers, so they go in unquoted; the report and ticket IDs
                ' are text and pass through Sql_Quote.
                sql = "INSERT INTO Bug_Assigned_Master (Report_Id, Status, ticket_Id, Emp_Id, Testing_empId, Approver_empId,Assigned_Date) VALUES ('" & Sql_Quote(id_bug) & "',0,'" & Sql_Quote(ticks) & "', " & Responsible_staff_id & "," & Testing_staff_id & "," & Approving_staff_id & ",CAST (GETDATE() AS date))"
                ' A failure in this insert is caught by the outermost handler, which silently
                ' skips the mail and the mail-flag update.
                Using newCMPcon As New SqlConnection(connectionstring)
                    newCMPcon.Open()
                    Using newCMPcmd As New SqlCommand
                        newCMPcmd.Connection = newCMPcon
                        newCMPcmd.CommandText = sql
                        newCMPcmd.ExecuteNonQuery()
                    End Using
                    newCMPcon.Close()
                End Using
                Try
                    Call Insert_Update_Delete_Query_for_Azure_Database(sql, "Bug_Assigned_Master", False)
                Catch ex As Exception

                End Try
            End If
            Try ''''Send mail
                processThread.Show("Sending Response to Specified Email ID,Please wait")
                Try
                    Dim strTo As String = "support@contoso.example"
                    Dim From As String = "sales@contoso.example"
                    Dim DisplayFrom As New System.Net.Mail.MailAddress("Contoso Solutions <sales@contoso.example>")

                    ' Using disposes the message, and with it the attachments, which releases the
                    ' chosen files.
                    Using MyMailMessage As New MailMessage(From, strTo)
                        Dim HTML_Body As String
                        HTML_Body = Nothing
                        MyMailMessage.Subject = "Feedback from the client related to  " & software & "  software"

                        ''''''''add attachment
                        If Not Txt_Screenshoot.Text = Nothing Then
                            Dim filetoattach As String = Txt_Screenshoot.Text
                            ' The Attachment constructor opens the file at this path. A missing or
                            ' locked file raises an exception, which takes the mail-failure path
                            ' below.
                            Dim attachfile As New System.Net.Mail.Attachment(filetoattach)
                            ' Sets the name shown to the recipient to the bare file name kept by
                            ' the browse handler.
                            attachfile.Name = Screenshot_FileName
                            MyMailMessage.Attachments.Add(attachfile)
                        End If

                        If Not Txt_AttachFiles.Text = Nothing Then
                            Dim filetoattach As String = Txt_AttachFiles.Text
                            Dim attachfile As New System.Net.Mail.Attachment(filetoattach)
                            attachfile.Name = Attach_FileName
                            MyMailMessage.Attachments.Add(attachfile)
                        End If

                        ''''''End add attachment
                        ''Place customer detail in the mail body
                        HTML_Body = HTML_Body & "<br /> Dear Support Team, <br /> The below client has reported a bug/ suggestion with the Ticket Number  :" & ticks & " Please login to customer portal to see the error"
                        HTML_Body = HTML_Body & "<br /> Customer ID : " & "                " & Cust_ID
                        HTML_Body = HTML_Body & "<br /> Customer Name : " & "                " & Cust_Name
                        HTML_Body = HTML_Body & "<br /> Registered Email id  : " & "                " & Cust_reg_Emailid
                        ' Feedback_serialkey is not declared in this class, so it must be set
                        ' elsewhere before sending.
                        HTML_Body = HTML_Body & "<br /> Serial key  : " & "                " & Feedback_serialkey
                        HTML_Body = HTML_Body & "<br /> Software Name  : " & "                " & feed_software
                        ''''''End -------- Place customer detail in the mail body

                        ''send custom's issue
                        HTML_Body = HTML_Body & "<br />" & "Issue Reported  : " & "                " & Txt_Issue.Text

                        ''''END------send custom's issue
                        HTML_Body = HTML_Body & "<br />"
                        HTML_Body = HTML_Body & "<br />"
                        HTML_Body = HTML_Body & "<br />"

                        HTML_Body = HTML_Body & "<br />" & "Regards"
                        HTML_Body = HTML_Body & "<br />" & "Contoso Team"
                        HTML_Body = HTML_Body & "<br />"
                        MyMailMessage.Body = HTML_Body
                        MyMailMessage.IsBodyHtml = True
                        Using SmtpMail As New SmtpClient
                            SmtpMail.Host = "smtpout.secureserver.net"
                            SmtpMail.EnableSsl = False
                            Dim NetworkCred As New NetworkCredential(From, "SMTP_PASSWORD_PLACEHOLDER")
                            ' Replaces the plain sender given to the constructor, so the message
                            ' carries the display name in DisplayFrom.
                            MyMailMessage.From = DisplayFrom

                            SmtpMail.UseDefaultCredentials = True

                            SmtpMail.Credentials = NetworkCred
                            SmtpMail.Port = 80
                            SmtpMail.Send(MyMailMessage)
                        End Using
                    End Using
                    processThread.Close()
                Catch ex As Exception
                    processThread.Close()
                    MessageBox.Show("Your Feedback has been saved, but the mail could not be sent", software, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Rethrows to the catch below, so the saved report is marked as not mailed and
                    ' the form stays open.
                    Throw
                End Try
                ' Reached only after a successful send, because the inner catch always rethrows.
                MessageBox.Show("Your Feedback has been sent to Contoso Support Team, We will get back to you shortly", software, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()

            Catch ex As Exception
                ' Matches the report by ticket number, the same key used to look up its ID.
                sql = "Update [Bug_Report_Master ] set [Mail_sent_status]= 0 where Ticket_ref_No = '" & Sql_Quote(ticks) & "'"
                ' An exception here is not caught at this level; it reaches the outermost handler,
                ' which ignores it.
                Using newCMPcon As New SqlConnection(connectionstring)
                    newCMPcon.Open()
                    Using newCMPcmd As New SqlCommand
                        newCMPcmd.Connection = newCMPcon
                        newCMPcmd.CommandText = sql
                        newCMPcmd.ExecuteNonQuery()
                    End Using
                    newCMPcon.Close()
                End Using
                Try
                    Call Insert_Update_Delete_Query_for_Azure_Database(sql, "Bug_Report_Master", False)
                Catch ex3 As Exception

                End Try
            End Try
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, and turns Nothing into
    ''' an empty string. For example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function Sql_Quote(ByVal value As String) As String
        If value Is Nothing Then
            Return String.Empty
        End If
        Return value.Replace("'", "''")
    End Function
    Private Sub Load_Menus_to_Dropdownlist()
        If From_WhichTab = 1 Then
            software = "eCAAT Ent"
        ElseIf From_WhichTab = 3 Then
            software = "Auto eCAAT Ent"
        ElseIf From_WhichTab = 4 Then
            software = "eCAAT-BI"
        ElseIf From_WhichTab = 5 Then
            software = "eCAAT-TS"
        ElseIf From_WhichTab = 7 Then
            software = "S-CAAT"
        ElseIf From_WhichTab = 8 Then
            software = "eCAAT Pro"
        ElseIf From_WhichTab = 10 Then
            software = "Auto eCAAT Pro"
        ElseIf From_WhichTab = 12 Then
            software = "Auto S-CAAT"
        End If

        ' Clearing first keeps the placeholder at index 0, which the send handler relies on.
        Cbo_Menu.Items.Clear()
        Try
            Cbo_Menu.Items.Add("Please Select Function")
            Using newCMPcon As New SqlConnection(connectionstring)
                newCMPcon.Open()
                Dim sql1 As String = Nothing
                sql1 = "select Function_Loc from KR_Template where software = @software and type = 'F'"
                Using newCMPcmd As New SqlCommand(sql1)
                    newCMPcmd.Connection = newCMPcon
                    ' A tab with no mapped name binds an empty string rather than Nothing, since
                    ' AddWithValue cannot take Nothing.
                    newCMPcmd.Parameters.AddWithValue("@software", If(software, String.Empty))
                    Dim newCMPdr As SqlDataReader
                    newCMPdr = newCMPcmd.ExecuteReader
                    While newCMPdr.Read
                        Cbo_Menu.Items.Add(newCMPdr(0))
                        ' The same entries go into lst1 for the autocomplete source, leaving out
                        ' the placeholder.
                        lst1.Add(newCMPdr(0))
                    End While
                    newCMPdr.Close()
                End Using
                newCMPcon.Close()
            End Using
        Catch ex As Exception
        End Try
        ' Runs even when the query fails, in which case the list holds only the placeholder and
        ' autocomplete has no entries.
        MySource1.AddRange(lst1.ToArray())
        Cbo_Menu.AutoCompleteCustomSource = MySource1
        Cbo_Menu.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Cbo_Menu.AutoCompleteSource = AutoCompleteSource.CustomSource
        Cbo_Menu.SelectedIndex = 0
    End Sub
    Private Sub Btn_Screenshot_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Screenshot_Browse.Click
        ' Cleared before the dialog opens, so cancelling leaves no screenshot attached.
        Txt_Screenshoot.Text = Nothing
        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.Title = "Open File Dialog"
        openFileDialog1.InitialDirectory = "C:\"
        openFileDialog1.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 selects the second filter entry.
        openFileDialog1.FilterIndex = 2
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim path As String = openFileDialog1.FileName
            ' Keeps the bare file name for the attachment, while the text box holds the full path
            ' used to open the file.
            Screenshot_FileName = System.IO.Path.GetFileName(path)
            Txt_Screenshoot.Text = path

        End If
    End Sub

    Private Sub Btn_AttachFiles_Browse_Click(sender As Object, e As EventArgs) Handles Btn_AttachFiles_Browse.Click
        ' Cleared first, as for the screenshot, so cancelling the dialog removes any earlier
        ' choice.
        Txt_AttachFiles.Text = Nothing
        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.Title = "Open File Dialog"
        openFileDialog1.InitialDirectory = "C:\"
        openFileDialog1.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
        openFileDialog1.FilterIndex = 2
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim path As String = openFileDialog1.FileName
            ' The bare name becomes the attachment's display name, and the full path in the text
            ' box is what the mail code opens.
            Attach_FileName = System.IO.Path.GetFileName(path)
            Txt_AttachFiles.Text = path

        End If
    End Sub


End Class
