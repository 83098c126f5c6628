' Checks the demo-licence activation form and then checks the entered serial number against the
' database. First come local checks on the client name, the serial length, network availability
' and the email format. Then it reads the serial's activation limit and counts how many
' activations it already has. If the limit isn't reached, it looks up a matching unactivated
' customer row for that email. On success the results are stored in form-level fields for the
' activation step. Every failure path ends the progress bar, shows a message and returns False.
Imports System.Data.SqlClient

Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form

    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure

#Region " Demo Verify serial Number"

    ''' <summary>
    ''' Returns True only when every check passes and the joined lookup returns a usable row. As
    ''' side effects it sets Free_Training_Key, Original_Global_WPPS_For_Activation and both
    ''' customer ID fields.
    ''' </summary>
    Private Function Demo_Verify_SerialNumber() As Boolean
        ' Trimming means a name made only of spaces is rejected like an empty one.
        If Me.Txt_ClientName.Text = Nothing Or Len(Me.Txt_ClientName.Text.Trim) = 0 Then
            EndProgressBar()
            MessageBox.Show("Specify the Client Name", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If Me.Txt_16DigitSerialNumber.Text = Nothing Then
            EndProgressBar()
            MessageBox.Show("Specify the Serial Number", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        ' Only the length is checked here, exactly 19 characters; whether the serial is real is
        ' settled by the database queries below.
        If Me.Txt_16DigitSerialNumber.Text.Length <> 19 Then
            EndProgressBar()
            MessageBox.Show("Specify a correct Serial Number", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Try
            ' The empty branch just lets execution continue; an exception while checking the
            ' network is treated the same as having no connection.
            If My.Computer.Network.IsAvailable Then

            Else
                EndProgressBar()
                MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try


        ' A blank box is still blank after LCase, so this catches a missing email. The lowered
        ' text is used only for the format check, while the queries below use the text as typed.
        If LCase(Me.Txt_EmailID.Text) = Nothing Then
            EndProgressBar()
            MessageBox.Show("Please enter registered email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        ElseIf Validate_EmailID_Format(LCase(Me.Txt_EmailID.Text)) = False Then
            EndProgressBar()
            MessageBox.Show("Please enter Valid email id format", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        ' The progress bar starts only after the local checks pass, and the network is checked
        ' again before the database is contacted.
        STartProgressBar()

        Try
            If My.Computer.Network.IsAvailable Then

            Else
                EndProgressBar()
                MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try

        Dim dbConnString As String = CRM_Connection_String
        Dim myquery As String = Nothing
        Dim reader As SqlDataReader
        Dim countStr As Integer = 0
        Dim Activation_Limit As Integer = 0

        ' Cleared first, so a key from an earlier attempt can't remain if this serial is not
        ' found.
        Free_Training_Key = Nothing

        Using conn As New SqlConnection(dbConnString)
            conn.Open()
            ' If no active key row matches, Activation_Limit stays 0. A count can't be below 0, so
            ' the limit test below then rejects the serial. If several rows match, the last one
            ' read wins.
            myquery = "select Reg_Count,Free_Training_Key from Demo_ProductKeys_Mst where Generated_Key = @SerialNo and Active_Status = 1  "
            Using cmd As New SqlCommand(myquery, conn)
                cmd.Parameters.AddWithValue("@SerialNo", Me.Txt_16DigitSerialNumber.Text)
                reader = cmd.ExecuteReader()
                While reader.Read
                    Activation_Limit = reader(0)

                    Free_Training_Key = reader(1).ToString()
                End While
                reader.Close()
            End Using

            ' Counts the customer rows already activated with this serial; this is compared with
            ' Reg_Count read above.
            myquery = "Select Count(ID) from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Activation_Status = 1 "
            Using cmd As New SqlCommand(myquery, conn)
                cmd.Parameters.AddWithValue("@SerialNo", Me.Txt_16DigitSerialNumber.Text)
                reader = cmd.ExecuteReader()
                While reader.Read
                    countStr = reader(0)
                End While
                reader.Close()
            End Using

            ' Example: a limit of 3 with 2 activations goes on to the lookup; with 3 activations
            ' it falls to the limit message.
            If countStr < Activation_Limit Then
                myquery = Nothing
                ' The row must be not yet activated and its product key still active, with a
                ' Validity date of today or later. The email and serial must both match. The
                ' readers below use column positions, so the order of the selected columns must
                ' not change.
                myquery = "Select Demo_Customers_Serial_Key_Mst.eCAAT as [eCAAT],Demo_Customers_Serial_Key_Mst.TCAAT as [T-CAAT], " & _
                          "Demo_Customers_Serial_Key_Mst.eC_Template as [eC-Template],Demo_Customers_Serial_Key_Mst.eCAAT_BI as [eCAAT BI],Demo_Customers_Serial_Key_Mst.eCAAT_TS as [eCAAT TS],Demo_Customers_Serial_Key_Mst.ID, " & _
                          "Demo_Customers_Serial_Key_Mst.TC_template,Demo_Customers_Serial_Key_Mst.sCAAT,Demo_Customers_Serial_Key_Mst.eCAAT_Pro, Demo_Customers_Serial_Key_Mst.TCAAT_Pro ,Demo_Customers_Serial_Key_Mst.eCTemp_Pro ," & _
                          "Demo_Customers_Serial_Key_Mst.TCTemp_Pro , Demo_Customers_Serial_Key_Mst.GMS,Demo_Customers_Serial_Key_Mst.SCTemplate,Demo_Customers_Serial_Key_Mst.Demo_CustID  from Demo_Customers_Mst join Demo_Customers_Serial_Key_Mst on " & _
                          "Demo_Customers_Mst.ID  = Demo_Customers_Serial_Key_Mst.Demo_CustId join Demo_ProductKeys_Mst on  Demo_ProductKeys_Mst.ID = Demo_Customers_Serial_Key_Mst.Product_ID  where Demo_Customers_Serial_Key_Mst.Activation_Status = 0 and " & _
                          "Demo_ProductKeys_Mst.Active_status = 1 and  Demo_ProductKeys_Mst.Validity > = CONVERT(date, getdate()) and Demo_Customers_Mst.Email_ID = @EmailID and Demo_ProductKeys_Mst.Generated_Key = @SerialNo"
                Using cmd As New SqlCommand(myquery, conn)
                    cmd.Parameters.AddWithValue("@EmailID", Me.Txt_EmailID.Text)
                    cmd.Parameters.AddWithValue("@SerialNo", Me.Txt_16DigitSerialNumber.Text)
                    reader = cmd.ExecuteReader()
                    While reader.Read
                        ' Joins columns 0 to 4 and 6 to 13 with commas. Column 5 (the serial-key
                        ' row ID) and column 14 (Demo_CustID) are kept apart in their own fields
                        ' below. If several rows match, the last one read wins.
                        Original_Global_WPPS_For_Activation = reader(0) & "," & reader(1) & "," & reader(2) & "," & reader(3) & "," & reader(4) & "," & reader(6) & "," & reader(7) & "," & reader(8) & "," & reader(9) & "," & reader(10) & "," & reader(11) & "," & reader(12) & "," & reader(13)
                        Demo_Customers_Serial_Key_Mst_Cust_ID = reader(5)
                        EmailID_Holder_CustID = reader(14)
                    End While
                    reader.Close()
                End Using

                ' Success needs all three values: a non-empty joined string and two non-zero IDs.
                If Original_Global_WPPS_For_Activation <> Nothing And Demo_Customers_Serial_Key_Mst_Cust_ID <> 0 And EmailID_Holder_CustID <> 0 Then
                    EndProgressBar()
                    ' In WinForms, a doubled ampersand shows as a single literal "&" rather than
                    ' marking an access key.
                    Me.Btn_ActivateSurrender.Text = "Verify && Activate"
                    Return True
                Else
                    EndProgressBar()
                    MessageBox.Show("Entered serial number is invalid / the activation limit allocated for this serial number has been exceeded / Entered Email id is not registered. Please contact Prisarex Infotech Ltd.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            Else
                EndProgressBar()
                MessageBox.Show("Entered serial number is invalid or the activation limit allocated for this serial number has been exceeded. Please contact Prisarex Infotech Ltd.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End Using

    End Function

#End Region

End Class
End Namespace
