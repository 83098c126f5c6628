' Declares the designer-side part of a Windows Forms dialog: its controls, its disposal, its
' constructor and some form-level working fields. The controls include primary and secondary sheet
' and date-column combo boxes, from/to date pickers for each side, checked lists of fields to
' display and to group by, detail and summary radio buttons, and validate, help, quick-tip and
' close buttons. The constructor builds these controls through InitializeComponent. The fields
' hold an OLE DB connection, a schema table, string lists for date and ordering fields, and
' several text values that start as Nothing.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' The container is released only on an explicit Dispose, where disposing is True, and
            ' only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind methods to these controls' events.
    ''' </summary>
    Friend WithEvents rb_SingleSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SingleWorksht As System.Windows.Forms.GroupBox
    Friend WithEvents dtp_SecTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents cb_PriDateCol As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtp_PriTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dtp_PriFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_SecFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents cb_SecDateCol As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBy As System.Windows.Forms.TabPage
    Friend WithEvents chk_SelectAllFields As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstSelFldsToDisplay As System.Windows.Forms.CheckedListBox
    Friend WithEvents cb_SecSht As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_SecSht As System.Windows.Forms.Label
    Friend WithEvents cb_PrimarySht As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_Summary As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Details As System.Windows.Forms.RadioButton
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_Validate As System.Windows.Forms.Button
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisCount As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents chk_outliers1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_WithinDate1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    'Global Variables for the Compare two Files New dates

#Region " Global Variables "
    ''' <summary>
    ''' Both lists start empty rather than Nothing, so items can be added at once.
    ''' </summary>
    Dim DateField As New List(Of String)
    Dim OrderFields As New List(Of String)

    Dim Schemadt As New DataTable
    ''' <summary>
    ''' Declared without New, so the connection is Nothing until one is assigned.
    ''' </summary>
    Dim oleConn As OleDb.OleDbConnection
    Dim pathname As String = Nothing
    ''' <summary>
    ''' RowCount is typed String, not a number, and starts as Nothing like the other text fields.
    ''' </summary>
    Dim RowCount As String = Nothing
    Dim Condition As String = Nothing
    Dim Cp As String = Nothing

#End Region

    ''' <summary>
    ''' InitializeComponent creates the WithEvents controls, so it must run before any of them are
    ''' used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
