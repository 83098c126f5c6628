Namespace WinCAAT
Partial Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Lbl_Selected_Plans As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Grp_Plans_List As GroupBox
    Friend WithEvents Chk_eCAAT As CheckBox
    Friend WithEvents Chk_eCAATTS As CheckBox
    Friend WithEvents Chk_eCAATBI As CheckBox
    Friend WithEvents Chk_ecTemplate As CheckBox
    Friend WithEvents Chk_TCAAT As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Btn_Help As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Clear As Button
    Friend WithEvents Btn_ActivateSurrender As Button
    Friend WithEvents lbl_eCAATTS_Days As Label
    Friend WithEvents lbl_eCAATBI_Days As Label
    Friend WithEvents lbl_eCTemplate_Days As Label
    Friend WithEvents lbl_TCAAT_Days As Label
    Friend WithEvents lbl_eCAAT_Days As Label
    Friend WithEvents txt_Verified_SerialNumber As TextBox
    Friend WithEvents lbl_Warning_Msg As Label
    Friend WithEvents Btn_Previous_Attached_SerialNumber As Button
    Friend WithEvents Chk_TcTemplate As CheckBox
    Friend WithEvents lbl_TCTemplate_Days As Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TabControl1 As CustomTabControl
    Friend WithEvents TabPage_Validate As TabPage
    Friend WithEvents TabPage_ReactivateSurrender As TabPage
    Friend WithEvents Btn_Validate As Button
    Friend WithEvents Txt_Password As TextBox
    Friend WithEvents Txt_EmailID As TextBox
    Friend WithEvents Lbl_Password As Label
    Friend WithEvents lbl_EmailID As Label
    Friend WithEvents Lbl_SerialNumber As Label
    Friend WithEvents Txt_16DigitSerialNumber As TextBox
    Friend WithEvents Btn_Verify_serialNumber As Button
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents Chk_Show_Hide_password As CheckBox
    Friend WithEvents Btn_Forgot_Password As LinkLabel
    Friend WithEvents Chk_sCAAT As CheckBox
    Friend WithEvents lbl_sCAAT_Days As Label
    Friend WithEvents Chk_eCAAT_Pro As CheckBox
    Friend WithEvents Chk_TCAAT_Pro As CheckBox
    Friend WithEvents lbl_TCAAT_Pro_Days As Label
    Friend WithEvents lbl_eCAAT_Pro_Days As Label
    Friend WithEvents lbl_TCTemplatePro_Days As Label
    Friend WithEvents Chk_TcTemplate_Pro As CheckBox
End Class
End Namespace
