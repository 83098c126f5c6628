' Collects the Digit16 values stored under thirteen subkeys of Software\WinCAAT in the Windows
' registry and sorts them by their DPID value. The shared lists are cleared first. Each subkey is
' then probed in its own Try block, so a failure on one subkey does not stop the rest. For each
' subkey that exists, the Digit16 and DPID values are passed through DecryprJustMeBoth_Global with
' gWinPwd. The Digit16 result goes into the paid or demo list according to DPID, and always into
' the combined list. A comma-prefixed label is then appended to AppName_For_Block.
' Identify_Loc_Current_User chooses the registry hive for every probe, so it must hold its value
' before this method runs.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Management
Imports Microsoft.VisualBasic

Namespace WinCAAT
Partial Public Class Class_exe_Loading

    ''' <summary>
    ''' The method takes no parameters and returns nothing. It reads only shared fields
    ''' (Identify_Loc_Current_User, gWinPwd) and writes only shared fields (the three lists and
    ''' AppName_For_Block). Callers therefore see its result through those fields after it returns.
    ''' </summary>
    Private Shared Sub Step_1_Fetch_Digit16_From_Registry()

        ' Clearing first means each call rebuilds the three lists from the registry alone, so a
        ' value whose subkey has since been removed does not survive a second call.
        ' AppName_For_Block is not cleared anywhere in this method, so labels are appended to
        ' whatever it already holds.
        Digit16_ArrayList.Clear()
        Digit16_Demo_Arraylist.Clear()
        Digit16_PAID_Arraylist.Clear()

        Dim ERPSubKey_03Java As String = "WinCAAT\Java"
        Dim regkey_Read_Digit16_03 As Microsoft.Win32.RegistryKey
        ' These two locals are reused by all thirteen blocks. Each block sets them back to Nothing
        ' before reading, so no decrypted value from the previous subkey is visible when the next
        ' block starts.
        Dim _Digit_16_Sub_1 As String = Nothing
        Dim _DPID_Name_Sub_1 As String = Nothing
        Try

            'eCAAT ENT
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            ' A value of 0 selects HKEY_CURRENT_USER and 1 selects HKEY_LOCAL_MACHINE, and every
            ' block repeats the same test. For any other value no block ever assigns the key
            ' variable, so it keeps its initial Nothing. Every If below is then skipped, and all
            ' three lists end up empty.
            If (Identify_Loc_Current_User = 0) Then
                ' The False argument opens the subkey read-only. OpenSubKey returns Nothing when
                ' the subkey does not exist, which is how an absent subkey is passed over without
                ' raising an error.
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_e", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_e", False)
            End If

            ' Only an existing subkey is processed. When it is absent, the lists and
            ' AppName_For_Block are left unchanged for this block.
            If Not regkey_Read_Digit16_03 Is Nothing Then
                ' If the Digit16 or DPID value is missing, GetValue returns Nothing and CType
                ' passes that Nothing straight to DecryprJustMeBoth_Global. If either call throws,
                ' the outer Catch ends this block before any list or AppName_For_Block is touched.
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                ' The key is closed as soon as both values are read. Everything after this point
                ' in the block works only on the two decrypted strings.
                regkey_Read_Digit16_03.Close()

                ' Only the exact strings "PAID" and "DEMO" select a category list. Any other DPID
                ' result, including Nothing, still reaches the combined list below but neither
                ' category list.
                If (_DPID_Name_Sub_1 = "PAID") Then
                    ' The Contains check keeps each list free of repeats. For example, if Java_e
                    ' and Java_T both decrypt to the same Digit16 with DPID "PAID", the paid list
                    ' holds that value once and the combined list holds it once.
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                ' Every value read is added here regardless of its DPID. Digit16_ArrayList is
                ' therefore the union of the paid values, the demo values and any values with
                ' another DPID. Its order follows the order in which the subkeys are probed.
                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                ' The label is appended whenever the subkey exists, even when DPID matched neither
                ' category. If AppName_For_Block starts empty and only Java_e and Java_IB exist,
                ' it ends as ",eCAAT Ent,eCAAT BI", with a leading comma.
                Try
                    AppName_For_Block += ",eCAAT Ent"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'T-CAAT ENT
        Try

            ' The key variable is not reset between blocks; it is reassigned by whichever hive
            ' branch matches. With Identify_Loc_Current_User at 0 or 1, every block opens its own
            ' subkey afresh.
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            ' This block uses the same hive test as the first one, so all subkeys for one call
            ' come from the same hive. No call mixes HKEY_CURRENT_USER and HKEY_LOCAL_MACHINE
            ' entries.
            If (Identify_Loc_Current_User = 0) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_T", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_T", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                ' A Digit16 value already filed as "DEMO" by an earlier block can also be filed as
                ' "PAID" here if this subkey's DPID says so. The two category lists are not
                ' exclusive of each other.
                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                ' This inner Try covers only the concatenation. If the append fails, the list
                ' additions above for this subkey have already happened and are kept.
                Try
                    AppName_For_Block += ",T-CAAT Ent"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'Auto eCAAT Ent
        Try

            ' Lists keep first-seen order. A value found here that was already found under Java_e
            ' stays at the position it took in the Java_e block.
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ce", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_ce", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                ' Closing here, before the Contains checks, releases the registry handle even if a
                ' later step in this block throws. Those later exceptions are then absorbed by the
                ' outer Catch.
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    AppName_For_Block += ",Auto eCAAT Ent"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'eCAAT BI
        Try

            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            ' As in every block, the HKEY_LOCAL_MACHINE branch reads a machine-wide subkey. The
            ' HKEY_CURRENT_USER branch reads only the profile of the user running the process.
            If (Identify_Loc_Current_User = 0) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_IB", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_IB", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    AppName_For_Block += ",eCAAT BI"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'eCAAT TS
        Try

            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                ' The label appended by this block is ",eCAAT TS". The text that reaches
                ' AppName_For_Block is the string literal in each block, not the heading comment
                ' above it.
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ST", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_ST", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    AppName_For_Block += ",eCAAT TS"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'Auto T-CAAT Ent
        Try

            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                ' With Identify_Loc_Current_User set to 1, this reads
                ' HKEY_LOCAL_MACHINE\Software\WinCAAT\Java_CT. Any user of the machine therefore
                ' gets the same result for this subkey.
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CT", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CT", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    AppName_For_Block += ",Auto T-CAAT Ent"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'S-CAAT ENT
        Try
            ' These resets make no difference to the lists when the subkey is absent, because the
            ' If below is skipped. They only ensure that the values used inside the If come from
            ' this subkey's reads.
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_S", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_S", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    ' The appended text here is ",S-CAAT" without "Ent", while the heading comment
                    ' says S-CAAT ENT. Any code that matches on AppName_For_Block sees the
                    ' literal.
                    AppName_For_Block += ",S-CAAT"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'eCAAT_PRO ENT
        Try
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                ' The subkey names differ only in their suffix after "Java_", so each block must
                ' use its own literal. Copying a block without changing the name would read the
                ' same subkey twice.
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_eP", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_eP", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    ' When this subkey and Java_e hold the same Digit16, the lists gain nothing
                    ' new from this block. AppName_For_Block still gains ",eCAAT Pro", because the
                    ' append does not depend on the Contains checks.
                    AppName_For_Block += ",eCAAT Pro"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'T-CAAT PRO ENT
        Try
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_TP", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_TP", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    AppName_For_Block += ",T-CAAT Pro"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'Auto_eCAAT_PRO ENT
        Try
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                ' For Java_CEP, this call behaves the same as in the other blocks. Reading the key
                ' cannot change the registry, because the key was opened read-only.
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CEP", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CEP", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    ' The label is appended after the list additions. A failure earlier in this
                    ' block therefore stops both the list updates and the label.
                    AppName_For_Block += ",Auto eCAAT Pro"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'Auto_T-CAAT_PRO ENT
        Try
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                ' Java_CTP is read independently of Java_TP. Both subkeys can exist at once, and
                ' each contributes its own Digit16 value.
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CTP", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CTP", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    ' This appends the same ",T-CAAT Pro" text as the Java_TP block. When both
                    ' subkeys exist, that label appears twice in AppName_For_Block.
                    AppName_For_Block += ",T-CAAT Pro"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'Auto S-CAAT
        Try
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                ' Java_SCT is probed after Java_CTP. Any value found here lands after all earlier
                ' blocks' values in the combined list.
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_SCT", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_SCT", False)
            End If

            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    AppName_For_Block += ",Auto S-CAAT"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

        'GST-CAAT
        Try
            _Digit_16_Sub_1 = Nothing
            _DPID_Name_Sub_1 = Nothing

            If (Identify_Loc_Current_User = 0) Then
                ' Java_GSC is the last subkey probed. Once this block finishes, the three lists
                ' and AppName_For_Block hold this call's complete result.
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_GSC", False)
            ElseIf (Identify_Loc_Current_User = 1) Then
                regkey_Read_Digit16_03 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_GSC", False)
            End If


            ' The caller can only learn whether any subkey was found by checking the list counts
            ' or AppName_For_Block. Every failure inside these blocks is absorbed without being
            ' reported.
            If Not regkey_Read_Digit16_03 Is Nothing Then
                _Digit_16_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("Digit16"), String))
                _DPID_Name_Sub_1 = DecryprJustMeBoth_Global(gWinPwd, CType(regkey_Read_Digit16_03.GetValue("DPID"), String))
                regkey_Read_Digit16_03.Close()

                If (_DPID_Name_Sub_1 = "PAID") Then
                    If (Not Digit16_PAID_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_PAID_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                ElseIf (_DPID_Name_Sub_1 = "DEMO") Then
                    If (Not Digit16_Demo_Arraylist.Contains(_Digit_16_Sub_1)) Then
                        Digit16_Demo_Arraylist.Add(_Digit_16_Sub_1)
                    End If
                End If

                If (Not Digit16_ArrayList.Contains(_Digit_16_Sub_1)) Then
                    Digit16_ArrayList.Add(_Digit_16_Sub_1)
                End If

                Try
                    ' The ",GST-CAAT" label is the last one appended. When every subkey exists,
                    ' AppName_For_Block gains one label per block, in the block order above.
                    AppName_For_Block += ",GST-CAAT"
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

    End Sub


End Class
End Namespace
