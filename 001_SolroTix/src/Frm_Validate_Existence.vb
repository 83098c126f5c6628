' Declares the controls, fields and disposal logic of a Windows form whose designer code is split
' into this partial class. The constructor calls InitializeComponent, and Dispose releases the
' designer's component container before the base form. The private fields start empty or Nothing
' and are shared by the class's other members.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Validate_Existence
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Disposing is false when the finalizer calls this, so managed components are only
            ' released on an explicit Dispose. The Nothing check covers a form whose container was
            ' never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still releases its resources even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these controls, and Friend lets other
    ''' code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents cboPrimarySheet As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents grp_SingleSheet As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cb_SecShtCols As System.Windows.Forms.ComboBox
    Friend WithEvents cb_PriShtCols As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBy As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents SelFields As System.Windows.Forms.TabPage
    Friend WithEvents chk_SelectAllFields As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstSelFldsToDisplay As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    Private Cp As String = Nothing
    Private NumField As New List(Of String)
    Private OrderFields As New List(Of String)
    ''' <summary>
    ''' Created when the form is built, so it is never Nothing at construction, unlike oleConn.
    ''' </summary>
    Dim Schemadt As New DataTable
    ''' <summary>
    ''' No connection is created or opened here, so it stays Nothing until assigned.
    ''' </summary>
    Dim oleConn As System.Data.OleDb.OleDbConnection
    Dim pathname As String = Nothing
    Dim RowCount As String = Nothing
    Dim Condition As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
