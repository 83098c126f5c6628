' This is the designer half of a partial Windows Forms dialog class that inherits from Form. It
' holds references to the dialog's option controls: radio buttons, check boxes, combo boxes, text
' boxes, tab pages and group boxes, plus a folder browser and an error provider. It also holds two
' parallel sets of class-level working fields whose names end without and with a "1" suffix. The
' constructor builds the controls, and the Dispose override releases the component container
' before the base form tears itself down.
Imports WINCER_GRD.AmazinGrd
Imports Microsoft.Office.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_TCAAT_Sparklines
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any Handles clause on these fields attach automatically when the field is
    ''' assigned, and detach from the old control when it is reassigned.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_SparkLine As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Chart As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents txt_Resultcondition As System.Windows.Forms.TextBox
    Friend WithEvents txt_TrendCondtion As System.Windows.Forms.TextBox
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_ChartOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_DisplayForm As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_WorkSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelPos As System.Windows.Forms.GroupBox
    Friend WithEvents rb_BelowData As System.Windows.Forms.RadioButton
    Friend WithEvents rb_RightofData As System.Windows.Forms.RadioButton
    Friend WithEvents grp_Selworksheet As System.Windows.Forms.GroupBox
    Friend WithEvents rb_newsheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Activesheet As System.Windows.Forms.RadioButton
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents Grp_TrendCondition As System.Windows.Forms.GroupBox
    Friend WithEvents tabCtrlNumericStrat As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As TabPage
    Friend WithEvents rb_PriDescending As RadioButton
    Friend WithEvents Chk_CombineMultipleDrCr As RadioButton
    Friend WithEvents rb_PriAscending As RadioButton
    Friend WithEvents rad_OptionCombine As RadioButton
    Friend WithEvents cb_BaseColumn As ComboBox
    Friend WithEvents Grp_Combine_MultipleCol As GroupBox
    Friend WithEvents Rb_minuscredit1 As RadioButton
    Friend WithEvents Rb_minusdebit1 As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Grp_Combine_Column As GroupBox
    Friend WithEvents cmb_DebitColumn As ComboBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Rb_minuscredit As RadioButton
    Friend WithEvents Rb_minusdebit As RadioButton
    Friend WithEvents Label7 As Label
    Friend WithEvents cmb_CreditColumn As ComboBox
    Friend WithEvents lb_CreditColumn As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents txt_selectRange As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Grp_Sparklines As GroupBox
    Friend WithEvents grp_chart As GroupBox
    Friend WithEvents Grb_SelectLocation As GroupBox
    Friend WithEvents Btn_Save As Button
    Friend WithEvents Btn_SelectPath As Button
    Friend WithEvents Txt_ExistingLocation As TextBox
    Friend WithEvents Txt_TempName As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents ErrorProvider1 As ErrorProvider

    ''' <summary>
    ''' These class-level Dim fields are Private to the form, and their values persist between event
    ''' handlers for the life of the form instance.
    ''' </summary>
    Dim debitCol As String = Nothing
    Dim creditCol As String = Nothing
    ''' <summary>
    ''' Assigning Nothing to an Integer stores its default, so totalCol starts at 0, the same as
    ''' MinusCol and OtherCol, which have no initializer.
    ''' </summary>
    Dim totalCol As Integer = Nothing
    Dim MinusCol As Integer
    Dim OtherCol As Integer
    Dim row As Long
    Dim column As Integer
    Dim column_Name As String
    Dim n As Integer
    Dim d_n As Integer
    Dim c_n As Integer
    ''' <summary>
    ''' TotColCnt starts at 0, so code that reads it before any assignment sees a zero count.
    ''' </summary>
    Dim TotColCnt As Integer = 0

    ''' <summary>
    ''' This second set repeats the first set's names with a "1" suffix and types, but it is
    ''' separate storage, so changing one set never changes the other.
    ''' </summary>
    Dim debitCol1 As String = Nothing
    Dim creditCol1 As String = Nothing
    ''' <summary>
    ''' As with totalCol, Nothing here yields 0 for the Integer field totalCol1.
    ''' </summary>
    Dim totalCol1 As Integer = Nothing
    Dim MinusCol1 As Integer
    Dim OtherCol1 As Integer
    Dim row1 As Long
    Dim column1 As Integer
    Dim column_Name1 As String
    Dim n1 As Integer
    Dim d_n1 As Integer
    Dim c_n1 As Integer

    ''' <summary>
    ''' InitializeComponent must run first, because until it does, every control field above is
    ''' Nothing and any access to one would throw.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure base disposal still runs if disposing the component
        ' container throws.
        Try
            ' Managed components are released only on an explicit Dispose, where disposing is
            ' True, and only when a container was created. During finalization the container is
            ' left untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposal releases the window handle and disposes the child controls
            ' the form owns.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
