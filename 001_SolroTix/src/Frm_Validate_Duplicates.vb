' Defines the designer-managed half of a Windows Forms dialog: its label, combo box, tab page,
' checked list, radio button, error provider and button fields, plus form-level state for lists, a
' schema table and an OleDb connection. The constructor builds the controls, and Dispose releases
' the component container before the base form.
Imports System.Data.OleDb
Imports SolroTix.clsGlobalVariables

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Validate_Duplicates
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so that its events can be handled through Handles
    ''' clauses in the rest of this partial class.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cb_SecShtCols As System.Windows.Forms.ComboBox
    Friend WithEvents cb_PriShtCols As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SelFields As System.Windows.Forms.TabPage
    Friend WithEvents chk_SelectAllFields As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstSelFldsToDisplay As System.Windows.Forms.CheckedListBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_Summary As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Details As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Primary As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Secondary As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    ''' <summary>
    ''' The lists and DataTable exist as soon as the form is created, so code can add to them
    ''' without null checks. The string fields and oleConn stay Nothing until they are assigned.
    ''' </summary>
    Dim NumField As New List(Of String)
    Dim OrderFields As New List(Of String)
    Dim Schemadt As New DataTable
    Dim oleConn As System.Data.OleDb.OleDbConnection
    Dim pathname As String = Nothing
    Dim RowCount As String = Nothing
    Dim Condition As String = Nothing
    Dim Cp As String = Nothing

    ''' <summary>
    ''' InitializeComponent has to run first so the control fields are set before any other code
    ''' uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, when disposing is True. A
            ' call from the finalizer skips them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base Form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
