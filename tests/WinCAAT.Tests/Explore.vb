Imports Xunit
Imports System.IO
Imports System.Windows.Forms

Public Class Explore
    Private Shared Sub Log(name As String, s As Session, Optional err As Exception = Nothing)
        File.AppendAllText("/tmp/w17/draft.log", "== " & name & ": " & String.Join(" | ", s.Shown) & If(err Is Nothing, "", vbLf & "   ERR " & err.GetType().Name & ": " & err.Message & " " & If(err.InnerException Is Nothing, "", err.InnerException.GetType().Name & ": " & err.InnerException.Message & " @ " & err.InnerException.StackTrace.Split(vbLf)(0))) & vbLf)
    End Sub
    Private Shared Sub SetText(f As Form, name As String, v As String)
        Session.Field(f, name).Text = v
    End Sub
    Private Shared Sub Go(name As String, job As String, a2 As String, a3 As String, act As Action(Of Form), Optional setup As Action = Nothing)
        Dim only = Environment.GetEnvironmentVariable("JOB")
        If Not String.IsNullOrEmpty(only) AndAlso Not ("," & only & ",").Contains("," & name & ",") Then Return
        Dim s As New Session()
        setup?.Invoke()
        s.OnForm = act
        Dim err As Exception = Nothing
        Try
            s.Dispatch(job, a2, a3)
        Catch ex As Exception
            err = ex
        End Try
        Log(name, s, err)
        For Each f In Directory.GetFiles(WinCAAT.pfFolderPath, "*", SearchOption.AllDirectories)
            File.AppendAllText("/tmp/w17/draft.log", "   file " & f.Substring(WinCAAT.pfFolderPath.Length) & " " & New FileInfo(f).Length & vbLf)
        Next
        Dim root = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT")
        If root IsNot Nothing Then
            For Each kn In root.GetSubKeyNames()
                Dim k = root.OpenSubKey(kn)
                File.AppendAllText("/tmp/w17/draft.log", "   reg " & kn & ": " & String.Join(", ", k.GetValueNames().Select(Function(n) n & "=" & If(WinCAAT.DecryprJustMeBoth_Global(WinCAAT.gWinPwd, CStr(k.GetValue(n))), "[" & CStr(k.GetValue(n)) & "]"))) & vbLf)
            Next
        End If
        For Each ex In s.Errors
            File.AppendAllText("/tmp/w17/draft.log", "   ACT-ERR " & ex.GetType().Name & ": " & ex.Message & " @ " & String.Join(" / ", ex.StackTrace.Split(vbLf).Where(Function(l) l.Contains("WinCAAT.")).Take(3)) & vbLf)
        Next
    End Sub

    <Fact>
    Public Sub Draft()
        Go("A.verify", "frmactivation_SU", "x", "x", Sub(f)
                                                         SetText(f, "txtGKClientName", "Client One")
                                                         Try
                                                             SetText(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                                                         Catch ex As Exception
                                                             File.AppendAllText("/tmp/w17/draft.log", "   typed: " & ex.Message & vbLf)
                                                         End Try
                                                         Session.Click(f, "Btn_Verify_SerialNumber")
                                                     End Sub)
        Go("D.offline", "frmactivation_SU", "x", "x", Sub(f)
                                                          Session.Field(f, "Radio_Offline").Checked = True
                                                          SetText(f, "txtGKClientName", "Client One")
                                                          SetText(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                                                          SetText(f, "Txt_EmailID", "user@example.com")
                                                          SetText(f, "Txt_Password", "secret1")
                                                          SetText(f, "txt_Reenter_Reg_Password", "secret1")
                                                          Session.Click(f, "Btn_Activate")
                                                      End Sub)
        Go("E2.offlinebtn", "frmactivation_SU", "x", "x", Sub(f)
                                                              Session.Field(f, "Radio_Offline").Checked = True
                                                              SetText(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                                                              Session.Click(f, "Btn_Offline_Activate")
                                                          End Sub)
        Go("G.surrendered", "Frm_Activate_Surrendered_License", "0", "x", Sub(f)
                                                                              SetText(f, "Txt_ClientName", "Client One")
                                                                              Session.Click(f, "Btn_Verify_serialNumber")
                                                                          End Sub)
        Go("H.formatted", "Frm_ActivateFormattedSystem_SU", "0", "x", Sub(f)
                                                                          SetText(f, "Txt_ClientName", "Client One")
                                                                          Session.Click(f, "Btn_ActivateSurrender")
                                                                      End Sub)
        Go("I.surrender", "Frm_SurrenderLicense", "0", "1", Sub(f)
                                                                SetText(f, "Txt_EmailID", "user@example.com")
                                                                SetText(f, "Txt_Password", "secret1")
                                                                Session.Click(f, "Btn_Validate")
                                                            End Sub)
        Go("K.about", "FrmUs", "1", "x", Sub(f) File.AppendAllText("/tmp/w17/draft.log", "   about: " & Session.Field(f, "lblLicencedTo").Text & " / " & Session.Field(f, "lblSerial").Text & " / " & Session.Field(f, "lbl_Expiry_Date").Text & " / " & Session.Field(f, "lblNoofDays").Text & " / " & Session.Field(f, "Lbl_Demo").Text & vbLf), Sub()
                                                                                                                                                                                                                                                                                                                                                                                                                                          Session.Put("Java", "UType", "0")
                                                                                                                                                                                                                                                                                                                                                                                                                                          Session.Put("Java_e", "USERID", "Client One")
                                                                                                                                                                                                                                                                                                                                                                                                                                          Session.Put("Java_e", "Digit16", "0000-0000-0000-0000")
                                                                                                                                                                                                                                                                                                                                                                                                                                          Session.Put("Java_e", "LANG", "31122025")
                                                                                                                                                                                                                                                                                                                                                                                                                                      End Sub)
        Go("N.register", "Frm_New_Update_Registration", "0", "1", Sub(f)
                                                                      SetText(f, "Txt_EmailID", "user@example.com")
                                                                      SetText(f, "Txt_Password", "secret1")
                                                                      SetText(f, "Txt_Reenter_Password", "secret1")
                                                                      Session.Click(f, "Btn_Register")
                                                                  End Sub)
        Go("P1.tabsNothing", "Frm_Customize_Tabs", "Nothing", "x", Nothing)
        Go("P2.tabsRemove", "Frm_Customize_Tabs", "Remove_WinCAAT_From_Excel", "x", Nothing)
        Go("Q.mismatch", "MisMatch_Trouble_shooter", "x", "x", Sub(f) Session.Click(f, "Btn_Run"))
        Go("R.tally", "Tally_Bit_RegODBC_Issue", "64", "x", Sub(f) Session.Click(f, "Btn_Run"), Sub()
                                                                                                    Dim dir = Path.Combine(WinCAAT.pfFolderPath, "Tally")
                                                                                                    Directory.CreateDirectory(dir)
                                                                                                    File.WriteAllText(dir & "/tally.ini", "[Tally]" & vbCrLf & "Enable ODBC Server=No" & vbCrLf & "ServerPort=9999" & vbCrLf)
                                                                                                    File.WriteAllText(dir & "/tally.exe", "")
                                                                                                    File.WriteAllText(dir & "/regodbc64.exe", "")
                                                                                                    Using k = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\Uninstall\{4AA1FE2E-373C-447E-9995-BAA7E4FD0E24}")
                                                                                                        k.SetValue("Publisher", "Tally Solutions Pvt. Ltd.")
                                                                                                        k.SetValue("DisplayName", "Tally.ERP 9")
                                                                                                        k.SetValue("InstallLocation", dir)
                                                                                                    End Using
                                                                                                End Sub)
        Go("T.sch", "WinCAAT_Sch_Verification", "x", "x", Nothing, Sub() LicenceTests.Licence("False,False,False,False,False,False,False,False,False,False,False,False,False", Date.Today.AddDays(-1)))
        Go("U.renew", "Call_Renewal_From_WinCAAT_Exe", "x", "False", Nothing, Sub() LicenceTests.Licence("True,False,False,False,False,False,False,False,False,False,False,False,False", Date.Today.AddDays(-1)))
    End Sub
End Class
