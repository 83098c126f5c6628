' Classifies a serial key for this activation form by running four queries in turn on one
' connection to the CRM database, then offers an administrator check and a way to relaunch the
' installed program elevated. The classification returns at the first match: an unactivated paid
' key, a live demo key, a key whose product licences have all lapsed, or a key with at least one
' surrendered product. The key text is built from the form's serial box, plus the chosen list
' entry when one licence is shared by several users. The Escape key and the close button go
' through the same close path.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Math
Imports PRISAREX_PF
Imports System.Management
Imports System.Security.Permissions
Imports System.Security.Principal

Namespace WinCAAT
Partial Public Class Frm_WinCAAT_EXE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "New_Paid_License", "New_Demo_License", "Invalid_SerialNo",
    ''' "reactivate_Surrendered_License" or Nothing. The order of the four checks decides the answer
    ''' when a key fits several of them. For example, an unactivated paid key returns at the first
    ''' query even if a demo row or a surrendered product also exists for it. The connection is
    ''' opened once and reused, so each reader must be closed before the next command runs. An
    ''' activated, unexpired, unsurrendered key falls through every check and returns Nothing.
    ''' </summary>
    Private Function check_for_the_SerialKey_Belongs_to_Which_Group() As String
        Dim result_Group As String = Nothing
        Dim dr As SqlDataReader
        Dim hold_query_demo As String = Nothing
        ' Counts rows of the paid key table whose key is already activated. The final step reads
        ' it to tell an activated key that was found apart from a key that was never found.
        Dim count_generated_key As Integer = 0
        Dim keycopy_Before_Activate As String = Nothing
        ' In shared mode the key is the serial text with the selected list entry appended. With
        ' nothing selected, SelectedItem is Nothing and the ToString call throws.
        If (One_License_with_Multiple_User = True) Then
            keycopy_Before_Activate = Txt_16DigitSerialNumber.Text & Cbo_Multiple_License_list.SelectedItem.ToString()
        Else
            keycopy_Before_Activate = Txt_16DigitSerialNumber.Text
        End If

        Using con_sample_key As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)

            con_sample_key.Open()
            hold_query_demo = Nothing
            ' Paid key lookup: a matching row with Activation_Status false means the key has not
            ' yet been activated.
            hold_query_demo = "select generated_SerialNo,Activation_Status from SerialNoKey_MST_New_Logic where Generated_serialNo = @Generated_Key "
            Using update_demokey As New SqlCommand(hold_query_demo, con_sample_key)
                update_demokey.Parameters.AddWithValue("@Generated_Key", keycopy_Before_Activate)
                dr = update_demokey.ExecuteReader()
                While dr.Read()
                    ' Compares the key again in VB as a late-bound object comparison, so a row
                    ' counts only if this second test also matches the built key.
                    If dr(0) = keycopy_Before_Activate Then
                        If dr(1) = False Then
                            result_Group = "New_Paid_License"
                            Return result_Group
                        Else
                            ' A matching row that is already activated does not end the method. It
                            ' is only counted, so the demo, expiry and surrender checks still run
                            ' for it.
                            count_generated_key += 1
                        End If
                    End If
                End While
                ' Closed here so the same connection can run the next reader. This line is skipped
                ' when the method returns from inside the loop.
                dr.Close()
            End Using

            hold_query_demo = Nothing
            ' Demo lookup: a demo key counts only if it is active and its Validity date is today
            ' or later, using the server's date with the time part removed.
            hold_query_demo = "select Generated_Key from Demo_ProductKeys_Mst where Validity > = CONVERT(date, getdate()) and Active_Status = 1 and Generated_Key = @Generated_Key"
            Using update_demokey As New SqlCommand(hold_query_demo, con_sample_key)
                update_demokey.Parameters.AddWithValue("@Generated_Key", keycopy_Before_Activate)
                dr = update_demokey.ExecuteReader()
                While dr.Read()
                    If dr(0) = keycopy_Before_Activate Then
                        result_Group = "New_Demo_License"
                        Return result_Group
                    End If
                End While
                dr.Close()
            End Using
            ' All thirteen product flags start True and are cleared only by a null or past expiry
            ' date. If the expiry query returns no row, they stay True and the key is not rejected
            ' at this stage.
            Dim License_For_eCAAT As Boolean = True
            Dim License_For_TCAAT As Boolean = True
            Dim License_For_eCTemplate As Boolean = True
            Dim License_For_TCTemplate As Boolean = True
            Dim License_For_SCTemplate As Boolean = True
            Dim License_For_eCAAT_BI As Boolean = True
            Dim License_For_eCAAT_TS As Boolean = True
            Dim License_For_eCAAT_Pro As Boolean = True
            Dim License_For_TCAAT_Pro As Boolean = True
            Dim License_For_eCTemp_Pro As Boolean = True
            Dim License_For_TCTemp_Pro As Boolean = True
            Dim License_For_SCTemp_Pro As Boolean = True
            Dim License_For_GMSTCAAT As Boolean = True
            hold_query_demo = Nothing
            ' Builds a reference time and one expiry per product. The reference time is the server
            ' clock moved by Time_2_add_For_server minutes, which is put into the SQL text itself,
            ' not passed as a parameter; an offset of 30 gives server time plus 30 minutes. Each
            ' expiry is the activation date plus the licensed day count, so a 365-day product
            ' expires 365 days after activation. Every join is an inner join, so the query yields
            ' no row unless all thirteen product tables hold a row for the key.
            hold_query_demo = "select DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) as [Now],DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [eCAAT_Expiry_date], " &
                                "DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [TCAAT_Expiry_date], " &
                                        "DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [eCTemplate_Expiry_date], " &
                     "DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [eCAATBI_Expiry_date], " &
                     "DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [eCAATTS_Expiry_date], " &
                     "DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) as [TC_Template_Expiry_date], " &
                     "DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) as [sCAAT_Expiry_date], " &
                     "DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) as [eCAATPro_Expiry_date], " &
                     "DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate) as [TCAATPro_Expiry_date], " &
                     "DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) as [Auto_eCAATPro_Expiry_date], " &
                     "DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate) as [Auto_TCAATPro_Expiry_date], " &
                     "DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) as [Auto_SCAATPro_Expiry_date], " &
                        "DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate) as [GSTCAAT_Expiry_date] " &
                     "from SerialNoKey_MST_New_Logic " &
                     " Join SerialNoKey_MST_eCAAT on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT.Generated_SerialNo" &
                      " join SerialNoKey_MST_TCAAT on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCAAT.Generated_SerialNo" &
                     " Join SerialNoKey_MST_eCTemplate on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCTemplate.Generated_SerialNo" &
                      " Join SerialNoKey_MST_eCAAT_BI on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_BI.Generated_SerialNo" &
                      " Join SerialNoKey_MST_eCAAT_TS on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_TS.Generated_SerialNo" &
                       " Join SerialNoKey_MST_TCTemplate on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCTemplate.Generated_SerialNo" &
                       " Join SerialNoKey_MST_sCAAT on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_sCAAT.Generated_SerialNo" &
                      " Join SerialNoKey_MST_eCAAT_pro on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_pro.Generated_SerialNo" &
                       " Join SerialNoKey_MST_TCAAT_pro on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCAAT_pro.Generated_SerialNo" &
                        " Join SerialNoKey_MST_eCTemplate_pro on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo" &
                          " Join SerialNoKey_MST_TCTemplate_pro on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo" &
                            " Join SerialNoKey_MST_SCTemplate on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_SCTemplate.Generated_SerialNo" &
                               " Join SerialNoKey_MST_GMS on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_GMS.Generated_SerialNo" &
                     " where SerialNoKey_MST_New_Logic.Generated_serialNo = @Generated_Key"
            Using update_demokey As New SqlCommand(hold_query_demo, con_sample_key)
                update_demokey.Parameters.AddWithValue("@Generated_Key", keycopy_Before_Activate)
                Dim Todays_date As Date
                Dim Expire_date As Date
                dr = update_demokey.ExecuteReader()
                While dr.Read()
                    ' Column 0 is the shifted server time that every expiry column in this row is
                    ' compared against.
                    Todays_date = dr(0)
                    ' A null expiry, meaning no activation date or no day count, counts as not
                    ' licensed, the same as a date already past.
                    If Not (IsDBNull(dr(1))) Then
                        Expire_date = dr(1)
                        ' The comparison is strict, so an expiry equal to the reference time still
                        ' counts as valid.
                        If Expire_date < Todays_date Then

                            License_For_eCAAT = False
                        End If
                    Else
                        License_For_eCAAT = False

                    End If
                    If Not (IsDBNull(dr(2))) Then
                        Expire_date = dr(2)
                        If Expire_date < Todays_date Then
                            License_For_TCAAT = False

                        End If
                    Else
                        License_For_TCAAT = False

                    End If
                    If Not (IsDBNull(dr(3))) Then
                        Expire_date = dr(3)
                        If Expire_date < Todays_date Then

                            License_For_eCTemplate = False
                        End If
                    Else
                        License_For_eCTemplate = False
                    End If
                    If Not (IsDBNull(dr(4))) Then
                        Expire_date = dr(4)
                        If Expire_date < Todays_date Then


                            License_For_SCTemplate = False
                        End If
                    Else
                        License_For_SCTemplate = False
                    End If


                    If Not (IsDBNull(dr(5))) Then
                        Expire_date = dr(5)
                        If Expire_date < Todays_date Then

                            License_For_eCAAT_BI = False
                        End If
                    Else
                        License_For_eCAAT_BI = False
                    End If
                    If Not (IsDBNull(dr(6))) Then

                        Expire_date = dr(6)
                        If Expire_date < Todays_date Then


                            License_For_TCTemplate = False
                        End If
                    Else
                        License_For_TCTemplate = False
                    End If
                    If Not (IsDBNull(dr(7))) Then

                        Expire_date = dr(7)
                        If Expire_date < Todays_date Then

                            License_For_eCAAT_TS = False
                        End If
                    Else
                        License_For_eCAAT_TS = False
                    End If
                    If Not (IsDBNull(dr(8))) Then

                        Expire_date = dr(8)
                        If Expire_date < Todays_date Then


                            License_For_eCAAT_Pro = False
                        End If
                    Else
                        License_For_eCAAT_Pro = False
                    End If
                    If Not (IsDBNull(dr(9))) Then

                        Expire_date = dr(9)
                        If Expire_date < Todays_date Then

                            License_For_TCAAT_Pro = False
                        End If
                    Else
                        License_For_TCAAT_Pro = False
                    End If
                    If Not (IsDBNull(dr(10))) Then

                        Expire_date = dr(10)
                        If Expire_date < Todays_date Then


                            License_For_eCTemp_Pro = False
                        End If
                    Else
                        License_For_eCTemp_Pro = False
                    End If
                    If Not (IsDBNull(dr(11))) Then

                        Expire_date = dr(11)
                        If Expire_date < Todays_date Then


                            License_For_TCTemp_Pro = False
                        End If
                    Else
                        License_For_TCTemp_Pro = False
                    End If
                    If Not (IsDBNull(dr(12))) Then

                        Expire_date = dr(12)
                        If Expire_date < Todays_date Then

                            License_For_SCTemp_Pro = False
                        End If
                    Else
                        License_For_SCTemp_Pro = False
                    End If
                    If Not (IsDBNull(dr(13))) Then

                        Expire_date = dr(13)
                        If Expire_date < Todays_date Then

                            License_For_GMSTCAAT = False
                        End If
                    Else
                        License_For_GMSTCAAT = False
                    End If


                    ' The key is rejected only when every one of the thirteen flags is False. One
                    ' live product keeps it alive. The flags are not reset between rows, so a flag
                    ' cleared on one row stays cleared for any later row.
                    If License_For_eCAAT = False And License_For_TCAAT = False And License_For_eCTemplate = False And License_For_TCTemplate = False And License_For_SCTemplate = False And License_For_eCAAT_BI = False And License_For_eCAAT_TS = False And License_For_eCAAT_Pro = False And License_For_TCAAT_Pro = False And License_For_eCTemp_Pro = False And License_For_TCTemp_Pro = False And License_For_SCTemp_Pro = False And License_For_GMSTCAAT = False Then
                        result_Group = "Invalid_SerialNo"
                        Return result_Group
                    End If

                End While
                ' Runs only when no row rejected the key. It frees the connection for the
                ' surrender query.
                dr.Close()
            End Using

            hold_query_demo = Nothing
            ' Surrender lookup: reads the Surrender_Status of each of the thirteen product tables.
            ' It uses the same inner joins as the expiry query, so it returns a row only when all
            ' of them exist for the key.
            hold_query_demo = "select SerialNoKey_MST_eCAAT.surrender_Status as eCAAT_S,SerialNoKey_MST_TCAAT.Surrender_Status as  TCAAT_S, SerialNoKey_MST_eCTemplate.Surrender_Status as eCTemp_S,SerialNoKey_MST_TCTemplate.Surrender_Status as TCTemp_S, " &
                             "SerialNoKey_MST_eCAAT_BI.Surrender_Status as eCAAT_BI_S,SerialNoKey_MST_eCAAT_TS.Surrender_Status as eCAAT_TS_S, " &
                             "SerialNoKey_MST_eCAAT_pro.Surrender_Status as eCAAT_Pro_S,SerialNoKey_MST_TCAAT_pro.Surrender_Status as TCAAT_Pro_S, " &
                             " SerialNoKey_MST_sCAAT.Surrender_Status as SCAAT_S,SerialNoKey_MST_eCTemplate_pro.Surrender_Status as Auto_eCAATPro_S, " &
                             " SerialNoKey_MST_TCTemplate_pro.Surrender_Status as Auto_TCAATPro_S,SerialNoKey_MST_SCTemplate.Surrender_Status as Auto_SCAATPro_S, " &
                             " SerialNoKey_MST_GMS.Surrender_Status as GSTCAAT_S " &
                             " from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT.Generated_SerialNo " &
                              " join SerialNoKey_MST_TCAAT  on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCAAT.Generated_SerialNo " &
                             " Join SerialNoKey_MST_eCTemplate on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCTemplate.Generated_SerialNo" &
                             " Join SerialNoKey_MST_TCTemplate on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCTemplate.Generated_SerialNo " &
                              " Join SerialNoKey_MST_eCAAT_BI on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_BI.Generated_SerialNo " &
                              " Join SerialNoKey_MST_eCAAT_TS on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_TS.Generated_SerialNo " &
                              " Join SerialNoKey_MST_eCAAT_pro on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_pro.Generated_SerialNo " &
                               " Join SerialNoKey_MST_TCAAT_pro on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCAAT_pro.Generated_SerialNo " &
                        " Join SerialNoKey_MST_sCAAT on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_sCAAT.Generated_SerialNo " &
                         " Join SerialNoKey_MST_eCTemplate_pro on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo " &
                         " Join SerialNoKey_MST_TCTemplate_pro on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo " &
                            " Join SerialNoKey_MST_SCTemplate on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_SCTemplate.Generated_SerialNo " &
                            " Join SerialNoKey_MST_GMS on SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_GMS.Generated_SerialNo " &
                             " where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_Key"
            Using update_demokey As New SqlCommand(hold_query_demo, con_sample_key)
                update_demokey.Parameters.AddWithValue("@Generated_Key", keycopy_Before_Activate)
                dr = update_demokey.ExecuteReader()
                While dr.Read()

                    ' Any single surrendered product is enough to send the key to reactivation.
                    ' The thirteen columns are read in order 0 to 12, and a null in any column the
                    ' comparison reaches would fail the late-bound comparison.
                    If dr(0) = True Or dr(1) = True Or dr(2) = True Or dr(3) = True Or dr(4) = True Or dr(5) = True Or dr(6) = True Or dr(7) = True Or dr(8) = True Or dr(9) = True Or dr(10) = True Or dr(11) = True Or dr(12) = True Then
                        result_Group = "reactivate_Surrendered_License"
                        Return result_Group
                    End If
                End While
                dr.Close()
            End Using
            con_sample_key.Close()
        End Using
        ' Reached only when no earlier check returned. A key with no activated row in the paid
        ' table is reported invalid; otherwise result_Group is still Nothing.
        If count_generated_key = 0 Then result_Group = "Invalid_SerialNo"
        Return result_Group
    End Function

    ''' <summary>
    ''' Closes this form. The Escape key handler below reuses this same path.
    ''' </summary>
    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sends Escape through the close button's click, so both run the same close logic. Keys
    ''' pressed while a child control has focus reach this handler only if the form's KeyPreview is
    ''' on.
    ''' </summary>
    Private Sub Frm_WinCAAT_EXE_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Btn_Close.PerformClick()
    End Sub

    ''' <summary>
    ''' Returns whether the current Windows identity is in the built-in Administrators role. Under
    ''' UAC, a process started without elevation by an admin account usually reports False, because
    ''' its token is filtered.
    ''' </summary>
    Private Function Check_for_Admin_Mode() As Boolean

        Dim windowsIdentity As WindowsIdentity = WindowsIdentity.GetCurrent()
        Dim windowsPrincipal As WindowsPrincipal = New WindowsPrincipal(windowsIdentity)
        Dim IS_User_ADMIN As Boolean = windowsPrincipal.IsInRole(WindowsBuiltInRole.Administrator)

        If IS_User_ADMIN = True Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub Open_All_Users_Logic_With_Admin_Privialges()

        ' Targets a fixed install path under ProgramData, not the location of the running
        ' executable.
        Dim startInfo As New ProcessStartInfo("C:\ProgramData\PRISAREX\eCAAT\winCAAT.exe")
        With startInfo
            ' The "runas" verb is honoured only through the shell, so UseShellExecute must stay
            ' True for Windows to show the elevation prompt.
            .UseShellExecute = True
            .Verb = "runas"
            .WindowStyle = ProcessWindowStyle.Normal
            .CreateNoWindow = False
        End With

        Try
            ' Starts a separate elevated process and returns at once. This sub does not close or
            ' wait on the current form.
            Process.Start(startInfo)
        Catch ex As System.Exception
            MessageBox.Show("Sorry, this application must be run as Administrator.", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
End Namespace
