' Declares the controls of a Windows Forms dialog as WithEvents fields, so that methods with
' Handles clauses can bind to their events. The constructor builds the controls through
' InitializeComponent. The Dispose override releases the components container before handing off
' to the base form. A few private fields hold per-dialog state, and one shared integer is common
' to every instance.
Imports System.Drawing.Drawing2D
Imports WINCER_GRD
Imports WINCER_HtmlTextEditor
Imports WINCER_PF
Imports WINCER_PF.wincer_advValidation
Imports SolroTix.FC_Display
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json.Linq
Imports SolroTix.RC_MultiFormRecordCount
Imports SolroTix.RC_CustomMultiForm

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_HarmoniseWorksheet
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets each of these checkbox fields be named in a Handles clause; every field
    ''' stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents Chk_WorkbookName As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_WorksheetName As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RemoveTopXRows As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_UnmergeColumnHeading As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RemoveEmptyColumns As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_VerifyColumnName As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_NameBlankColumn As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_UniqueColumnHeadings As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RemoveEmptyRows As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RemoveSubTotal As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RemoveObject_Images As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RetainOriginalCopyOfWorkbook As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_RemoveTopXRows As System.Windows.Forms.TextBox
    Friend WithEvents Txt_NameBlankColumn As System.Windows.Forms.TextBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Lvl_RemoveTopXRows As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cbo_ColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SubTotalTextName As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_RemoveBlankColumns As System.Windows.Forms.CheckBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Chk_SelectBasicAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons in the same parent container are mutually exclusive, so when these two share a
    ''' parent only one can be checked at a time.
    ''' </summary>
    Friend WithEvents Rb_SingleSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_MultipleSheets As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_Multiple As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Chk_UnmergeAllData As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Select_AllSheets As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A CheckedListBox keeps a checked state for each item that is separate from which item is
    ''' selected.
    ''' </summary>
    Friend WithEvents Clb_listofSheets As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SubTotal_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chk_RemoveBlankRows As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_HeaderRow As System.Windows.Forms.CheckBox
    Friend WithEvents txt_CellAddress As System.Windows.Forms.TextBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_RemoveLeadingTrailingSpaces As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RemoveHyperLink As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Declared as String despite the int prefix, and starts as Nothing rather than as any text.
    ''' </summary>
    Dim intValueToFind As String = Nothing
    Dim DeleteValue As String = Nothing
    Dim editBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Starts at -1, which lies outside the 0-based index range of any list, so it can mark that no
    ''' item has been chosen yet.
    ''' </summary>
    Dim itemSelected As Integer = -1
    ''' <summary>
    ''' Shared, so a single value of 5 is common to every instance of this form; a change made
    ''' through one dialog is seen by all others.
    ''' </summary>
    Private Shared delta As Integer = 5

    ''' <summary>
    ''' InitializeComponent has to run first, because until it does every control field above is
    ''' Nothing and any use of one would throw a NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form's Dispose still runs even if disposing the
        ' container throws.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched;
            ' components is Nothing when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
