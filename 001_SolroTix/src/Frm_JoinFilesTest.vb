' Partial form class that declares the form's controls and the fields its other code shares. The
' constructor builds the controls, and Dispose releases them. Each field starts as Nothing, zero
' or a new empty ArrayList, so every new form begins from the same known state.
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports WINCER_GRD
Imports System.Data.OleDb
Imports SolroTix.MyDataGridViewResults

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_JoinFilesTest
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these controls, and rebinds them if a
    ''' field is reassigned.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lst_SecFld As System.Windows.Forms.ListBox
    Friend WithEvents lst_PriFld As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Eql As System.Windows.Forms.Button
    Friend WithEvents Rb_Or As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_And As System.Windows.Forms.RadioButton
    Friend WithEvents lst_Cond As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Remove As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_AllRecordsBoth As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_AllPriFile As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SecFile As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_PriFile As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_UnmatchBoth As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_MatchBothTabl As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Unlike DataGridView2, this grid uses the custom MyDataGridViewResults type.
    ''' </summary>
    Friend WithEvents DataGridView1 As MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Chlb_SecFile As System.Windows.Forms.CheckedListBox
    Friend WithEvents Cbo_MultipleWb As System.Windows.Forms.ComboBox
    Friend WithEvents tabAnalysisTotal As System.Windows.Forms.CustomTabControl
    Friend WithEvents Total As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_SF_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Chlb_SelectFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_DR_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chlb_DisplayResult As System.Windows.Forms.CheckedListBox

    Dim Cp As String = Nothing

    ''' <summary>
    ''' Both variables are declared As Object, so any member access on them is late-bound.
    ''' </summary>
    Dim xDirect, xFname As Object

    ''' <summary>
    ''' The four fields are typed Object but each holds its own new ArrayList. List members are
    ''' reached through late binding or a cast.
    ''' </summary>
    Public SecRelType As Object = New ArrayList(), SecRelName As Object = New ArrayList(), PriRelType As Object = New ArrayList(), PriRelName As Object = New ArrayList()

    Public Checklistcount As Integer = 0
    Private PrimaryVal As String = Nothing
    Private SecondaryVal As String = Nothing
    ''' <summary>
    ''' Created at construction, so this list is never Nothing unless it is reassigned.
    ''' </summary>
    Dim AryLstWbName As New ArrayList()
    Private ActiveWorkBook As String = Nothing
    Private ActiveSheetName As String = Nothing
    Private SheetName As String = Nothing
    Dim FirstFld As String = Nothing
    Dim SecFld As String = Nothing
    Dim FirstFldLen As Integer = 0
    Dim SecFldLen As Integer = 0
    Dim FinalLen As Integer = 0
    ''' <summary>
    ''' This field is a String, while FinalLen, declared just above, is an Integer.
    ''' </summary>
    Private FinalFldLen As String = Nothing
    Dim SelectFld As New ArrayList

    ''' <summary>
    ''' Field initializers run before this body, so the lists above already exist when
    ''' InitializeComponent is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the components throws.
        Try
            ' Components are disposed only on an explicit Dispose call (disposing True) and only
            ' when the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
