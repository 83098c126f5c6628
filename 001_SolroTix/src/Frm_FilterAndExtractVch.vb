' A Windows Forms form whose designer-side part declares the controls for choosing a field,
' entering or pasting character, date or numeric values, picking common fields and a result
' option, plus the form's own working state. The constructor builds the controls through
' InitializeComponent, and Dispose tears down the component container before handing off to the
' base form. The many list, string and counter fields all start in a known state as soon as an
' instance exists, so later code can add to the lists without creating them first.
Imports System.Data.OleDb
Imports WF = System.Windows.Forms
Imports Newtonsoft.Json
Imports System.Net.Http

Imports System.Net.Http.Headers
Imports WINCER_GRD

Imports System.ComponentModel
Imports System.Globalization.CultureInfo
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports CLS = SolroTix.Class_GlobalConstants
Imports WINCER_PF
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_FilterAndExtractVch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handler methods attach to them with Handles clauses,
    ''' and Friend access makes them reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents Btn_Clear As System.Windows.Forms.Button
    Friend WithEvents Txt_CharacterValue As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Btn_CharacterAdd As System.Windows.Forms.Button
    Friend WithEvents Btn_CharacterPasteValues As System.Windows.Forms.Button
    Friend WithEvents Btn_CharacterDeleteValues As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_DateAdd As System.Windows.Forms.Button
    Friend WithEvents Btn_DatePasteClipboard As System.Windows.Forms.Button
    Friend WithEvents Btn_DateDeletes As System.Windows.Forms.Button
    Friend WithEvents Txt_NumericValue As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Btn_NumericAdd As System.Windows.Forms.Button
    Friend WithEvents Btn_NumericPasteValues As System.Windows.Forms.Button
    Friend WithEvents Btn_NumericDeleteValues As System.Windows.Forms.Button
    Friend WithEvents Lst_SelectEnterValue As System.Windows.Forms.ListBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisClassifyAccumulateDummy As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelectOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExactMatch As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Contains As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelectFldToFilter As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_SelectFldToFilter As System.Windows.Forms.ComboBox
    Friend WithEvents Grp_Date_List As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Character_RadioUserInput As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Date_RadioUserInput As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Numeric_RadioUserInput As System.Windows.Forms.GroupBox
    Friend WithEvents DataSet11 As DataSet1
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Grp_SelectCommonFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chlb_SelectCommonFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_TransposeRows2Columns As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Each of these ten ArrayList fields gets its own new, empty list when the form is
    ''' constructed, so they are never Nothing and are not shared between form instances.
    ''' </summary>
    Dim Ary_SelectedFld1 As New ArrayList
    Dim Ary_SelectedFld2 As New ArrayList
    Dim Ary_SelectedFld3 As New ArrayList
    Dim Ary_SelectedFld4 As New ArrayList
    Dim Ary_SelectedFld5 As New ArrayList
    Dim Ary_SelectedFld6 As New ArrayList
    Dim Ary_SelectedFld7 As New ArrayList
    Dim Ary_SelectedFld8 As New ArrayList
    Dim Ary_SelectedFld9 As New ArrayList
    Dim Ary_SelectedFld10 As New ArrayList
    ''' <summary>
    ''' String fields such as this one start as Nothing rather than an empty string, so code reading
    ''' them must allow for Nothing before any value is set.
    ''' </summary>
    Dim ActShtName As String = Nothing
    Dim Ary_EnteredValue As New ArrayList
    Dim SelectedColNumber As Integer = 0
    Dim NewFileName As String = Nothing
    Dim Cp As String = Nothing
    ''' <summary>
    ''' With no initializer this Double starts at 0.0, like the Integer counters and column numbers
    ''' below that are set to 0 explicitly.
    ''' </summary>
    Dim DuplicatesAmtValue As Double
    Dim NewDrCrRng As String = Nothing
    Dim AmtValueDebit As Integer = 0
    Dim AmtValueCredit As Integer = 0
    Private RoundOffLedgerNameValue As Integer = 0
    Private RoundOffAmtValue As Integer = 0
    Private RoundOffText As String = Nothing
    Dim EC_ShtRowCnt As Integer = 0
    Dim BaseColumn_Adr As String = Nothing
    Dim Ary_ColumnsToTranspose_Adr As New ArrayList
    Dim BaseColumnToTranspose_Adr As String = Nothing
    Dim Ary_CriteriaToTranspose_Adr As New ArrayList

    ''' <summary>
    ''' Field initializers run before the rest of this constructor's body, so every list above
    ''' already exists by the time InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose, when disposing is True, and
            ' only if it was created; components stays Nothing when no container-managed
            ' components exist.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the base Form release its own resources and child
            ' controls in the same mode.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
