' Declares part of a designer-generated Windows Forms form: its controls as WithEvents fields,
' plus three private working fields, with no logic of its own. The controls are option check
' boxes, radio-button choices, combo boxes, a checked list of extra fields, a folder browser
' dialog and a tab page. Every method in the partial class can use these shared fields.
Imports ClsMain.Temp
Imports System.Math
Imports WINCER_PF
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets Handles clauses in the class bind to these controls, and assigning a
    ''' new instance to such a field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_TrendResultsOptions As System.Windows.Forms.GroupBox
    Friend WithEvents txt_Resultcondition As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_SummaryCol As System.Windows.Forms.ComboBox
    Friend WithEvents rb_ResultsSummary As System.Windows.Forms.RadioButton
    Friend WithEvents rb_ResultDetails As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_trendline As System.Windows.Forms.Label
    Friend WithEvents cbo_TrendLineValue As System.Windows.Forms.ComboBox
    Friend WithEvents txt_TrendCondtion As System.Windows.Forms.TextBox
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A component rather than a visible control; nothing shows until ShowDialog is called, and
    ''' SelectedPath only reflects a user choice after that returns OK.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_AddFldsSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Chk_AddFieldsToDisplay As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_GrowthFactor As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label

#Region "Variables Declaration"

    ''' <summary>
    ''' Dim at class level makes this field Private to the form, and as a String it holds Nothing
    ''' until first assigned.
    ''' </summary>
    Dim Cp As String

    ''' <summary>
    ''' Private and Nothing until set, so code that calls a member on it before assignment throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim GroupByFld As String

    ''' <summary>
    ''' Typed Object, so it can hold any value, including boxed numbers. Using it needs a cast or
    ''' late binding, so a wrong held type only fails at run time.
    ''' </summary>
    Dim CntValue As Object

    'Essentials for filtration
    'Array list to hold the fields values

#End Region

End Class
