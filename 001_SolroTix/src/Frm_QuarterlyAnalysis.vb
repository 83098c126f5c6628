' Holds the field declarations and lifetime code for a Windows Forms dialog. Its controls cover
' choosing a date field and input fields, a condition expression, a numeric From/To range, a grid
' of intervals with calendar columns, per-field aggregate check boxes, and a choice between
' showing results in a form or an Excel sheet. The constructor builds the control tree through
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form.
Option Strict Off
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_QuarterlyAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events; each reference stays Nothing
    ''' until it is assigned, so no control may be used before InitializeComponent has run.
    ''' </summary>
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents FieldNames As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents dgIntervals As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents CalendarColumn1 As CalendarColumn
    Friend WithEvents CalendarColumn2 As CalendarColumn
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents FieldName As DataGridViewTextBoxColumn
    Friend WithEvents Count As DataGridViewCheckBoxColumn
    Friend WithEvents Sum As DataGridViewCheckBoxColumn
    Friend WithEvents Avg As DataGridViewCheckBoxColumn
    Friend WithEvents Min As DataGridViewCheckBoxColumn
    Friend WithEvents Max As DataGridViewCheckBoxColumn
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents SelectDateAccumulateFields As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lstSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblSelectedFields As System.Windows.Forms.Label
    Friend WithEvents GrpBoxAnalysisMISSelectDateFieldDummy As System.Windows.Forms.GroupBox
    Friend WithEvents cboMISDate As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents GrpBoxAnalysisCount As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lstGrpSelFlds As CheckedListBox
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Chk_LstSelFldSelAll As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Lst_SelInputFld As CheckedListBox
    Friend WithEvents ConditionRange As TabPage
    Friend WithEvents GrpBoxAnalysisMISConditionRangeDummy As GroupBox
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents buttonOK As Button
    Friend WithEvents buttonHelp As Button
    Friend WithEvents buttonCancel As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Chk_Quarter As CheckBox
    Friend WithEvents Chk_Statistics As CheckBox
    Friend WithEvents Grp_ResultOption As GroupBox
    Friend WithEvents Rb_ExcelSheet As RadioButton
    Friend WithEvents Rb_ResultForm As RadioButton
    Friend WithEvents Label10 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Btn_QuickTip As Button

    ''' <summary>
    ''' These file and sheet name strings start as Nothing, so code that reads them must allow for
    ''' that until they have been set.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim ActiveSheet As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Both lists are created along with the form, so they are never Nothing unless reassigned;
    ''' they are untyped, so elements come back as Object and, under Option Strict Off, are
    ''' late-bound.
    ''' </summary>
    Dim AryBenfordFld As New ArrayList
    Dim AryBenfordFldDel As New ArrayList()
    ''' <summary>
    ''' Being Public, other code can read or change this counter; it starts at zero for each new
    ''' form.
    ''' </summary>
    Public Checklistcount As Integer = 0
    Dim Cp As String = Nothing

    ''' <summary>
    ''' InitializeComponent must run first here, because every WithEvents control above is Nothing
    ''' until it executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The debugger steps over this method rather than stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's cleanup still runs even if disposing the
        ' container throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed objects are
            ' left alone; components is Nothing when no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
