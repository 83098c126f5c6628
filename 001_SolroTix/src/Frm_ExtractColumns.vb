' Declares a Windows Forms dialog: its controls and the working fields the form keeps between
' events. Among those fields are string lists, a DataTable and an OLE DB connection. The
' constructor builds the controls through the designer's InitializeComponent, and Dispose releases
' the designer's component container before handing off to the base form. The Imports lets the
' OleDb types be named without their full namespace.
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ExtractColumns
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so that procedures can bind to its events with Handles
    ''' clauses. Friend access lets other code in the same assembly reach the controls. Every one of
    ''' these fields stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cb_SelectWorksheet As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Btn_Down As Button
    Friend WithEvents Btn_Up As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lb_OrderFields As ListBox
    Friend WithEvents chkl_SelectFields As CheckedListBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btn_Help As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents btn_ok As Button
    Friend WithEvents cb_SelectCriteriaField As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Grp_DateField As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Grp_Numeric As GroupBox
    Friend WithEvents lbl_NumValueTo As Label
    Friend WithEvents lbl_NumValueFrom As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents rb_Newworkbook As RadioButton
    Friend WithEvents rb_ActiveWorkbook As RadioButton
    Friend WithEvents btn_BrowseFolder As Button
    Friend WithEvents txt_BrowseFolderPath As TextBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Grp_Range As GroupBox
    Friend WithEvents Txt_RangeTo As TextBox
    Friend WithEvents Txt_RangeFrom As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Rb_Range As RadioButton
    Friend WithEvents Rb_Selection As RadioButton
    Friend WithEvents Label9 As Label
    Friend WithEvents cb_NumberTo As TextBox
    Friend WithEvents cb_NumberValFrom As TextBox
    Friend WithEvents lbl_WBName As Label
    Friend WithEvents Txt_WorkBookname As TextBox
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents ListArrangeColumn As ListBox
    Friend WithEvents rb_Condition As RadioButton
    Friend WithEvents GrpBoxConditionDummy As GroupBox
    Friend WithEvents lblEnterQuery As Label
    Friend WithEvents txtCondition As TextBox
    Friend WithEvents CmdFX As Button
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents btn_BrowseWorkbook As Button
    Friend WithEvents txt_WorkbookPath As TextBox
    Friend WithEvents rb_SelectWorkbook As RadioButton
    Friend WithEvents rb_CurrentWorkbook As RadioButton
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents grp_CharSelection As GroupBox
    Friend WithEvents tb_FindValue As TextBox
    Friend WithEvents lb_Find As Label
    Friend WithEvents Rb_Contains As RadioButton
    Friend WithEvents Rb_EntireContents As RadioButton
    Friend WithEvents Chk_SelectAll As CheckBox
    Friend WithEvents Btn_Clear As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Btn_QuickTip As Button

    ''' <summary>
    ''' The string fields here start as Nothing, so code that reads them must allow for that before
    ''' a value has been set.
    ''' </summary>
    Dim SelectedFields As String = Nothing
    ''' <summary>
    ''' The collections are created empty when the form is constructed, so code can add to them or
    ''' enumerate them without a null check.
    ''' </summary>
    Dim flds As New ArrayList()
    Dim Schemadt As New DataTable
    ''' <summary>
    ''' Unlike the collections, oleConn is only declared and not created, so it stays Nothing until
    ''' some code assigns a connection.
    ''' </summary>
    Dim oleConn As OleDb.OleDbConnection
    Dim int2 As Integer
    Dim NumField As New List(Of String)
    Dim charFields As New List(Of String)
    Dim DateField As New List(Of String)
    Dim AccField As New List(Of String)
    Dim allFields As New List(Of String)
    Dim OrderFields As New List(Of String)
    Dim pathname As String = Nothing
    Dim RowCount As String = Nothing
    Dim Condition As String = Nothing
    Dim ShtName As String = Nothing

    ''' <summary>
    ''' InitializeComponent has to run before any control field is used, since the WithEvents fields
    ''' are Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' When disposing is False, the call comes from finalization, and other managed objects
            ' are not touched. The container may also be Nothing if the designer never created
            ' one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
