' Declares the controls of one part of a designer-generated Windows form, plus a few form-level
' working fields. The controls fall into option groups: where a chart is shown, which aggregates
' to compute (maximum, minimum, average, sum, count), the sparkline style, where results go, a
' checklist of extra fields and quadrant display choices. The fields hold a message, a cell value,
' and primary and secondary average, minimum and maximum values. Nothing here assigns them, so
' they keep their defaults until set.
Imports System.ComponentModel
Imports System.Math
Imports WINCER_GRD.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_HTML = Wincer_HtmlTextEditor.Wincer_HtmlTextEditor

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Grp_ChartOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_DisplayForm As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_WorkSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_AddFldsSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Chk_AddFieldsToDisplay As System.Windows.Forms.CheckedListBox
    Friend WithEvents Grp_Quadrant As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Values As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_XAndyAxis As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' A class-level Dim is Private, and this String starts as Nothing.
    ''' </summary>
    Dim sMsg As String

    Dim CellVal As String
    ''' <summary>
    ''' One As clause with two names gives both the Double type, and each starts at 0.
    ''' </summary>
    Dim PriAvgVal, SecAvgVal As Double

    ''' <summary>
    ''' Both start at 0 rather than at an extreme value, so the first assignment must come from real
    ''' data.
    ''' </summary>
    Dim PriMin, PriMax As Double
    Dim SecMin, SecMax As Double
    Dim Cp As String
End Class
