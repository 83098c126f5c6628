' Activates demo licences for the product modules against a remote SQL Server database. The button
' handler first calls Demo_Verify_SerialNumber, which checks the entered serial number's
' activation allowance and the email it was issued to. That method ticks the module check boxes
' from the server's flags and leaves those flags in shared comma-separated strings. The handler
' then derives an eight-character code and a single check digit from the serial number, builds a
' licence key with GetFootPrint, writes it to a .licinfo file and passes that file's path to
' CallOnlineActivationDetails.
' Check_if_Any_License_is_Existing_With_This_System_Configuration_For_Demo_Versions fills
' Modules_Active with the modules this machine already has active, and the verification step
' merges that list into its flag string, so the list is only current after that check has run.
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Management
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading.Thread
Imports System.Net.NetworkInformation
Imports PRISAREX_PF
Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the email and serial number match an unactivated, unexpired
    ''' allocation with activation slots left and at least one module box ends up ticked; most
    ''' failure paths show a message and return False. Along the way it sets the check box texts and
    ''' states, Original_Global_WPPS_For_Activation, New_SerialNo_Enable_Plans_For_Activation,
    ''' Demo_Customers_Serial_Key_Mst_Cust_ID and txt_Verified_SerialNumber.
    ''' </summary>
    Private Function Demo_Verify_SerialNumber() As Boolean
        ' In VB an empty string compares equal to Nothing, so a blank box is rejected here as
        ' well.
        If txt_Demo_EmailID.Text = Nothing Then
            EndProgressBar()
            MessageBox.Show("Please enter registered email id ", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            STartProgressBar()

            Try
                ' IsAvailable only reports that some network connection exists, not that the
                ' database server is reachable; a failure to open the connection below is not
                ' caught in this method and reaches the caller's handler.
                If My.Computer.Network.IsAvailable = True Then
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
            ' Cleared so that the test after the queries can tell whether the third query returned
            ' any row at all.
            Original_Global_WPPS_For_Activation = Nothing
            Chk_Demo_eCAAT.Checked = False
            Chk_Demo_TCAAT.Checked = False
            Chk_Demo_eC_Template.Checked = False
            Chk_Demo_eCAAT_BI.Checked = False
            Chk_Demo_eCAAT_TS.Checked = False

            Dim connStr As String = CRM_Connection_String
            Dim selectSQL As String = Nothing
            Dim drReader As SqlDataReader
            Dim Serial_registered_Count_on_Server As Integer = 0
            Dim Serial_Count_Allocated As Integer = 0
            Using objConnection As New SqlConnection(connStr)

                objConnection.Open()
                ' Reg_Count is the number of activations this key may have; if no active key row
                ' exists the allocated count stays 0 and the allowance test below fails.
                selectSQL = "select Reg_Count from Demo_ProductKeys_Mst where Generated_Key = @SerialNumber and Active_Status = 1 "
                Using objCmd As New SqlCommand(selectSQL, objConnection)
                    objCmd.Parameters.AddWithValue("@SerialNumber", txt_DemoSerialNumber.Text)
                    drReader = objCmd.ExecuteReader()
                    While drReader.Read()
                        Serial_Count_Allocated = (drReader(0))
                    End While
                    drReader.Close()
                End Using

                ' Counts the allocation rows already activated with this serial number, one per
                ' activation.
                selectSQL = "Select Count(ID) from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNumber and Activation_Status = 1 "
                Using objCmd As New SqlCommand(selectSQL, objConnection)
                    objCmd.Parameters.AddWithValue("@SerialNumber", txt_DemoSerialNumber.Text)
                    drReader = objCmd.ExecuteReader()
                    While drReader.Read()
                        Serial_registered_Count_on_Server = (drReader(0))
                    End While
                    drReader.Close()
                End Using


                ' Example: with Reg_Count 3 and two activated rows, 2 < 3 and one more activation
                ' is allowed; with three activated rows the serial is refused.
                If Serial_registered_Count_on_Server < Serial_Count_Allocated Then
                    selectSQL = Nothing
                    ' Finds the unactivated allocation row for this email and serial whose key is
                    ' active and whose Validity is today or later by the server's date; columns 0
                    ' to 4 are the five module flags and column 5 is the row ID.
                    selectSQL = "Select Demo_Customers_Serial_Key_Mst.eCAAT as [eCAAT],Demo_Customers_Serial_Key_Mst.TCAAT as [T-CAAT], Demo_Customers_Serial_Key_Mst.eC_Template as [eC-Template],Demo_Customers_Serial_Key_Mst.eCAAT_BI as [eCAAT BI],Demo_Customers_Serial_Key_Mst.eCAAT_TS as [eCAAT TS]," &
                    "Demo_Customers_Serial_Key_Mst.ID from Demo_Customers_Mst join Demo_Customers_Serial_Key_Mst on Demo_Customers_Mst.ID  = Demo_Customers_Serial_Key_Mst.Demo_CustId join Demo_ProductKeys_Mst on " &
                    " Demo_ProductKeys_Mst.ID = Demo_Customers_Serial_Key_Mst.Product_ID  where Demo_Customers_Serial_Key_Mst.Activation_Status = 0 and Demo_ProductKeys_Mst.Active_status = 1 and " &
                    " Demo_ProductKeys_Mst.Validity > = CONVERT(date, getdate()) and Demo_Customers_Mst.Email_ID = @EmailID and Demo_ProductKeys_Mst.Generated_Key = @SerialNumber"
                    Using objCmd As New SqlCommand(selectSQL, objConnection)
                        objCmd.Parameters.AddWithValue("@EmailID", txt_Demo_EmailID.Text)
                        objCmd.Parameters.AddWithValue("@SerialNumber", txt_DemoSerialNumber.Text)
                        drReader = objCmd.ExecuteReader()
                        While drReader.Read()
                            ' If several rows match, the last one read wins for the flag string,
                            ' the check boxes and the stored ID. Booleans joined with & become
                            ' text, for example "True,False,True,False,False".
                            Original_Global_WPPS_For_Activation = (drReader(0) & "," & drReader(1) & "," & drReader(2) & "," & drReader(3) & "," & drReader(4))

                            If drReader(0) = True Then
                                Chk_Demo_eCAAT.Text = "eCAAT - Ready to activate"
                            Else
                                Chk_Demo_eCAAT.Text = "eCAAT"
                            End If
                            If drReader(1) = True Then
                                Chk_Demo_TCAAT.Text = "T-CAAT - Ready to activate"
                            Else
                                Chk_Demo_TCAAT.Text = "T-CAAT"
                            End If
                            If drReader(2) = True Then
                                Chk_Demo_eC_Template.Text = "eC-Templates - Ready to activate"
                            Else
                                Chk_Demo_eC_Template.Text = "eC-Templates"
                            End If
                            If drReader(3) = True Then
                                Chk_Demo_eCAAT_BI.Text = "eCAAT BI - Ready to activate"
                            Else
                                Chk_Demo_eCAAT_BI.Text = "eCAAT BI"
                            End If
                            If drReader(4) = True Then
                                Chk_Demo_eCAAT_TS.Text = "eCAAT TS - Ready to activate"
                            Else
                                Chk_Demo_eCAAT_TS.Text = "eCAAT TS"
                            End If

                            ' Each box is ticked exactly where its server flag is set, matching
                            ' the "Ready to activate" texts chosen above.
                            Chk_Demo_eCAAT.Checked = (drReader(0))
                            Chk_Demo_TCAAT.Checked = (drReader(1))
                            Chk_Demo_eC_Template.Checked = (drReader(2))
                            Chk_Demo_eCAAT_BI.Checked = (drReader(3))
                            Chk_Demo_eCAAT_TS.Checked = (drReader(4))
                            ' Row ID of this allocation, kept in a shared field for the later
                            ' activation steps.
                            Demo_Customers_Serial_Key_Mst_Cust_ID = (drReader(5))
                        End While
                        drReader.Close()
                    End Using
                Else
                    EndProgressBar()
                    MessageBox.Show("Entered serial number is invalid or the activation limit allocated for this serial number has been exceeded. Please contact Prisarex Infotech Ltd.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End Using

            Dim MyArray As String() = Nothing
            Dim Original_array As String() = Nothing
            Try
                ' Still Nothing means the third query returned no row, so the email does not match
                ' this serial or the allocation is already activated or expired; all boxes are
                ' reset, including TC-Template, which none of the queries sets.
                If Original_Global_WPPS_For_Activation = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Email ID invalid for this serial number", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Chk_Demo_eCAAT.Checked = False
                    Chk_Demo_eCAAT.Text = "eCAAT"
                    Chk_Demo_TCAAT.Checked = False
                    Chk_Demo_TCAAT.Text = "T-CAAT"
                    Chk_Demo_eC_Template.Checked = False
                    Chk_Demo_eC_Template.Text = "eC-Templates"
                    Chk_Demo_eCAAT_BI.Checked = False
                    Chk_Demo_eCAAT_BI.Text = "eCAAT BI"
                    Chk_Demo_eCAAT_TS.Checked = False
                    Chk_Demo_eCAAT_TS.Text = "eCAAT TS"
                    Chk_Demo_TC_Template.Checked = False
                    Chk_Demo_TC_Template.Text = "TC-Template"
                    Return False
                End If
                ' Two copies of the same flags: MyArray is narrowed to the boxes the user leaves
                ' ticked, while Original_array is widened with the modules already active on this
                ' machine.
                MyArray = Original_Global_WPPS_For_Activation.Split(",")
                Original_array = Original_Global_WPPS_For_Activation.Split(",")
            Catch ex As Exception
                EndProgressBar()
            End Try
            ' A server flag that is True is turned off when its box is unticked; the string "True"
            ' is compared with the Boolean through VB's implicit conversion.
            If MyArray(0) = True Then If Chk_Demo_eCAAT.Checked = False Then MyArray(0) = False
            If MyArray(1) = True Then If Chk_Demo_TCAAT.Checked = False Then MyArray(1) = False
            If MyArray(2) = True Then If Chk_Demo_eC_Template.Checked = False Then MyArray(2) = False
            If MyArray(3) = True Then If Chk_Demo_eCAAT_BI.Checked = False Then MyArray(3) = False
            If MyArray(4) = True Then If Chk_Demo_eCAAT_TS.Checked = False Then MyArray(4) = False
            Try
                If MyArray(5) = True Then If Chk_Demo_TC_Template.Checked = False Then MyArray(5) = False
            Catch ex As Exception
            End Try
            Try
                ' Only the first five flags are carried into the plan string used for the new
                ' activation.
                New_SerialNo_Enable_Plans_For_Activation = MyArray(0) & "," & MyArray(1) & "," & MyArray(2) & "," & MyArray(3) & "," & MyArray(4) & "" & ""
            Catch ex As Exception
            End Try

            Try
                ' Labels come from
                ' Check_if_Any_License_is_Existing_With_This_System_Configuration_For_Demo_Versions,
                ' so each Case text must match one of that query's product labels exactly; the
                ' positions follow the server flag order: eCAAT 0, TCAAT 1, eC-Template 2, eCAATBI
                ' 3, eCAATTS 4.
                If Modules_Active.Count > 0 Then
                    For i As Int32 = 0 To Modules_Active.Count - 1
                        Select Case Modules_Active(i).ToString
                            Case "eCAAT"
                                Original_array(0) = True
                            Case "TCAAT"
                                Original_array(1) = True
                            Case "eC-Template"
                                Original_array(2) = True
                            Case "eCAATBI"
                                Original_array(3) = True
                            Case "eCAATTS"
                                Original_array(4) = True
                            Case "TC-Template"
                                Original_array(5) = True
                        End Select
                    Next
                End If
                Original_Global_WPPS_For_Activation = Original_array(0) & "," & Original_array(1) & "," & Original_array(2) & "," & Original_array(3) & "," & Original_array(4) & "," & Original_array(5)
            Catch ex As Exception
            End Try

            Try
                ' With no box ticked there is nothing to activate, so the caller stops here.
                If Chk_Demo_eCAAT.Checked = False And Chk_Demo_TCAAT.Checked = False And Chk_Demo_eC_Template.Checked = False And Chk_Demo_eCAAT_BI.Checked = False And Chk_Demo_eCAAT_TS.Checked = False And Chk_Demo_TC_Template.Checked = False Then
                    Return False
                End If
                ' The verified serial is copied into its own box only on this success path.
                txt_Verified_SerialNumber.Text = txt_DemoSerialNumber.Text
                Return True
            Catch ex As Exception
                EndProgressBar()
            End Try
            EndProgressBar()
        End If
    End Function
    ''' <summary>
    ''' Runs the whole demo activation: server verification, local input checks, derivation of the
    ''' code and check digit, writing the licence file and the online call. Verification failures,
    ''' missing inputs and a short serial exit before any licence file is written.
    ''' </summary>
    Private Sub Btn_Act_Demo_Lic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Act_Demo_Lic.Click
        Dim totalDigit As Integer
        Dim key As String
        Try
            ' Errors while preparing the database file and folders are ignored, and activation
            ' carries on.
            Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Catch ex As Exception
        End Try
        Try
            If My.Computer.Network.IsAvailable = True Then
                ' A database error thrown inside the verification lands in the Catch below and is
                ' reported as a connection problem.
                If Demo_Verify_SerialNumber() = False Then
                    EndProgressBar()
                    Exit Sub
                End If
            Else
                EndProgressBar()
                MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        Try
            ' Setting None stops the click from closing the form while activation is still
            ' running.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Try
                If txt_DemoClientName.Text = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please enter Client Name", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If txt_DemoSerialNumber.Text = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please enter serial number.", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Dashes become underscores; this form is both the length-checked key and the
                ' licence file name, while Digit16SerialNumber keeps the text as typed.
                DigitKey_16 = txt_DemoSerialNumber.Text.Replace("-", "_")
                Digit16SerialNumber = txt_DemoSerialNumber.Text
                ' The character selection below reads indexes up to 16, so anything shorter than
                ' this limit is refused first.
                If DigitKey_16.Length < 19 Then
                    MessageBox.Show("Serial Number is not valid", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim DiKey As New StringBuilder(DigitKey_16)
                ' Eight characters at fixed positions form the activation code; for
                ' 1234_5678_9012_3456, positions 2, 3, 6, 8, 10, 13, 15 and 16 give 34689234.
                txtGetActSerialNo.Text = DiKey(2) & DiKey(3) & DiKey(6) & DiKey(8) & DiKey(10) & DiKey(13) & DiKey(15) & DiKey(16)
                If txtGetActSerialNo.Text.Length < 8 Then
                    MessageBox.Show("Serial Number is not valid", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            Catch ex As Exception
            End Try

            '****************CALCULATING FOOTPRINT FROM GIVEN STRING***************************************
            Dim total As Integer = 0
            Dim Digit_Single As Integer

            Try

                ' Each character goes through CInt, so a non-digit such as a letter or underscore
                ' raises, the Catch shows the message, and totalDigit keeps its default of 0.
                For i As Integer = 0 To Len(txtGetActSerialNo.Text) - 1
                    total = total + CInt(txtGetActSerialNo.Text.Chars(i).ToString())
                Next


                ' Repeated digit sums reduce the total to one digit. Eight digits sum to at most
                ' 72, so two reductions always suffice; 34689234 sums to 39, then 12, then 3.
                Digit_Single = 0
                ' Len applied to an Integer gives its storage size, not its digit count, so this
                ' test holds for every total, and a single-digit total passes through unchanged.
                If Len(total) > 1 Then
                    For i As Integer = 0 To Len(total.ToString) - 1
                        Digit_Single = Digit_Single + CInt(total.ToString.Chars(i).ToString)
                    Next
                End If

                If Len(Digit_Single.ToString) = 1 Then
                    totalDigit = Digit_Single
                    GoTo GetFootPrint1
                End If

                Dim Digit_Single1 As Integer = 0
                If Len(Digit_Single) > 1 Then
                    For i As Integer = 0 To Len(Digit_Single.ToString) - 1
                        Digit_Single1 = Digit_Single1 + CInt(Digit_Single.ToString.Chars(i).ToString)
                    Next
                End If

                If Len(Digit_Single1.ToString) = 1 Then
                    totalDigit = Digit_Single1
                    GoTo GetFootPrint1
                End If

                Dim Digit_Single2 As Integer = 0
                If Len(Digit_Single1) > 1 Then
                    For i As Integer = 0 To Len(Digit_Single1.ToString) - 1
                        Digit_Single2 = Digit_Single2 + CInt(Digit_Single1.ToString.Chars(i).ToString)
                    Next
                End If

                If Len(Digit_Single2.ToString) = 1 Then
                    totalDigit = Digit_Single2
                    GoTo GetFootPrint1
                End If

            Catch ex As Exception
                Debug.Print(ex.Message)
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

' Reached once a reduction yields one digit, or after an error with totalDigit still 0.
GetFootPrint1:
            If totalDigit <> 7 Then
            Else
                totalDigit = 7
            End If

            key = txt_DemoClientName.Text
            Try
                ' Spaces in the client name become underscores before the key is derived.
                key = key.Replace(" ", "_")
                ' The licence key text comes from GetFootPrint, fed with the adjusted name, the
                ' eight-character code and the check digit; the same text is what gets written to
                ' the file below.
                txtGeneratedKey.Text = GetFootPrint(key, txtGetActSerialNo.Text, totalDigit.ToString)

                Dim S As String = ""
                S = key & vbNewLine & txtGetActSerialNo.Text & CboDays.Text & txtGeneratedKey.Text

                ' Makes sure the licence folder under pfFolderPath exists; a failure here shows a
                ' message and aborts before any file is written.
                Dim licpath As String = pfFolderPath & "\PRISAREX\eCAAT\License"
                If Directory.Exists(licpath) Then
                Else
                    Directory.CreateDirectory(licpath)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

            Try
                ' Per-user roaming folder, used only as the fallback location for the licence
                ' file.
                gHelpFile = "C:\Users\" & Environment.UserName & "\AppData\Roaming\" & "PRISAREX Infotech Ltd"
            Catch ex As Exception
            End Try

            Dim Fname As String = Nothing
            Try
                ' The file is named after the underscore form of the serial; an existing file for
                ' the same key is deleted and rewritten, so repeat activations overwrite it.
                Fname = LicenseDirectory + "\" + DigitKey_16 + ".licinfo"
                If File.Exists(Fname) Then
                    System.IO.File.Delete(Fname)
                Else
                End If
                Dim sw As New StreamWriter(Fname)
                sw.Write(txtGeneratedKey.Text)
                sw.Close()
                processThread.Show("Activating the application" & vbCrLf & "Please Wait")
                ' The written file's path is handed to CallOnlineActivationDetails while
                ' processThread shows a waiting message.
                CallOnlineActivationDetails(Fname)
                processThread.Close()
                EndProgressBar()
            Catch ex As Exception
                ' If writing or the online call fails, the same key is written to the roaming
                ' folder and the call is tried once more; errors there go only to the console.
                Try
                    Fname = gHelpFile & "\" + DigitKey_16 + ".licinfo"
                    Dim sw As New StreamWriter(Fname)
                    sw.Write(txtGeneratedKey.Text)
                    sw.Close()
                    processThread.Show("Activating the application" & vbCrLf & "Please Wait")
                    CallOnlineActivationDetails(Fname)
                    processThread.Close()
                Catch ex1 As Exception
                    Console.WriteLine(ex1.Message)
                End Try
                Console.WriteLine(ex.Message)
                EndProgressBar()

            End Try

        Catch ex As Exception
            ' Errors escaping the inner handlers are reported with the shared PRISAREX_Err_Msg
            ' text.
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Returns True when this machine's motherboard ID and MAC address already have at least one
    ''' activated module. The Diff date column counts the days from the server's current time,
    ''' shifted by Time_2_add_For_server minutes, to the activation date plus the licence days; it
    ''' is collected into a local list that is never returned.
    ''' </summary>
    Private Function Check_if_Any_License_is_Existing_With_This_System_Configuration_For_Demo_Versions() As Boolean
        Dim Difference_DateList As New ArrayList
        Dim drReader As SqlDataReader
        Dim selectSQL As String = Nothing
        ' Cleared first so labels from an earlier call never linger into the merge done during
        ' verification.
        Modules_Active.Clear()
        Difference_DateList.Clear()
        ' One UNION ALL branch per module flag, each tagging its rows with a fixed label; a serial
        ' activated for three modules yields three rows, and a label repeats if several serials
        ' cover the same module.
        selectSQL = "select 'eCAAT' as [Product],Generated_SerialNo,datediff (d, DATEADD(minute,@TimeToAdd,GETDATE()),DATEADD(day,No_of_Days_License,Activated_date)) as [Diff date] from Demo_Customers_Serial_Key_Mst where Mother_Board =@MotherBoard and MAC_Address = @MACAddress and Activation_Status = 1 and eCAAT = 1 " & _
        "union all select 'TCAAT' as [Product],Generated_SerialNo,datediff (d, DATEADD(minute,@TimeToAdd,GETDATE()),DATEADD(day,No_of_Days_License,Activated_date)) as [Diff date] from Demo_Customers_Serial_Key_Mst where Mother_Board =@MotherBoard and MAC_Address = @MACAddress and Activation_Status = 1 and TCAAT = 1 " & _
        "union all select 'eC-Template' as [Product],Generated_SerialNo,datediff (d, DATEADD(minute,@TimeToAdd,GETDATE()),DATEADD(day,No_of_Days_License,Activated_date)) as [Diff date] from Demo_Customers_Serial_Key_Mst where Mother_Board =@MotherBoard and MAC_Address = @MACAddress and Activation_Status = 1 and ec_Template = 1 " & _
        "union all select 'eCAATBI' as [Product],Generated_SerialNo,datediff (d, DATEADD(minute,@TimeToAdd,GETDATE()),DATEADD(day,No_of_Days_License,Activated_date)) as [Diff date] from Demo_Customers_Serial_Key_Mst where Mother_Board =@MotherBoard and MAC_Address = @MACAddress and Activation_Status = 1 and eCAAT_BI = 1 " & _
        "union all select 'eCAATTS' as [Product],Generated_SerialNo,datediff (d, DATEADD(minute,@TimeToAdd,GETDATE()),DATEADD(day,No_of_Days_License,Activated_date)) as [Diff date] from Demo_Customers_Serial_Key_Mst where Mother_Board =@MotherBoard and MAC_Address = @MACAddress and Activation_Status = 1 and eCAAT_TS = 1"
        Using objConnection As New SqlConnection(CRM_Connection_String)
            objConnection.Open()
            Using objCmd As New SqlCommand(selectSQL, objConnection)
                objCmd.Parameters.AddWithValue("@TimeToAdd", Time_2_add_For_server)
                objCmd.Parameters.AddWithValue("@MotherBoard", cHardware.GetMotherBoardID().Trim.ToString)
                objCmd.Parameters.AddWithValue("@MACAddress", cHardware.GetMACAddress().Trim.ToString)
                drReader = objCmd.ExecuteReader()
                While drReader.Read()
                    Modules_Active.Add(drReader(0).ToString)
                    Difference_DateList.Add(drReader(2).ToString)
                End While
                drReader.Close()
            End Using
            objConnection.Close()
        End Using

        ' The button for previously attached serial numbers is shown only when some module is
        ' already active.
        If Modules_Active.Count > 0 Then
            Btn_Previous_Attached_SerialNumber.Visible = True
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Builds day, month and year with no separators and appends a tilde; the year is written as
    ''' its plain number.
    ''' </summary>
    Private Function Update_Expiry_Date_to_One_Standard_Format_from_Server(ByVal Expiry_Date As DateTime) As String
        Dim strExpiryDate As String = Nothing
        Dim Datetoset As String = Nothing
        Dim Monthtoset As String = Nothing
        Dim Yeartoset As String = Nothing
        Try

            ' Day and month are padded to two digits, so day 7 becomes 07 while 12 stays 12, and
            ' month 11 stays 11.
            If Expiry_Date.Day > 9 Then
                Datetoset = Expiry_Date.Day
            Else
                Datetoset = "0" & Expiry_Date.Day
            End If
            If Expiry_Date.Month > 9 Then
                Monthtoset = Expiry_Date.Month
            Else
                Monthtoset = "0" & Expiry_Date.Month
            End If
            Yeartoset = Expiry_Date.Year
            strExpiryDate = Datetoset & Monthtoset & Yeartoset & "~"
        Catch ex As Exception

        End Try
        Return strExpiryDate
    End Function
End Class
End Namespace
