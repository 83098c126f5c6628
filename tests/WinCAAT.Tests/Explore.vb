Imports Xunit
Imports System.IO

Public Class Explore
    <Theory>
    <InlineData("Read_Registry_for_the_Day", "25.05.27.01", "x")>
    <InlineData("frmactivation_MU", "x", "x")>
    <InlineData("frmactivation_SU", "x", "x")>
    <InlineData("Frm_Activate_Demo_License", "x", "x")>
    <InlineData("Frm_SurrenderLicense", "0", "1")>
    <InlineData("Frm_Activate_Surrendered_License", "0", "x")>
    <InlineData("Frm_ActivateFormattedSystem_MU", "1", "x")>
    <InlineData("Frm_ActivateFormattedSystem_SU", "0", "x")>
    <InlineData("FrmUs", "1", "x")>
    <InlineData("Frm_UpgradePlans", "0", "1")>
    <InlineData("Frm_Renewal_Lic", "0", "1")>
    <InlineData("WinCAAT_Sch_Verification", "x", "x")>
    <InlineData("Call_Renewal_From_WinCAAT_Exe", "x", "False")>
    <InlineData("Check_For_Updates_From_Ribbon", "x", "x")>
    <InlineData("Check_For_Updates_From_Addin", "x", "x")>
    <InlineData("Frm_Add_User_Account", "x", "x")>
    <InlineData("Frm_New_Update_Registration", "0", "1")>
    <InlineData("Frm_Customize_Tabs", "Nothing", "x")>
    <InlineData("Frm_Customize_Tabs", "1", "x")>
    <InlineData("MisMatch_Trouble_shooter", "x", "x")>
    <InlineData("Tally_Bit_RegODBC_Issue", "64", "x")>
    Public Sub Job(job As String, a2 As String, a3 As String)
        Dim only = Environment.GetEnvironmentVariable("JOB")
        If Not String.IsNullOrEmpty(only) AndAlso Not ("," & only & ",").Contains("," & job & " " & a2 & ",") Then Return
        Dim s As New Session()
        Dim sw = Diagnostics.Stopwatch.StartNew()
        Dim err As String = ""
        Try
            s.Dispatch(job, a2, a3)
        Catch ex As Exception
            err = ex.ToString()
        End Try
        File.AppendAllText("/tmp/w17/explore.log", job & " " & a2 & " (" & sw.ElapsedMilliseconds & " ms): " & String.Join(" | ", s.Shown) & If(err = "", "", vbLf & "  ERR " & err) & vbLf)
        For Each f In s.Forms
            File.AppendAllText("/tmp/w17/explore.log", "  form " & f.Name & " text=" & f.Text & vbLf)
            Dim q As New Queue(Of Windows.Forms.Control)(f.Controls.Cast(Of Windows.Forms.Control))
            While q.Count > 0
                Dim c = q.Dequeue()
                For Each cc As Windows.Forms.Control In c.Controls : q.Enqueue(cc) : Next
                If (TypeOf c Is Windows.Forms.Label OrElse TypeOf c Is Windows.Forms.TextBox OrElse TypeOf c Is Windows.Forms.ButtonBase) AndAlso c.Text <> "" Then File.AppendAllText("/tmp/w17/explore.log", "    " & c.Name & If(c.Visible, "", "(hidden)") & If(c.Enabled, "", "(disabled)") & "=" & c.Text.Replace(vbLf, " ") & vbLf)
            End While
        Next
    End Sub
End Class
