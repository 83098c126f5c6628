' Declares the controls and private state of a Windows Forms dialog, and handles its construction
' and disposal. The constructor calls InitializeComponent, which assigns the control fields
' declared here. Alongside the controls, the class holds an OLE DB connection, a schema DataTable,
' several lists of field names and some name strings. All of these start empty, blank or Nothing.
' Dispose releases the designer's component container and then the base form.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_BackDatedTrans
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls are declared WithEvents, so any handler with a Handles clause is attached as
    ''' soon as InitializeComponent assigns the field.
    ''' </summary>
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cb_SelectWorksheet As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_SelectDateField As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb_SelectPrimaryField As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_DispDuplicates As System.Windows.Forms.CheckBox
    Friend WithEvents chk_DispGaps As System.Windows.Forms.CheckBox
    Friend WithEvents chk_DispBackDated As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_ExtractResults As System.Windows.Forms.CheckBox
    Friend WithEvents chk_AddComments As System.Windows.Forms.CheckBox
    Friend WithEvents cb_SelectGapField As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_SelectGapField As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_SortedData As System.Windows.Forms.RadioButton
    Friend WithEvents rb_OriginalData As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents FindUniqueValues As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage

    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As Button

    ''' <summary>
    ''' Created at construction, so the table exists even before any schema has been loaded into it.
    ''' </summary>
    Private Schemadt As New DataTable
    ''' <summary>
    ''' Starts as Nothing, so it must be assigned before any command can use it.
    ''' </summary>
    Private oleConn As OleDbConnection = Nothing
    Private int2 As Integer
    ''' <summary>
    ''' Each list is created per form instance and starts empty, so one dialog never shares field
    ''' lists with another.
    ''' </summary>
    Private NumField As New List(Of String)
    Private charFields As New List(Of String)
    Private DateField As New List(Of String)
    Private AccField As New List(Of String)
    Private allFields As New List(Of String)
    Private pathname As String = ""

    ''' <summary>
    ''' This field has no As clause, so it is an Object that starts as Nothing.
    ''' </summary>
    Private WorkbookNamePath = Nothing
    Private Cp As String = Nothing
    Private orderFields As New List(Of String)
    ''' <summary>
    ''' These name strings start as "" rather than Nothing, so they can be concatenated or compared
    ''' before they are set.
    ''' </summary>
    Private BDEntNAme As String = ""
    Private BDIDName As String = ""
    Private DupNAme As String = ""
    Private DateGapName As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose, not from the finalizer, and
            ' only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
