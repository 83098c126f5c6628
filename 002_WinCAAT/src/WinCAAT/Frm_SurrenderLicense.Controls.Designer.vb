Namespace WinCAAT
Partial Class Frm_SurrenderLicense
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Lbl_NameOfClient As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Lbl_SerialNumber As Label
    Friend WithEvents Lbl_ReasonForSurrending As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Txt_ClientName As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Txt_Reason As TextBox
    Friend WithEvents Lbl_CharLen As Label
    Friend WithEvents Btn_Surrender As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Clear As Button
    Friend WithEvents Btn_Help As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Btn_ActivateSurrender As Button
    Friend WithEvents Txt_16DigitSerialNumber As TextBox
    Friend WithEvents Grp_Plans_List As GroupBox
    Friend WithEvents Chk_eCAATTS As CheckBox
    Friend WithEvents Chk_eCAATBI As CheckBox
    Friend WithEvents Chk_ecTemplate As CheckBox
    Friend WithEvents Chk_TCAAT As CheckBox
    Friend WithEvents Chk_eCAAT As CheckBox
    Friend WithEvents lbl_Select_Modules As Label
    Friend WithEvents Chk_TcTemplate As CheckBox
    Friend WithEvents TabControl1 As CustomTabControl
    Friend WithEvents TabPage_Validate As TabPage
    Friend WithEvents TabPage_Surrender As TabPage
    Friend WithEvents Grp_Validation As GroupBox
    Friend WithEvents Btn_Validate As Button
    Friend WithEvents Txt_Password As TextBox
    Friend WithEvents Txt_EmailID As TextBox
    Friend WithEvents Lbl_Password As Label
    Friend WithEvents lbl_EmailID As Label
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents Chk_Show_Hide_password As CheckBox
    Friend WithEvents Btn_Forgot_Password As LinkLabel
    Friend WithEvents Chk_sCAAT As CheckBox
    Friend WithEvents Chk_TCAAT_Pro As CheckBox
    Friend WithEvents Chk_eCAAT_Pro As CheckBox
    Friend WithEvents Chk_ecTemplatePro As CheckBox
    Friend WithEvents Chk_TcTemplatePro As CheckBox
    Friend WithEvents Chk_sCTemplate As CheckBox
    Friend WithEvents Chk_GSTCAAT As CheckBox
    Friend WithEvents Chk_Open_Excel As CheckBox
End Class
End Namespace
