' Designer-side half of a Windows Forms form class: it declares the form's list boxes, check
' boxes, radio buttons, text boxes, group boxes and labels as WithEvents fields, and holds a set
' of per-instance lists and strings. The constructor calls InitializeComponent, and Dispose
' releases the component container before the base form cleans up.
Imports Microsoft.Office.Interop.Excel
Imports WF = System.Windows.Forms
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_JoinAndCompute2Files
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' container throws.
        Try
            ' A false disposing means a finalizer call, so managed objects are left alone; the
            ' container may also be Nothing, hence the check.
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
    ''' WithEvents lets event handlers attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents lstAuthNumPriFlds As System.Windows.Forms.ListBox
    Friend WithEvents lstAuthMatchingNumFlds As System.Windows.Forms.ListBox
    Friend WithEvents Grp_Default As System.Windows.Forms.GroupBox
    Friend WithEvents lstAuthSecNumFlds As System.Windows.Forms.ListBox
    Friend WithEvents Grp_FrmEntered As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Entered As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAllSecFld As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAllPriFld As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_Condition As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_OR As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_AND As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_Between As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_To As System.Windows.Forms.Label
    Friend WithEvents Txt_EnteredTo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_From As System.Windows.Forms.Label

    ''' <summary>
    ''' Field initializers run before the constructor body, so every list below exists and is empty
    ''' when InitializeComponent runs.
    ''' </summary>
    Dim lst As New List(Of String)
    Dim MySource As New WF.AutoCompleteStringCollection(), Ary_Compute_Result As ArrayList = New ArrayList()
    Dim Cp As String = Nothing

    Dim SecLstFld As ArrayList = New ArrayList()
    Dim SecFileFldOrder As ArrayList = New ArrayList()
    Dim DisplayFlds As ArrayList = New ArrayList()
    Dim ComputeCond1 As ArrayList = New ArrayList()
    Dim ComputeCond2 As ArrayList = New ArrayList()
    Dim ComputeCond3 As ArrayList = New ArrayList()
    Dim LastCheckedItem As String = Nothing
    ''' <summary>
    ''' These strings start as Nothing, not empty, so code reading them must allow for Nothing.
    ''' </summary>
    Dim Pri_DispFlds As String = Nothing, Pri_DispFlds1 As String = Nothing, Sec_DispFlds As String = Nothing, Sec_DispFlds1 As String = Nothing
    Dim DispGroupBy1 As String = Nothing, DispGroupBy2 As String = Nothing, DispGroupBy3 As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
