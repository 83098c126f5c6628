' Runs once per load to re-check, module by module, how many days each WinCAAT application licence
' has left. The comma-separated argument only sets how many modules are checked; each loop index
' from 0 to 12 is tied to its own registry key under Software\WinCAAT. Each pass decrypts the
' key's LANG value into an expiry date and compares it with today's date. It then writes the
' remaining days back as KLID, sets a per-module licensed flag or deactivates the module, and
' records near-expiry counts for a notification. A final step stamps today's encrypted date into
' the shared Software\WinCAAT\Java key.
#Region "Imports"
Imports System.Management
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Security.Permissions
#End Region ' Imports
Namespace WinCAAT
Partial Public Class Class_exe_Loading


#Region "License Verification On Load Window One By One Each Application"


    ' By Each Application One By One Applications License Verification Every Day On Load Application
    'Migrated From eCAAT Amendments With WinCAAT 2.0 Versions 
    Private Shared Sub License_Verified_For_the_Day_Logic_with_all_Modules(Decrypted_WPPS As String)

        ' One key variable is reused by every pass and by the final date stamp. Each pass
        ' reassigns it before reading, and only the last key it holds is closed at the end of the
        ' method.
        Dim Register_Identity_ As Microsoft.Win32.RegistryKey
        'Migrated To eCAAT V3
        ' Test License Verification And Authentication Code Migrated Here
        Try

            'The Code Tested In eCAAT Amendments With WinCAAT 1.5 Versions As Code Migrated Into eCAAT V3
            My_Exipry_days_Count.Clear()

            ' Only the number of pieces matters here; their text is never read. For example
            ' "a,b,c" gives three pieces, so only loop indexes 0 to 2 (Java_e, Java_T, Java_ce)
            ' are checked. A string with no comma gives one piece, so only Java_e is checked.
            Dim Words As String() = Decrypted_WPPS.Split(",")
            Dim Reg_Files As String = Nothing
            ' Holds the signed day difference for the module being checked; a negative value means
            ' the expiry date has already passed.
            Dim IterateLoc As Integer = 0


            ' Reference date for every module, fixed once before the loop so that all modules are
            ' measured against the same day.
            Dim Current_Dt As Date

            Try
                ' The offline date check is tried first; any exception from it falls through to
                ' the local system date below.
                Current_Dt = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_CurrentDate()
            Catch ex As Exception
                ' Fallback: today's date is formatted as day/month/year text and parsed back with
                ' CDate, so the result carries no time part.
                Current_Dt = CDate(Now.Date.ToString("dd/MM/yyyy"))
            End Try

            ' Each index maps to exactly one module branch below, and branch order is fixed.
            ' Indexes above 12 match no branch, so extra pieces in the argument do nothing.
            For iterate = 0 To Words.Count - 1
                ' Reset per pass so a module whose date calculation fails does not inherit the
                ' previous module's day count.
                IterateLoc = 0

                ' Index 0 checks the Java_e key; its expiry is kept in eCAAT_LANG and its
                ' notification name is "eCAAT Ent".
                If (iterate = 0) Then
                    Try
                        ' defualt value - Java_e
                        Reg_Files = "WinCAAT\Java_e"


                        ' Identify_Loc_Current_User picks the hive. Value 0 opens the per-user key
                        ' with write access, so the KLID and deactivation writes below can be
                        ' stored there.
                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Value 1 opens the machine-wide key read-only. Any exception from
                                ' the open is swallowed, and the variable then keeps its earlier
                                ' value.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' OpenSubKey returns Nothing when the key does not exist, so a module that
                        ' was never installed or activated is skipped entirely: no flag, no count,
                        ' no KLID.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                ' LANG holds the encrypted expiry. It is decrypted with the shared
                                ' gWinPwd and then handed to the offline date-format helper.
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()

                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' If decryption or date conversion throws, eCAAT_LANG is not
                                ' updated and keeps whatever value it held before this call. The
                                ' comparison below then uses that older value.
                                eCAAT_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try


                            Try
                                ' DateDiff counts calendar days from today to the expiry. For
                                ' example, with today 10 March and expiry 15 March the result is
                                ' 5. With expiry 9 March it is -1, and with expiry today it is 0,
                                ' which still counts as licensed.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, eCAAT_LANG.Date))

                                ' Only a strictly negative count means expired; a licence on its
                                ' last day, with a count of 0, takes the licensed branch.
                                If IterateLoc < 0 Then

                                    ' Value 2 marks that an expired licence was found. Later
                                    ' modules still overwrite it, so the value left after the loop
                                    ' comes from the last module that set it.
                                    Notify_Remaining_Days = 2
                                    ' KLID gets an encrypted zero so that the stored
                                    ' remaining-days value matches the expired state.
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Arguments are the key suffix, this branch's index and an
                                    ' inactive label; each branch passes its own loop index here.
                                    Modifty_Registry_Values_to_each_Applications("Java_e", 0, "eCAAT_Inactive")

                                Else

                                    Try
                                        ' Only licences with 0 to 7 days left are added to the
                                        ' notification list. For example, 7 days is listed but 8
                                        ' days is not.
                                        If Not IterateLoc > 7 Then
                                            ' If this Add raises, for instance because the key is
                                            ' already present, the catch skips the next line, so
                                            ' Notify_Remaining_Days is left unchanged for this
                                            ' module.
                                            Notify_dictionary.Add("eCAAT Ent", IterateLoc)
                                            ' Value 1 requests the remaining-days message; a
                                            ' module with more than 7 days left leaves the value
                                            ' from earlier modules untouched.
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' The licensed flag is only ever set to True here and is never
                                    ' cleared in this method, so clearing it for an expired module
                                    ' is left to other code.
                                    Activation_Global_Variables.IseCAATLicensed_New_Logic = True
                                    ' Every licensed module adds its count, including those with
                                    ' more than 7 days, so this list can hold more entries than
                                    ' Notify_dictionary.
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    ' KLID is rewritten with the fresh day count as encrypted
                                    ' text, replacing the value stored on the previous load.
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))

                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception
                                ' Any failure in the comparison or the registry writes sets the
                                ' value to 0, which hides the days message; the existing comment
                                ' gives its meaning.
                                Notify_Remaining_Days = 0 ' 1 for showing the message 0 for not showing the notify count days message
                            End Try
                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 1) Then

                    ' Index 1 checks Java_T; it stores the expiry in TCAAT_LANG and uses the
                    ' display name "T-CAAT".
                    Try
                        ' defualt value - Java_T
                        Reg_Files = "WinCAAT\Java_T"

                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            ' Same hive choice as the other passes: the user hive is opened with
                            ' write access when Identify_Loc_Current_User is 0.
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' A missing Java_T key skips this module, and IsTCAATLicensed_New_Logic
                        ' keeps whatever value it had.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                ' The Java_T key keeps its expiry in its own LANG value, decrypted
                                ' with the same shared gWinPwd.
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' A failed read leaves TCAAT_LANG at its previous value, as for
                                ' the other modules.
                                TCAAT_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try


                            Try
                                ' Same day count as the first pass, measured against this module's
                                ' expiry and the shared Current_Dt.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, TCAAT_LANG.Date))

                                If IterateLoc < 0 Then

                                    Notify_Remaining_Days = 2

                                    ' An expired module's KLID is reset to encrypted zero before
                                    ' the module is marked inactive.
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Index 1 matches this branch's loop index; the label passed
                                    ' is "TCAAT_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_T", 1, "TCAAT_Inactive")

                                Else

                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' "T-CAAT" is the name shown in the near-expiry
                                            ' notification for this module.
                                            Notify_dictionary.Add("T-CAAT", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Activation_Global_Variables.IsTCAATLicensed_New_Logic = True
                                    ' A count is added only on the licensed path, so expired
                                    ' modules never appear in My_Exipry_days_Count.
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))

                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception

                                ' As in the other passes, a failure here clears the notify flag
                                ' even if an earlier module had set it to 1 or 2.
                                Notify_Remaining_Days = 0

                            End Try

                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 2) Then

                    ' Index 2 checks Java_ce; the expiry goes into eCTemplate_LANG.
                    Try
                        Reg_Files = "WinCAAT\Java_ce"

                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Machine-wide lookup, read-only, used when
                                ' Identify_Loc_Current_User is 1.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' No Java_ce key means nothing is read or written for this module.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                ' Reads and decrypts the LANG expiry stored under Java_ce.
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                eCTemplate_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try


                            Try
                                ' Days left for this module, for example 3 when its expiry is
                                ' three days after Current_Dt.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, eCTemplate_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' The suffix passed here is written "Java_CE", while the key
                                    ' opened above is "Java_ce".
                                    Modifty_Registry_Values_to_each_Applications("Java_CE", 2, "eCTemplate_Inactive")
                                Else
                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' Listed under "Auto eCAAT Ent" when 7 or fewer days
                                            ' remain.
                                            Notify_dictionary.Add("Auto eCAAT Ent", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Marks this module as licensed for the rest of the session.
                                    Activation_Global_Variables.IseCTemplateLicensed_New_Logic = True

                                    My_Exipry_days_Count.Add(IterateLoc)
                                    ' The stored KLID always reflects the count computed on the
                                    ' most recent load.
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))
                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception
                                ' Clears the notify flag when anything in this pass throws.
                                Notify_Remaining_Days = 0

                            End Try


                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 3) Then

                    ' Index 3 checks Java_IB; the expiry is kept in eCAATBI_LANG.
                    Try
                        Reg_Files = "WinCAAT\Java_IB"

                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Read-only open of the machine-wide Java_IB key.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Skipped when the Java_IB key is absent.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' Keeps its previous value if LANG cannot be decrypted or
                                ' converted.
                                eCAATBI_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try


                            Try
                                ' Day difference for this module, negative once the expiry date
                                ' has passed.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, eCAATBI_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivates this module with index 3 and the label
                                    ' "eCAATBI_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_IB", 3, "eCAATBI_Inactive")
                                Else

                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' Display name "eCAAT-BI" in the near-expiry list.
                                            Notify_dictionary.Add("eCAAT-BI", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Licensed flag for this module, set only on the non-expired
                                    ' path.
                                    Activation_Global_Variables.IseCAATBILicensed_New_Logic = True

                                    My_Exipry_days_Count.Add(IterateLoc)
                                    ' Writes the encrypted day count back to this module's KLID
                                    ' value.
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))

                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception
                                ' Failure in this pass sets Notify_Remaining_Days to 0.
                                Notify_Remaining_Days = 0

                            End Try


                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 4) Then

                    ' Index 4 checks Java_ST; the expiry is held in eCAATTS_LANG.
                    Try
                        Reg_Files = "WinCAAT\Java_ST"

                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            ' Writable per-user open of the Java_ST key.
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Nothing is done for this module when its key is missing.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' Expiry for this module after decryption and date conversion.
                                eCAATTS_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try


                            Try
                                ' Remaining days compared with zero just below.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, eCAATTS_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivation uses index 4 and the label "eCAATTS_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_ST", 4, "eCAATTS_Inactive")
                                Else
                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' Shown as "eCAAT-TS" when within seven days of
                                            ' expiry.
                                            Notify_dictionary.Add("eCAAT-TS", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Marks this module as licensed.
                                    Activation_Global_Variables.IseCAATTSLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))

                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception
                                ' Resets the notification flag on any exception in this pass.
                                Notify_Remaining_Days = 0

                            End Try


                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 5) Then

                    ' Index 5 checks Java_CT; the expiry is kept in TCTemplate_LANG.
                    Try
                        Reg_Files = "WinCAAT\Java_CT"

                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Read-only machine-wide lookup, with any exception ignored.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Skipped when the Java_CT key is absent.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' TCTemplate_LANG is updated only when decryption and conversion
                                ' both succeed.
                                TCTemplate_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try


                            Try
                                ' Days left for this module.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, TCTemplate_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivates with index 5 and the label
                                    ' "TCTemplate_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_CT", 5, "TCTemplate_Inactive")
                                Else

                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' Near-expiry entry named "Auto T-CAAT".
                                            Notify_dictionary.Add("Auto T-CAAT", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Licensed flag for this module.
                                    Activation_Global_Variables.IsTCTemplateLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))

                                End If 'IterateLoc < 0 Then


                            Catch ex As Exception
                                ' Any error here sets the flag to 0, hiding the message.
                                Notify_Remaining_Days = 0

                            End Try

                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 6) Then

                    ' Index 6 checks Java_S, but its expiry is written to eCAAT_LANG, the same
                    ' field the Java_e pass uses.
                    Try
                        Reg_Files = "WinCAAT\Java_S"

                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Read-only open of the machine-wide Java_S key.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Nothing is checked when Java_S is missing.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' Because eCAAT_LANG is shared, a failed read here leaves the
                                ' Java_e expiry in that field for the comparison below, and a
                                ' successful read replaces it.
                                eCAAT_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try


                            Try
                                ' The count is taken from eCAAT_LANG, whichever module last wrote
                                ' it.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, eCAAT_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivation with index 6 and the label "SCAAT_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_S", 6, "SCAAT_Inactive")
                                Else
                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' Near-expiry entry named "S-CAAT".
                                            Notify_dictionary.Add("S-CAAT", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Licensed flag for this module.
                                    Activation_Global_Variables.IssCAATLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))


                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception
                                ' Resets the notify flag on error.
                                Notify_Remaining_Days = 0

                            End Try


                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try


                ElseIf (iterate = 7) Then

                    Try
                        ' Index 7 checks Java_eP; the expiry is kept in eCAATPro_LANG.
                        Reg_Files = "WinCAAT\Java_eP"


                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Machine-wide lookup, read-only.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Skipped if Java_eP does not exist.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' Decrypted expiry for this module, left unchanged on failure.
                                eCAATPro_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try


                            Try
                                ' Days from Current_Dt to this module's expiry.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, eCAATPro_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivation with index 7 and the label
                                    ' "eCAAT_Pro_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_eP", 7, "eCAAT_Pro_Inactive")
                                Else
                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' Near-expiry entry named "eCAAT Pro".
                                            Notify_dictionary.Add("eCAAT Pro", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Licensed flag for this module.
                                    Activation_Global_Variables.IseCAATProLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))

                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception

                                ' Resets the notify flag on error.
                                Notify_Remaining_Days = 0

                            End Try


                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try


                ElseIf (iterate = 8) Then

                    ' Index 8 checks Java_TP; the expiry is kept in TCAATPro_LANG.
                    Try
                        ' defualt value - Java_TP
                        Reg_Files = "WinCAAT\Java_TP"


                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Read-only machine-wide open of Java_TP.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Nothing happens for this module without its key.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' Expiry kept in TCAATPro_LANG when the read succeeds.
                                TCAATPro_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try

                            Try
                                ' Day count for this module.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, TCAATPro_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivation with index 8 and the label
                                    ' "TCAAT_Pro_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_TP", 8, "TCAAT_Pro_Inactive")

                                Else

                                    Try
                                        ' This pass adds no entry to Notify_dictionary; within
                                        ' seven days it only sets the flag to 1, so the module is
                                        ' counted for the message but not named in the list.
                                        If Not IterateLoc > 7 Then
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Licensed flag for this module.
                                    Activation_Global_Variables.IsTCAATProLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))
                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception
                                ' Resets the notify flag on error.
                                Notify_Remaining_Days = 0

                            End Try

                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 9) Then

                    Try
                        ' Index 9 checks Java_CEP; the expiry is kept in eCTemplatePro_LANG.
                        Reg_Files = "WinCAAT\Java_CEP"


                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Read-only machine-wide lookup.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Skipped when Java_CEP is absent.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' Left unchanged if LANG cannot be read.
                                eCTemplatePro_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try

                            Try
                                ' Remaining days for this module.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, eCTemplatePro_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2

                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivation with index 9 and the label
                                    ' "eCTemplatePro_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_CEP", 9, "eCTemplatePro_Inactive")
                                Else
                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' Near-expiry entry named "Auto eCAAT Pro".
                                            Notify_dictionary.Add("Auto eCAAT Pro", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Licensed flag for this module.
                                    Activation_Global_Variables.IseCTemplateProLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))
                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception
                                ' Resets the notify flag on error.
                                Notify_Remaining_Days = 0

                            End Try

                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 10) Then

                    ' Index 10 checks Java_CTP; the expiry is kept in TCTemplatePro_LANG.
                    Try
                        ' defualt value - Java_CTP
                        Reg_Files = "WinCAAT\Java_CTP"


                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Read-only machine-wide lookup.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Skipped when the Java_CTP key is absent.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' Expiry kept in TCTemplatePro_LANG when the read succeeds.
                                TCTemplatePro_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try

                            Try
                                ' Day count for this module.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, TCTemplatePro_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivation with index 10 and the label
                                    ' "TCTemplatePro_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_CTP", 10, "TCTemplatePro_Inactive")
                                Else
                                    Try
                                        ' Like index 8, this pass sets the flag without adding a
                                        ' named entry to Notify_dictionary.
                                        If Not IterateLoc > 7 Then
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Licensed flag for this module.
                                    Activation_Global_Variables.IsTCTemplateProLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))
                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception
                                ' Resets the notify flag on error.
                                Notify_Remaining_Days = 0

                            End Try

                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 11) Then

                    ' Index 11 checks Java_SCT; the expiry is kept in SCTemplate_LANG.
                    Try
                        ' defualt value - Java_SCT
                        Reg_Files = "WinCAAT\Java_SCT"


                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Read-only machine-wide lookup.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Skipped when Java_SCT is missing.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' Expiry for this module, unchanged on failure.
                                SCTemplate_LANG = CDate(Expiry_date)

                            Catch ex As Exception

                            End Try

                            Try
                                ' Remaining days for this module.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, SCTemplate_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2

                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivation with index 11 and the label
                                    ' "sCTemplate_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_SCT", 11, "sCTemplate_Inactive")
                                Else
                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' Near-expiry entry named "Auto S-CAAT".
                                            Notify_dictionary.Add("Auto S-CAAT", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Licensed flag for this module.
                                    Activation_Global_Variables.IsSCTemplateLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(IterateLoc)

                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))

                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception

                                ' Resets the notify flag on error.
                                Notify_Remaining_Days = 0

                            End Try

                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                ElseIf (iterate = 12) Then

                    ' Index 12 is the last module checked: Java_GSC, with its expiry kept in
                    ' GSTCAAT_LANG.
                    Try
                        ' defualt value - Java_GSC
                        Reg_Files = "WinCAAT\Java_GSC"


                        If (Activation_Global_Variables.Identify_Loc_Current_User = 0) Then
                            Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                        ElseIf (Activation_Global_Variables.Identify_Loc_Current_User = 1) Then
                            Try
                                ' Read-only machine-wide lookup.
                                Register_Identity_ = Registry.LocalMachine.OpenSubKey("Software" + "\" + Reg_Files, False)
                            Catch ex As Exception

                            End Try
                        End If

                        ' Skipped when Java_GSC is absent.
                        If Not Register_Identity_ Is Nothing Then

                            Try
                                Dim Get_Date_Store_Reg = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Register_Identity_.GetValue("LANG")).ToString()
                                Dim Expiry_date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(Get_Date_Store_Reg)
                                ' Expiry kept in GSTCAAT_LANG when decryption and conversion
                                ' succeed.
                                GSTCAAT_LANG = CDate(Expiry_date)
                            Catch ex As Exception

                            End Try

                            Try
                                ' Day count for this last module; its writes to
                                ' Notify_Remaining_Days are the last ones in the loop, so they
                                ' take effect over earlier modules.
                                IterateLoc = CInt(DateDiff(DateInterval.Day, Current_Dt.Date, GSTCAAT_LANG.Date))

                                If IterateLoc < 0 Then
                                    Notify_Remaining_Days = 2
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, 0))
                                    ' Deactivation with index 12 and the label "GSTCAAT_Inactive".
                                    Modifty_Registry_Values_to_each_Applications("Java_GSC", 12, "GSTCAAT_Inactive")

                                Else
                                    Try
                                        If Not IterateLoc > 7 Then
                                            ' Near-expiry entry named "GST-CAAT".
                                            Notify_dictionary.Add("GST-CAAT", IterateLoc)
                                            Notify_Remaining_Days = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Licensed flag for this module.
                                    Activation_Global_Variables.IsGSTCAATLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(IterateLoc)
                                    Register_Identity_.SetValue("KLID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CStr(IterateLoc)))

                                End If 'IterateLoc < 0 Then

                            Catch ex As Exception

                                ' Resets the notify flag on error.
                                Notify_Remaining_Days = 0

                            End Try

                            'License verification 
                        Else

                        End If 'Not Register_Identity_ Is Nothing Then

                    Catch ex As Exception

                    End Try

                End If

            Next

            ''27/05/2024
            Try
                ' After the loop, the shared Java key is updated whatever the outcome of the
                ' individual module checks.
                Reg_Files = "WinCAAT\Java"


                ' This open always uses the per-user hive with write access and ignores
                ' Identify_Loc_Current_User. If the key is missing it returns Nothing, and the
                ' SetValue below throws into the empty catch.
                Register_Identity_ = Registry.CurrentUser.OpenSubKey("Software" + "\" + Reg_Files, True)
                ' KAID is set to a fixed literal on every run.
                Register_Identity_.SetValue("KAID", "L23I56E467CV")

                ' A CurrentDate value holds day, month and year as separate text fields so that
                ' each part can be encrypted on its own.
                Dim CurrentDate As CurrentDate

                ' These parts come from the system clock, not from Current_Dt, and are not
                ' zero-padded; for example the 5th of March gives "5" and "3".
                CurrentDate.Day = System.DateTime.Now.Day.ToString
                CurrentDate.Month = System.DateTime.Now.Month.ToString
                CurrentDate.Year = System.DateTime.Now.Year.ToString

                ' Each part is encrypted with the same gWinPwd used for the KLID values.
                CurrentDate.Day = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CurrentDate.Day)
                CurrentDate.Month = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CurrentDate.Month)
                CurrentDate.Year = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, CurrentDate.Year)

                ' The encrypted day, month and year go into the values named UserSettings,
                ' operatingsystem and GUID, in that order.
                Register_Identity_.SetValue("UserSettings", CurrentDate.Day)
                Register_Identity_.SetValue("operatingsystem", CurrentDate.Month)
                Register_Identity_.SetValue("GUID", CurrentDate.Year)

            Catch ex As Exception

            End Try

            ' This line sits outside the inner Try, so if the Java key could not be opened, Close
            ' fails on Nothing and the outer catch silently ends the method.
            Register_Identity_.Close()

        Catch ex As Exception

        End Try

    End Sub

#End Region ' License Verification On Load Window One By One Each Application


End Class
End Namespace
