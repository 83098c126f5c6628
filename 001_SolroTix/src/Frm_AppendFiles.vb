' Holds part of a Windows Forms form class: the designer-declared controls, a set of per-instance
' fields that start empty or Nothing, a constructor that builds the controls, and a Dispose
' override. The fields are private state for the class's other members to share. The constructor
' must create the controls before any member touches them, and Dispose releases the components
' container before the base form cleans up.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports WINCER_PF.ShellFolder
Imports WINCER_PF.ConnectionFactory
Imports WINCER_PF.CConnect
Imports WINCER_PF.ADOHelper

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls with Handles clauses, and Friend
    ''' exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents Chk_SourceFile As System.Windows.Forms.CheckBox
    Friend WithEvents Chlb_MultipleWorkbook2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_WorkBook_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SigleAppendFile As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_MultipleConsolidateColumns As System.Windows.Forms.CheckBox
    Friend WithEvents DisplayFlds As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_DF_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chlb_DisplayFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Txt_IgnoreNoOfRows As System.Windows.Forms.TextBox
    Friend WithEvents Chk_IgnoreNoOfRows As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_IndexSheets As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Each ArrayList is created with the form, so members can call Add without first checking for
    ''' Nothing.
    ''' </summary>
    Dim PriLst As New ArrayList
    Dim Seclst As New ArrayList
    Dim Mul_PriLst As New ArrayList
    Dim Mul_Seclst As New ArrayList
    Dim PriFileFldOrder As New ArrayList
    Dim Mul_PriFileFldOrder As New ArrayList
    Dim SecFileFldOrder As New ArrayList
    Dim Mul_SecFileFldOrder As New ArrayList
    Dim AppendTBlList As New ArrayList
    ''' <summary>
    ''' These strings start as Nothing rather than an empty string, so a test with Is Nothing holds
    ''' until a value is assigned.
    ''' </summary>
    Dim Cp As String = Nothing
    Dim xDirect As Object
    Dim xFname As Object
    Dim AryWorkbook As New ArrayList
    Dim ActiveWorkBook As String = Nothing
    Dim AryValidation As New ArrayList
    Dim ExcelWorkbook As Excel.Workbook
    Dim WorkbookName As String = Nothing
    Dim Cond As String = Nothing
    Dim ku As Integer = 2
    Dim Sec_WorkBook_Path As String = Nothing
    Dim Pri_FileCount As Integer
    Dim AryShtName As New ArrayList
    Dim IncValue As Integer = 1
    Dim Ary_CopiedSheets As New ArrayList
    Dim Ary_SelectedCells As New ArrayList
    Dim AppendFileName As String = Nothing
    Dim gCFAllPriField As String
    Dim gCFAllSecFld As String
    Dim sPath As String = Nothing

    ''' <summary>
    ''' InitializeComponent creates the controls, so each control field stays Nothing until this
    ''' call returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes MyBase.Dispose run even when disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing is True) and
            ' only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
